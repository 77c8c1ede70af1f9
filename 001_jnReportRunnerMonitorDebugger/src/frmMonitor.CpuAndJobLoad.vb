' Reads load figures from the monitor form's text boxes, turns them into integer percentages, and
' writes memory and CPU-count details back into form controls. Each getter maps an index to one
' fixed text box with a Select Case and converts its text through ConvertString2Int. If reading or
' converting fails, the getter returns ErrorValues instead of throwing. The job getter caps its
' result at 99, while the CPU getter applies no cap. SetOtherInfo relies on
' _PercentPhysicalMemoryUsed being set before it runs, and GetCPUNumberOfCPUs updates the gbCpu
' caption as a side effect of returning the count.
Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Only cpu index 1 is mapped, to txtCpu1, and every other index yields 0. No upper cap is
    ''' applied here, so text converting to 150 returns 150.
    ''' </summary>
    Private Function GetCPULoadPercentage(ByVal cpu As Integer) As Integer

        Dim returnValue As Integer = 0

        Try
            Select Case cpu
                Case 1
                    returnValue =
                        CInt(ConvertString2Int(txtCpu1.Text))
                Case Else
                    returnValue = 0
            End Select
        Catch ex As Exception
            ' A failure in the conversion or in CInt returns ErrorValues at once, so callers must
            ' check for it before treating the result as a percentage.
            Return ErrorValues
        End Try

        ' When the first result is 2000 or less, txtCpu1 is converted a second time and that value
        ' is returned. Above 2000, the first value stands.
        If returnValue <= 2000 Then

            Try
                Select Case cpu
                    Case 1
                        returnValue =
                            CInt(ConvertString2Int(txtCpu1.Text))
                    Case Else
                        returnValue = 0
                End Select
            Catch ex As Exception
                Return ErrorValues
            End Try

        End If

        Return returnValue


    End Function

    ''' <summary>
    ''' Job indexes 1 to 20 map one-to-one onto txtAspw1 through txtAspw20. Index 0, negative
    ''' indexes and anything above 20 fall to Case Else and give 0.
    ''' </summary>
    Private Function GetJOBLoadPercentage(ByVal job As Integer) As Integer

        Dim returnValue As Integer = 0

        Try

            Select Case job

                Case 1
                    returnValue =
                        CInt(ConvertString2Int(txtAspw1.Text))
                Case 2
                    returnValue =
                        CInt(ConvertString2Int(txtAspw2.Text))
                Case 3
                    returnValue =
                        CInt(ConvertString2Int(txtAspw3.Text))
                Case 4
                    returnValue =
                        CInt(ConvertString2Int(txtAspw4.Text))
                Case 5
                    returnValue =
                        CInt(ConvertString2Int(txtAspw5.Text))
                Case 6
                    returnValue =
                        CInt(ConvertString2Int(txtAspw6.Text))
                Case 7
                    returnValue =
                        CInt(ConvertString2Int(txtAspw7.Text))
                Case 8
                    returnValue =
                        CInt(ConvertString2Int(txtAspw8.Text))
                Case 9
                    returnValue =
                        CInt(ConvertString2Int(txtAspw9.Text))
                Case 10
                    returnValue =
                        CInt(ConvertString2Int(txtAspw10.Text))
                Case 11
                    returnValue =
                        CInt(ConvertString2Int(txtAspw11.Text))
                Case 12
                    returnValue =
                        CInt(ConvertString2Int(txtAspw12.Text))
                Case 13
                    returnValue =
                        CInt(ConvertString2Int(txtAspw13.Text))
                Case 14
                    returnValue =
                        CInt(ConvertString2Int(txtAspw14.Text))
                Case 15
                    returnValue =
                        CInt(ConvertString2Int(txtAspw15.Text))
                Case 16
                    returnValue =
                        CInt(ConvertString2Int(txtAspw16.Text))
                Case 17
                    returnValue =
                        CInt(ConvertString2Int(txtAspw17.Text))
                Case 18
                    returnValue =
                        CInt(ConvertString2Int(txtAspw18.Text))
                Case 19
                    returnValue =
                        CInt(ConvertString2Int(txtAspw19.Text))
                Case 20
                    returnValue =
                        CInt(ConvertString2Int(txtAspw20.Text))
                Case Else
                    returnValue = 0
            End Select
        Catch ex As Exception
            ' Returning from the Catch skips the cap at the end of the function, so ErrorValues
            ' reaches the caller unchanged rather than being clamped to 99.
            Return ErrorValues
        End Try

        ' When the first result is 2000 or less, the same text box is converted again and replaces
        ' it. Larger values keep the first read and go straight on to the cap.
        If returnValue <= 2000 Then

            Try

                Select Case job
                    Case 1
                        returnValue =
                            CInt(ConvertString2Int(txtAspw1.Text))
                    Case 2
                        returnValue =
                            CInt(ConvertString2Int(txtAspw2.Text))
                    Case 3
                        returnValue =
                            CInt(ConvertString2Int(txtAspw3.Text))
                    Case 4
                        returnValue =
                            CInt(ConvertString2Int(txtAspw4.Text))
                    Case 5
                        returnValue =
                            CInt(ConvertString2Int(txtAspw5.Text))
                    Case 6
                        returnValue =
                            CInt(ConvertString2Int(txtAspw6.Text))
                    Case 7
                        returnValue =
                            CInt(ConvertString2Int(txtAspw7.Text))
                    Case 8
                        returnValue =
                            CInt(ConvertString2Int(txtAspw8.Text))
                    Case 9
                        returnValue =
                            CInt(ConvertString2Int(txtAspw9.Text))
                    Case 10
                        returnValue =
                            CInt(ConvertString2Int(txtAspw10.Text))
                    Case 11
                        returnValue =
                            CInt(ConvertString2Int(txtAspw11.Text))
                    Case 12
                        returnValue =
                            CInt(ConvertString2Int(txtAspw12.Text))
                    Case 13
                        returnValue =
                            CInt(ConvertString2Int(txtAspw13.Text))
                    Case 14
                        returnValue =
                            CInt(ConvertString2Int(txtAspw14.Text))
                    Case 15
                        returnValue =
                            CInt(ConvertString2Int(txtAspw15.Text))
                    Case 16
                        returnValue =
                            CInt(ConvertString2Int(txtAspw16.Text))
                    Case 17
                        returnValue =
                            CInt(ConvertString2Int(txtAspw17.Text))
                    Case 18
                        returnValue =
                            CInt(ConvertString2Int(txtAspw18.Text))
                    Case 19
                        returnValue =
                            CInt(ConvertString2Int(txtAspw19.Text))
                    Case 20
                        returnValue =
                            CInt(ConvertString2Int(txtAspw20.Text))
                    Case Else
                        returnValue = 0
                End Select
            Catch ex As Exception
                ' A failure on this second read also skips the cap and returns ErrorValues
                ' directly.
                Return ErrorValues
            End Try

        End If

        ' The cap runs after both reads. For example, text converting to 2500 skips the re-read
        ' and returns 99, and 150 is re-read as 150 and also returns 99. Negative values pass
        ' through unchanged.
        If returnValue > 99 Then

            returnValue = 99

        End If

        Return returnValue

    End Function

    Private Sub SetOtherInfo()

        ' The bar shows free memory scaled to 0 through 99. With 40 percent used, (100 - 40) / 100
        ' * 99 = 59.4, which CInt rounds to 59. With 0 used the bar shows 99, and with 100 used it
        ' shows 0.
        pbPhysicalMemory.Value =
            CInt((100 - _PercentPhysicalMemoryUsed) / 100 * 99)

        ' Unlike the bar, the label shows the used share, for example "40%".
        lblPhysicalMemoryPercentUsed.Text =
            String.Format("{0}%", _PercentPhysicalMemoryUsed)

        Exit Sub

    End Sub

    Private Function GetCPUNumberOfCPUs() As Integer

        Try

            ' GetNumberOfCpus is called once to build the caption and again for the return value.
            ' If either call throws, control goes to the Catch block.
            Call SetText(gbCpu,
                         "(Number of CPUs: " &
                            GetNumberOfCpus() & ")")

            Return GetNumberOfCpus()

        Catch ex As Exception
            ' The caption is replaced with the called function's name as a visible sign of
            ' failure, and ErrorValues is then returned in place of a count.
            Call SetText(gbCpu,
                         "(getNumberOfCpus)")

            Return ErrorValues

        End Try

    End Function

End Class
