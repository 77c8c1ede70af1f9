Partial Class frmLicensing2030
    Inherits DevComponents.DotNetBar.Office2007Form

End Class
