' Stand-in for the DevComponents DotNetBar controls: plain WinForms controls with the members the suite calls.
Namespace DevComponents.DotNetBar
End Namespace
