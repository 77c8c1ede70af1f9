''' <summary>
''' Declares a public class with no members of its own, holding no state or behavior.
''' </summary>
Public Class frmLogicNPActivationDummy

End Class
