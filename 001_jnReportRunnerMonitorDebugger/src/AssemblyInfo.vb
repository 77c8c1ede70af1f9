Imports System
Imports System.Reflection
Imports System.Runtime.InteropServices

' General Information about an assembly is controlled through the following 
' set of attributes. Change these attribute values to modify the information
' associated with an assembly.


' Setting ComVisible to false makes the types in this assembly not visible 
' to COM components.  If you need to access a type in this assembly from 
' COM, set the ComVisible attribute to true on that type.
<Assembly: ComVisible(False)>


' The following GUID is for the ID of the typelib if this project is exposed to COM
<Assembly: Guid("6839e1d3-9c2e-4669-bb4f-dfca9109c97a")>
