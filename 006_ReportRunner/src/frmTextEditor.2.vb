Partial Public Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

End Class
