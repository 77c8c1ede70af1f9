' Builds a DataTable named Activations with four text columns and one row per activation response,
' for the licensing history form.
Imports System.Windows
Imports System.Data.SqlClient



Partial Public Class frmLicensing2030History
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Function kkConvertToDataTable(list As List(Of jnClassKKLicensingManager2030.RRGetAllActivationsResponseToApp)) As DataTable
        Dim table = New DataTable("Activations")
        table.Columns.Add("MachinePC", GetType(String))
        table.Columns.Add("MachineUser", GetType(String))
        table.Columns.Add("LastDateTime", GetType(String))
        table.Columns.Add("Batch", GetType(String))

        For Each x As jnClassKKLicensingManager2030.RRGetAllActivationsResponseToApp In list
            ' Values fill the columns in order; the PC column gets five leading spaces, so PC01
            ' becomes "     PC01".
            table.Rows.Add(x.Computer_Name.Insert(0, "     "), x.Computer_Name, x.RequestDateTime, x.RequestHasBatch)
        Next
        ' An empty list returns the four columns with no rows.
        Return table

    End Function

End Class
