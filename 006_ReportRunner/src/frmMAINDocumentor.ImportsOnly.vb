Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Runtime.InteropServices.ComTypes
Imports System.Security.Cryptography
Imports DevComponents.DotNetBar.Controls
Imports System.Net.Dns
Imports System.Threading.Thread
Imports System.Management 'connect to WMI thru COM classes
Imports System.IO.File
Imports System.Security.AccessControl
Imports DevComponents.DotNetBar
Imports DevComponents.Schedule.Model
Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports System.Diagnostics.Eventing.Reader
Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm
End Class
