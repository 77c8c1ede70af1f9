' The registry key the reports list reads its SQL-table setting from (frmMireNiaAdminReportsList.vb): the program's
' key under the current user (the key jnNetwork.Helpers.vb keeps the program's settings under).
Partial Public Class frmMireNiaAdminReportsList

    Private Const gAppRegistryHKEY As String = "HKEY_CURRENT_USER\Software\Report Runner"

End Class
