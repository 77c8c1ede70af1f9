Imports calsavo.controls
Imports System.Management
Imports Microsoft.Win32.TaskScheduler

Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form

End Class
