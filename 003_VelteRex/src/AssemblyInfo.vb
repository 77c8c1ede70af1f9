Imports System.Reflection
Imports System.Runtime.InteropServices

' General Information about an assembly is controlled through the following 
' set of attributes. Change these attribute values to modify the information
' associated with an assembly.

' Review the values of the assembly attributes

<Assembly: AssemblyTitle("Elsavex-Net ESMTP/IMAP Spooler")> 
<Assembly: AssemblyDescription("")> 
<Assembly: AssemblyConfiguration("")> 
<Assembly: AssemblyCompany("Elsavex-Net")> 
<Assembly: AssemblyProduct("VelteRex")> 
<Assembly: AssemblyCopyright("Copyright ©  2009")> 
<Assembly: AssemblyTrademark("")> 
<Assembly: CLSCompliant(False)> 
'The following GUID is for the ID of the typelib if this project is exposed to COM
<Assembly: Guid("adcf74d2-b6cb-42d0-84fc-f7d0cf2c29d3")> 
' Version information for an assembly consists of the following four values:
'
'      Major Version
'      Minor Version 
'      Build Number
'      Revision
'

<Assembly: AssemblyVersion("2030.4.6.5")>
<Assembly: AssemblyFileVersion("2030.4.6.5")>
