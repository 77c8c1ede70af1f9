' The maker's own control library (jnWindowsControlsLibrary, jnWindowsControlsLibrary46): WinForms controls with the members the suite calls.
Namespace jnWindowsControlsLibrary
End Namespace
