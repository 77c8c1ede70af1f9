' Stand-in for the report engine's viewer control (CrystalDecisions.Windows.Forms.CrystalReportViewer, as the code
' names it): a WinForms control that shows a loaded report page by page - title, parameter values, selection
' formulas and rows, laid out as the exports are (ReportOutput.vb) - with a toolbar (export, print, refresh, side
' panel, page navigation, zoom), a side panel (group tree or parameter values) and a status bar. A report whose
' parameters have no values opens the "Enter Parameter Values" dialog when it is shown or refreshed. Print writes a
' PDF to a file, as ReportDocument.PrintToPrinter does, and names the file in the status bar. Only the members and
' events that 006_ReportRunner uses.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None = 0
        GroupTree
        ParameterPanel
    End Enum

    Public Enum ObjectType
        Unknown = 0
        Text
        Field
    End Enum

    ''' <summary>
    ''' ViewerEventArgs has no members in this stub, so a ReportRefresh handler cannot set Handled
    ''' to cancel the refresh as it can in the report engine's viewer; RefreshReport carries on
    ''' after raising the event whatever the handler does.
    ''' </summary>
    Public Class ViewerEventArgs
        Inherits EventArgs
    End Class

    Public Class ObjectInfo
        Public Property ObjectType As ObjectType
        Public Property Name As String = ""
        Friend Text As String = ""
    End Class

    ''' <summary>A click on a line of the page; ToString gives the line's text.</summary>
    Public Class PageMouseEventArgs
        Inherits EventArgs
        Public Property ObjectInfo As New ObjectInfo
        Public Overrides Function ToString() As String
            Return ObjectInfo.Text
        End Function
    End Class

    Public Class ZoomEventArgs
        Inherits EventArgs
        Public Property CurrentZoomValue As Integer
    End Class

    Public Delegate Sub RefreshEventHandler(ByVal source As Object, ByVal e As ViewerEventArgs)
    Public Delegate Sub PageMouseEventHandler(ByVal sender As Object, ByVal e As PageMouseEventArgs)
    Public Delegate Sub ZoomEventHandler(ByVal source As Object, ByVal e As ZoomEventArgs)

    Public Class CrystalReportViewer
        Inherits UserControl

        Private Const WholePage As Integer = 2
        Private Const PageWidth As Integer = 1

        Private document As ReportDocument
        Private reportSourceValue As Object
        Private pages As List(Of List(Of String))
        Private pageNumber As Integer = 1
        Private zoomPercent As Integer = 100
        Private zoomMode As Integer
        Private shown As Boolean
        Private toolPanelViewValue As ToolPanelViewType = ToolPanelViewType.None
        Private messageText As String = ""

        Private ReadOnly toolbar As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly exportButton As New ToolStripButton("Export")
        Private ReadOnly printButton As New ToolStripButton("Print")
        Private ReadOnly refreshButton As New ToolStripButton("Refresh")
        Private ReadOnly groupTreeButton As New ToolStripButton("Group Tree")
        Private ReadOnly parameterPanelButton As New ToolStripButton("Parameters")
        Private ReadOnly firstButton As New ToolStripButton("|<")
        Private ReadOnly previousButton As New ToolStripButton("<")
        Private ReadOnly pageLabel As New ToolStripLabel("")
        Private ReadOnly nextButton As New ToolStripButton(">")
        Private ReadOnly lastButton As New ToolStripButton(">|")
        Private ReadOnly zoomBox As New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .AutoSize = False, .Width = 90}
        Private ReadOnly closeButton As New ToolStripButton("Close")
        Private ReadOnly statusBar As New StatusStrip
        Private ReadOnly statusLabel As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly sidePanel As New TreeView With {.Dock = DockStyle.Left, .Width = 200, .Visible = False}
        Private ReadOnly pageArea As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = SystemColors.AppWorkspace, .Padding = New Padding(12)}
        Private ReadOnly pageView As New PageControl

        Public Event ReportRefresh As RefreshEventHandler
        Public Event ClickPage As PageMouseEventHandler
        Public Event ViewZoom As ZoomEventHandler

        Public Sub New()
            exportButton.ToolTipText = "Export Report"
            printButton.ToolTipText = "Print Report"
            refreshButton.ToolTipText = "Refresh"
            zoomBox.Items.AddRange(New Object() {"Page Width", "Whole Page", "25%", "50%", "75%", "100%", "150%", "200%", "400%"})
            zoomBox.SelectedIndex = 5
            toolbar.Items.AddRange(New ToolStripItem() {exportButton, printButton, refreshButton, New ToolStripSeparator, groupTreeButton, parameterPanelButton,
                                                        New ToolStripSeparator, firstButton, previousButton, pageLabel, nextButton, lastButton, New ToolStripSeparator, zoomBox, closeButton})
            closeButton.Visible = False
            statusBar.Items.Add(statusLabel)
            pageArea.Controls.Add(pageView)
            Controls.Add(pageArea)
            Controls.Add(sidePanel)
            Controls.Add(toolbar)
            Controls.Add(statusBar)
            Size = New Size(640, 480)

            AddHandler exportButton.Click, Sub() ExportReport()
            AddHandler printButton.Click, Sub() PrintReport()
            AddHandler refreshButton.Click, Sub() RefreshReport()
            AddHandler groupTreeButton.Click, Sub() ToolPanelView = If(ToolPanelView = ToolPanelViewType.GroupTree, ToolPanelViewType.None, ToolPanelViewType.GroupTree)
            AddHandler parameterPanelButton.Click, Sub() ToolPanelView = If(ToolPanelView = ToolPanelViewType.ParameterPanel, ToolPanelViewType.None, ToolPanelViewType.ParameterPanel)
            AddHandler firstButton.Click, Sub() ShowFirstPage()
            AddHandler previousButton.Click, Sub() ShowPreviousPage()
            AddHandler nextButton.Click, Sub() ShowNextPage()
            AddHandler lastButton.Click, Sub() ShowLastPage()
            AddHandler zoomBox.SelectedIndexChanged, AddressOf ZoomBoxChanged
            AddHandler closeButton.Click, Sub() CloseView()
            AddHandler sidePanel.NodeMouseClick, AddressOf SidePanelClick
            AddHandler pageView.MouseClick, AddressOf PageClick
            AddHandler pageArea.Resize, Sub() LayOutPage()
            ShowReport()
        End Sub

        ' ---------------------------------------------------------------------------------------------------------
        ' What the code sets
        ' ---------------------------------------------------------------------------------------------------------

        ''' <summary>A ReportDocument, or the path of a report file to load.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ReportSource As Object
            Get
                Return reportSourceValue
            End Get
            Set(ByVal value As Object)
                reportSourceValue = value
                If TypeOf value Is String Then
                    document = New ReportDocument()
                    document.Load(CStr(value), OpenReportMethod.OpenReportByDefault)
                Else
                    document = TryCast(value, ReportDocument)
                End If
                pages = Nothing
                pageNumber = 1
                shown = False
                If IsHandleCreated AndAlso Visible Then BeginInvoke(New MethodInvoker(AddressOf PromptAndShow)) Else ShowReport()
            End Set
        End Property

        Public Property DisplayToolbar As Boolean
            Get
                Return toolbar.Visible
            End Get
            Set(ByVal value As Boolean)
                toolbar.Visible = value
            End Set
        End Property

        Public Property DisplayStatusBar As Boolean
            Get
                Return statusBar.Visible
            End Get
            Set(ByVal value As Boolean)
                statusBar.Visible = value
            End Set
        End Property

        Public Property DisplayGroupTree As Boolean
            Get
                Return ToolPanelView = ToolPanelViewType.GroupTree
            End Get
            Set(ByVal value As Boolean)
                ToolPanelView = If(value, ToolPanelViewType.GroupTree, ToolPanelViewType.None)
            End Set
        End Property

        Public Property ToolPanelView As ToolPanelViewType
            Get
                Return toolPanelViewValue
            End Get
            Set(ByVal value As ToolPanelViewType)
                toolPanelViewValue = value
                FillSidePanel()
            End Set
        End Property

        Public Property ShowGroupTreeButton As Boolean
            Get
                Return groupTreeButton.Visible
            End Get
            Set(ByVal value As Boolean)
                groupTreeButton.Visible = value
            End Set
        End Property

        Public Property ShowParameterPanelButton As Boolean
            Get
                Return parameterPanelButton.Visible
            End Get
            Set(ByVal value As Boolean)
                parameterPanelButton.Visible = value
            End Set
        End Property

        Public Property ShowCloseButton As Boolean
            Get
                Return closeButton.Visible
            End Get
            Set(ByVal value As Boolean)
                closeButton.Visible = value
            End Set
        End Property

        Public Property ReuseParameterValuesOnRefresh As Boolean
        ''' <summary>
        ''' This stub only stores ActiveViewIndex and switches no view, unlike the report engine's
        ''' viewer, where setting it selects which open view tab is shown.
        ''' </summary>
        Public Property ActiveViewIndex As Integer

        ' ---------------------------------------------------------------------------------------------------------
        ' What the code calls
        ' ---------------------------------------------------------------------------------------------------------

        ''' <summary>Sets the zoom: 1 fits the page width, 2 the whole page, any other value is a percentage (25 to 400).</summary>
        Public Sub Zoom(ByVal zoomLevel As Integer)
            zoomMode = If(zoomLevel = PageWidth OrElse zoomLevel = WholePage, zoomLevel, 0)
            If zoomMode = 0 Then zoomPercent = Math.Max(25, Math.Min(400, zoomLevel))
            LayOutPage()
            RaiseEvent ViewZoom(Me, New ZoomEventArgs With {.CurrentZoomValue = zoomPercent})
            UpdateStatus()
        End Sub

        Public Sub ShowNthPage(ByVal pageNumber As Integer)
            If pages Is Nothing OrElse pages.Count = 0 Then Return
            Me.pageNumber = Math.Max(1, Math.Min(pageNumber, pages.Count))
            pageView.Lines = pages(Me.pageNumber - 1)
            UpdateStatus()
        End Sub

        Public Sub ShowFirstPage()
            ShowNthPage(1)
        End Sub

        Public Sub ShowPreviousPage()
            ShowNthPage(pageNumber - 1)
        End Sub

        Public Sub ShowNextPage()
            ShowNthPage(pageNumber + 1)
        End Sub

        Public Sub ShowLastPage()
            If pages IsNot Nothing Then ShowNthPage(pages.Count)
        End Sub

        ''' <summary>Reads the data again; asks for the parameter values again unless they are to be reused.</summary>
        Public Sub RefreshReport()
            RaiseEvent ReportRefresh(Me, New ViewerEventArgs)
            If document Is Nothing Then Return
            document.Refresh()
            If Not ReuseParameterValuesOnRefresh AndAlso document.AllParameterFields().Count > 0 Then
                If Not ParameterPrompt.Ask(document, FindForm()) Then Return
            End If
            pages = Nothing
            ShowReport()
        End Sub

        ''' <summary>Prints to a file (see ReportDocument.PrintToPrinter); the status bar names the file.</summary>
        Public Sub PrintReport()
            If document Is Nothing Then Return
            Try
                messageText = "Printed to " & document.PrintToFile(document.PrintOptions.PrinterName, 1, 0, 0)
            Catch ex As Exception
                messageText = ex.Message
            End Try
            UpdateStatus()
        End Sub

        ''' <summary>Asks for a file and a format and exports the report to it.</summary>
        Public Sub ExportReport()
            If document Is Nothing Then Return
            Dim formats As ExportFormatType() = {ExportFormatType.PortableDocFormat, ExportFormatType.WordForWindows, ExportFormatType.RichText,
                                                 ExportFormatType.Excel, ExportFormatType.ExcelRecord, ExportFormatType.CharacterSeparatedValues,
                                                 ExportFormatType.TabSeperatedText, ExportFormatType.Text, ExportFormatType.HTML40,
                                                 ExportFormatType.Xml, ExportFormatType.CrystalReport}
            Using dialog As New SaveFileDialog With {
                .Title = "Export Report", .FileName = document.Name,
                .Filter = "PDF (*.pdf)|*.pdf|Word, RTF (*.doc)|*.doc|Rich Text (*.rtf)|*.rtf|Excel (*.xls)|*.xls|Excel, data only (*.xls)|*.xls|" &
                          "Separated values (*.csv)|*.csv|Tab separated (*.tsv)|*.tsv|Text (*.txt)|*.txt|HTML (*.htm)|*.htm|XML (*.xml)|*.xml|Report definition (*.rpt)|*.rpt"}
                If dialog.ShowDialog(FindForm()) <> DialogResult.OK Then Return
                Try
                    document.ExportToDisk(formats(dialog.FilterIndex - 1), dialog.FileName)
                    messageText = "Exported to " & dialog.FileName
                Catch ex As Exception
                    messageText = ex.Message
                    MessageBox.Show(FindForm(), ex.Message, "Export Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
            UpdateStatus()
        End Sub

        Private Sub CloseView()
            ReportSource = Nothing
        End Sub

        ' ---------------------------------------------------------------------------------------------------------
        ' Showing the report
        ' ---------------------------------------------------------------------------------------------------------

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible AndAlso Not shown AndAlso document IsNot Nothing AndAlso IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf PromptAndShow))
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            If Visible AndAlso Not shown AndAlso document IsNot Nothing Then BeginInvoke(New MethodInvoker(AddressOf PromptAndShow))
        End Sub

        ''' <summary>Once the control is on screen: asks for missing parameter values, then shows the pages.</summary>
        Private Sub PromptAndShow()
            If shown OrElse document Is Nothing OrElse Not Visible Then Return
            shown = True
            If document.MissingParameters().Count > 0 Then ParameterPrompt.Ask(document, FindForm())
            pages = Nothing
            ShowReport()
        End Sub

        Private Sub ShowReport()
            messageText = ""
            If document Is Nothing Then
                pages = New List(Of List(Of String))
                pageView.Lines = New List(Of String)
            ElseIf document.MissingParameters().Count > 0 Then
                pages = New List(Of List(Of String))
                pageView.Lines = New List(Of String) From {ReportOutput.Title(document), "", "The report has missing parameter values: " &
                                                           String.Join(", ", document.MissingParameters().ConvertAll(Function(field) field.Name))}
            ElseIf pages Is Nothing Then
                Try
                    pages = ReportOutput.Pages(document)
                Catch ex As Exception
                    pages = New List(Of List(Of String))
                    messageText = ex.Message
                    pageView.Lines = New List(Of String) From {ReportOutput.Title(document), "", ex.Message}
                End Try
            End If
            If pages.Count > 0 Then
                pageNumber = Math.Max(1, Math.Min(pageNumber, pages.Count))
                pageView.Lines = pages(pageNumber - 1)
            End If
            If document IsNot Nothing Then pageView.PageSize = ReportOutput.PageSize(document)
            FillSidePanel()
            LayOutPage()
            UpdateStatus()
        End Sub

        Private Sub LayOutPage()
            Dim area As Size = pageArea.ClientSize - New Size(pageArea.Padding.Horizontal, pageArea.Padding.Vertical)
            Dim pageSize As SizeF = pageView.PageSize
            Select Case zoomMode
                Case PageWidth : zoomPercent = Math.Max(25, CInt(area.Width * 100 / (pageSize.Width * 96 / 72)))
                Case WholePage : zoomPercent = Math.Max(25, CInt(Math.Min(area.Width * 100 / (pageSize.Width * 96 / 72), area.Height * 100 / (pageSize.Height * 96 / 72))))
            End Select
            pageView.Zoom = zoomPercent
            pageView.Location = New Point(pageArea.Padding.Left + pageArea.AutoScrollPosition.X, pageArea.Padding.Top + pageArea.AutoScrollPosition.Y)
        End Sub

        Private Sub UpdateStatus()
            Dim total As Integer = If(pages Is Nothing, 0, pages.Count)
            pageLabel.Text = If(total = 0, "0 / 0", pageNumber.ToString() & " / " & total.ToString())
            Dim status As String = "Current Page No.: " & If(total = 0, 0, pageNumber).ToString() & "    Total Page No.: " & total.ToString() & "    Zoom Factor: " & zoomPercent.ToString() & "%"
            statusLabel.Text = If(messageText = "", status, status & "    " & messageText)
        End Sub

        Private Sub FillSidePanel()
            sidePanel.Nodes.Clear()
            sidePanel.Visible = toolPanelViewValue <> ToolPanelViewType.None
            If document Is Nothing OrElse toolPanelViewValue = ToolPanelViewType.None Then Return
            Try
                If toolPanelViewValue = ToolPanelViewType.ParameterPanel Then
                    For Each parameter In ReportOutput.ParameterLines(document)
                        sidePanel.Nodes.Add(parameter.Key).Nodes.Add(If(parameter.Value = "", "(no value)", parameter.Value))
                    Next
                    sidePanel.ExpandAll()
                Else
                    For Each node As GroupNode In GroupNodes()
                        sidePanel.Nodes.Add(New TreeNode(node.Text) With {.Tag = node.Page})
                    Next
                End If
            Catch ex As Exception
                sidePanel.Nodes.Add(ex.Message)
            End Try
        End Sub

        Private Structure GroupNode
            Public Text As String
            Public Page As Integer
        End Structure

        ''' <summary>The group header lines of the pages, each with the page it is on.</summary>
        Private Function GroupNodes() As List(Of GroupNode)
            Dim nodes As New List(Of GroupNode)
            If pages Is Nothing OrElse document.DataDefinition.Groups.Count = 0 Then Return nodes
            Dim data As DataTable = document.GetData()
            Dim columns As List(Of Integer) = ReportOutput.GroupColumns(document, data)
            If columns.Count = 0 Then Return nodes
            Dim prefix As String = data.Columns(columns(0)).ColumnName & ": "
            For index As Integer = 0 To pages.Count - 1
                For Each line As String In pages(index)
                    If line.StartsWith(prefix, StringComparison.Ordinal) Then nodes.Add(New GroupNode With {.Text = line.Substring(prefix.Length), .Page = index + 1})
                Next
            Next
            Return nodes
        End Function

        Private Sub SidePanelClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs)
            If TypeOf e.Node.Tag Is Integer Then ShowNthPage(CInt(e.Node.Tag))
        End Sub

        Private Sub ZoomBoxChanged(ByVal sender As Object, ByVal e As EventArgs)
            Select Case zoomBox.SelectedIndex
                Case 0 : Zoom(PageWidth)
                Case 1 : Zoom(WholePage)
                Case Else : Zoom(CInt(CStr(zoomBox.SelectedItem).TrimEnd("%"c)))
            End Select
        End Sub

        Private Sub PageClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim line As String = pageView.LineAt(e.Location)
            If line Is Nothing Then Return
            Dim info As New ObjectInfo With {.Name = line.Trim(), .Text = line.Trim(), .ObjectType = If(pageView.LineIndexAt(e.Location) = 0, ObjectType.Text, ObjectType.Field)}
            RaiseEvent ClickPage(Me, New PageMouseEventArgs With {.ObjectInfo = info})
        End Sub

        ''' <summary>One page of the report, drawn as on paper at the zoom set.</summary>
        Private Class PageControl
            Inherits Control

            Private linesValue As New List(Of String)
            Private zoomValue As Integer = 100
            Friend PageSize As New SizeF(612, 792)

            Friend Sub New()
                DoubleBuffered = True
                BackColor = Color.White
            End Sub

            Friend Property Lines As List(Of String)
                Get
                    Return linesValue
                End Get
                Set(ByVal value As List(Of String))
                    linesValue = value
                    Invalidate()
                End Set
            End Property

            Friend Property Zoom As Integer
                Get
                    Return zoomValue
                End Get
                Set(ByVal value As Integer)
                    zoomValue = value
                    Size = New Size(CInt(PageSize.Width * 96 / 72 * zoomValue / 100), CInt(PageSize.Height * 96 / 72 * zoomValue / 100))
                    Invalidate()
                End Set
            End Property

            Private ReadOnly Property PixelScale As Single
                Get
                    Return CSng(96 / 72 * zoomValue / 100)
                End Get
            End Property

            Friend Function LineIndexAt(ByVal location As Point) As Integer
                Return CInt(Math.Floor((location.Y / PixelScale - ReportOutput.Margin) / ReportOutput.Leading))
            End Function

            Friend Function LineAt(ByVal location As Point) As String
                Dim index As Integer = LineIndexAt(location)
                If index < 0 OrElse index >= linesValue.Count Then Return Nothing
                Return linesValue(index)
            End Function

            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                MyBase.OnPaint(e)
                Dim widest As Integer = Math.Max(1, linesValue.Select(Function(line) line.Length).DefaultIfEmpty(1).Max())
                Dim fontPoints As Single = CSng(Math.Max(4, Math.Min(9, (PageSize.Width - 2 * ReportOutput.Margin) / (widest * 0.6))))
                Using font As New Font(FontFamily.GenericMonospace, fontPoints * PixelScale, GraphicsUnit.Pixel),
                      titleFont As New Font(FontFamily.GenericMonospace, (fontPoints + 2) * PixelScale, FontStyle.Bold, GraphicsUnit.Pixel)
                    For index As Integer = 0 To linesValue.Count - 1
                        e.Graphics.DrawString(linesValue(index), If(index = 0, titleFont, font), Brushes.Black, ReportOutput.Margin * PixelScale, CSng((ReportOutput.Margin + index * ReportOutput.Leading) * PixelScale))
                    Next
                End Using
            End Sub
        End Class

    End Class

    ''' <summary>The "Enter Parameter Values" dialog: one row a parameter, with its pick-list values.</summary>
    Friend Class ParameterPrompt
        Inherits Form

        Public Const DialogTitle As String = "Enter Parameter Values"

        Private ReadOnly fields As List(Of ParameterField)
        Private ReadOnly firstBoxes As New List(Of ComboBox)
        Private ReadOnly secondBoxes As New List(Of ComboBox)

        ''' <summary>Shows the dialog for all the report's parameters; True when the values were entered.</summary>
        Friend Shared Function Ask(ByVal document As ReportDocument, ByVal owner As IWin32Window) As Boolean
            Using prompt As New ParameterPrompt(document.AllParameterFields())
                Return prompt.ShowDialog(owner) = DialogResult.OK
            End Using
        End Function

        Private Sub New(ByVal fields As List(Of ParameterField))
            Me.fields = fields
            Text = DialogTitle
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            Dim table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .ColumnCount = 1, .Padding = New Padding(8)}
            For Each field As ParameterField In fields
                Dim title As String = If(field.ReportName = "", field.Name, field.ReportName & " - " & field.Name)
                Dim range As Boolean = field.DiscreteOrRangeKind <> DiscreteOrRangeKind.DiscreteValue
                Dim hint As String = If(field.EnableAllowMultipleValue, " (several values: separate them with ;)", If(range, " (from - to)", ""))
                table.Controls.Add(New Label With {.Text = title & If(field.PromptText = "", "", ": " & field.PromptText) & hint, .AutoSize = True, .Margin = New Padding(3, 8, 3, 0)})
                Dim row As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False}
                Dim first As ComboBox = ValueBox(field)
                Dim second As ComboBox = ValueBox(field)
                Dim current As ParameterValue = If(field.CurrentValues.Count > 0, field.CurrentValues(0), Nothing)
                If TypeOf current Is ParameterRangeValue Then
                    first.Text = ParameterText.FormatValue(DirectCast(current, ParameterRangeValue).StartValue)
                    second.Text = ParameterText.FormatValue(DirectCast(current, ParameterRangeValue).EndValue)
                ElseIf field.CurrentValues.Count > 0 Then
                    first.Text = String.Join("; ", field.CurrentValues.Select(Function(value) ParameterText.Format(value)))
                End If
                row.Controls.Add(first)
                If range Then row.Controls.Add(second)
                table.Controls.Add(row)
                firstBoxes.Add(first)
                secondBoxes.Add(second)
            Next
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 40, .Padding = New Padding(8, 4, 8, 4)}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim ok As New Button With {.Text = "OK"}
            AddHandler ok.Click, AddressOf OkClick
            buttons.Controls.Add(cancel)
            buttons.Controls.Add(ok)
            Controls.Add(table)
            Controls.Add(buttons)
            AcceptButton = ok
            CancelButton = cancel
            ClientSize = New Size(520, Math.Min(560, 70 + 58 * Math.Max(1, fields.Count)))
        End Sub

        Private Function ValueBox(ByVal field As ParameterField) As ComboBox
            Dim box As New ComboBox With {.Width = 230, .DropDownStyle = ComboBoxStyle.DropDown}
            If field.ValueType = ParameterValueKind.BooleanParameter AndAlso field.DefaultValues.Count = 0 Then
                box.Items.AddRange(New Object() {"True", "False"})
            End If
            For Each value As ParameterValue In field.DefaultValues
                box.Items.Add(ParameterText.Format(value))
            Next
            Return box
        End Function

        ''' <summary>Turns the entered text into values of each parameter's type; a missing or wrong value keeps the dialog open.</summary>
        Private Sub OkClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim results As New List(Of ParameterValues)
            For index As Integer = 0 To fields.Count - 1
                Dim field As ParameterField = fields(index)
                Dim values As New ParameterValues
                Try
                    Dim firstText As String = firstBoxes(index).Text.Trim()
                    Dim secondText As String = secondBoxes(index).Text.Trim()
                    If field.DiscreteOrRangeKind <> DiscreteOrRangeKind.DiscreteValue AndAlso secondText <> "" Then
                        values.Add(New ParameterRangeValue With {.StartValue = ParameterText.Parse(firstText, field.ValueType), .EndValue = ParameterText.Parse(secondText, field.ValueType)})
                    ElseIf field.EnableAllowMultipleValue Then
                        For Each part As String In firstText.Split(";"c)
                            If part.Trim() <> "" Then values.Add(ParameterText.ParseValue(part, field.ValueType))
                        Next
                    ElseIf firstText <> "" Then
                        values.Add(ParameterText.ParseValue(firstText, field.ValueType))
                    End If
                Catch ex As Exception
                    MessageBox.Show(Me, "The value entered for " & field.Name & " is not valid: " & ex.Message, DialogTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    firstBoxes(index).Focus()
                    Return
                End Try
                If values.Count = 0 Then
                    MessageBox.Show(Me, "Please enter a value for " & field.Name & ".", DialogTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    firstBoxes(index).Focus()
                    Return
                End If
                results.Add(values)
            Next
            For index As Integer = 0 To fields.Count - 1
                fields(index).CurrentValues = results(index)
            Next
            DialogResult = DialogResult.OK
        End Sub
    End Class

End Namespace
