' Sets up the documentor form's data grid and its look. jnLoadDataTableToGrid binds a DataTable to
' jnDataGridView. On the first call it also builds text columns and fills ComboBoxExFieldNames,
' and bGridColumnsDefined then limits later calls to rebinding.
' jnPanelSettingsOnAfterDocumentorOpen either clears the grid and exits early or sets selection,
' sizing, visibility and focus. jnLoadStyleSettings reads the style and ARGB color settings
' through ReportRunner, writing the color back when a marker value is found, and
' jnSetGridBackground applies the picked color. Most values come from IntConstants and
' StringResources lookups rather than literals.
Imports Singletons

Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


    ''' <summary>
    ''' Read by jnPanelSettingsOnAfterDocumentorOpen through Ipe.GetValue; jnLoadDataTableToGrid's
    ''' parameter of the same name shadows it, so that method never assigns this field.
    ''' </summary>
    Dim oCurrentDataTable As DataTable

    Public bGridColumnsDefined As Boolean
    Public bGridRecordsLoaded As Boolean
    Public bHideStyleAndColorCustomization As Boolean

    ''' <summary>
    ''' Sort-tracking state shared with callers; jnResetGridSortTracking puts all three back
    ''' together.
    ''' </summary>
    Public bJNRRDIsSorted As Boolean
    Public intJNRRDIsSortedColumn As Integer
    Public strJNRRDIsSortedDirection As String


    Private Sub jnPanelSettingsOnAfterDocumentorOpen()

        ' The two tests are joined with Or, so both sides are always evaluated; the license
        ' Boolean is turned into 1 or 0 so it can be compared with a flag value.
        If RowCounter.GetCount(Ipe.GetValue(oCurrentDataTable)) = IntConstants.GetFlag(36400) Or If(InstanceHolder1208.Current().gLicenseCanRunBatchesOrViewReports, 1, 0) = IntConstants.GetFlag(36404) Then

            ' Unbinding on the early-exit path keeps the grid from showing rows from an earlier
            ' table.
            Me.jnDataGridView.DataSource = Nothing
            Me.jnDataGridView.Visible = IntConstants.GetFlag(36408) <> 0
            Exit Sub
        End If
        ' Refresh and PerformLayout run before the grid is configured, so the settings below act
        ' on a laid-out form.
        Me.Refresh()
        Me.PerformLayout()

        Me.jnDataGridView.SelectionMode = CType(IntConstants.GetFlag(36412), DataGridViewSelectionMode)

        Me.jnDataGridView.MultiSelect = IntConstants.GetFlag(36416) <> 0

        Me.jnDataGridView.AutoSizeColumnsMode = If((IntConstants.GetFlag(36420) <> 0), DataGridViewAutoSizeColumnsMode.AllCells, DataGridViewAutoSizeColumnsMode.None)

        Me.jnDataGridView.ReadOnly = IntConstants.GetFlag(36424) <> 0

        Me.jnDataGridView.Visible = IntConstants.GetFlag(36428) <> 0

        bGridRecordsLoaded = IntConstants.GetFlag(36432) <> 0

        Me.jnDataGridView.Rows(IntConstants.GetFlag(36436)).Selected = IntConstants.GetFlag(36440) <> 0

        ProgressBarValueSetter.SetValue(Me.jnProgressBarX1, IntConstants.GetFlag(36444))

        Me.jnDataGridView.Focus()
    End Sub

    Private Sub jnPanelSettingsOffAfterBatchClose()

        Me.jnDataGridView.Visible = IntConstants.GetFlag(36448) <> 0

    End Sub

    Private Sub jnLoadDataTableToGrid(ByVal oCurrentDataTable As DataTable)

        bGridRecordsLoaded = IntConstants.GetFlag(36452) <> 0

        If Not bGridColumnsDefined Then

            Me.jnDataGridView.AutoGenerateColumns = IntConstants.GetFlag(36456) <> 0

            Me.jnDataGridView.DataSource = oCurrentDataTable

            ' Bounds and step come from lookups; each pass adds one column for one DataTable
            ' column.
            For intCounter As Integer = IntConstants.GetFlag(36464) To oCurrentDataTable.Columns.Count - IntConstants.GetFlag(36460) Step IntConstants.GetFlag(36476)

                Dim tmpColumn As New DataGridViewTextBoxColumn

                ' The display name is built by prefixing the column name and then removing a
                ' lookup substring, so it can differ from the bound field name.
                Dim strColumnName As String = Replace(StringResources.GetString(203519) & oCurrentDataTable.Columns(intCounter).ColumnName, StringResources.GetString(203526), "")

                ' CompareMethod.Text makes this test case-insensitive; a matching name still gets
                ' a grid column but is left out of the field-name list.
                If Not (InStr(strColumnName, StringResources.GetString(110822), CompareMethod.Text) > 0) Then

                    Me.ComboBoxExFieldNames.Items.Add(strColumnName)

                    ' Only a name that passes this comparison is also written to the control's Text.
                    If CompilerServices.Operators.CompareString(strColumnName, StringResources.GetString(203537), IntConstants.GetFlag(36468) <> 0) = 0 Then

                        Me.ComboBoxExFieldNames.Text = strColumnName

                    End If

                End If

                tmpColumn.Name = strColumnName
                ' Binding goes through the raw column name, so renaming the header or Name does
                ' not break data binding.
                tmpColumn.DataPropertyName = oCurrentDataTable.Columns(intCounter).ColumnName
                tmpColumn.HeaderText = strColumnName
                ColumnWidthSetter.SetValue(tmpColumn, IntConstants.GetFloat(36472))

                Me.jnDataGridView.Columns.Add(tmpColumn)

            Next

            ' After this, later loads take the Else branch and reuse the columns built here.
            bGridColumnsDefined = IntConstants.GetFlag(36480) <> 0

        Else

            Me.jnDataGridView.DataSource = oCurrentDataTable

        End If

        ProgressBarValueSetter.SetValue(Me.jnProgressBarX1, IntConstants.GetFlag(36484))

        Me.PerformLayout()

        Me.jnDataGridView.Visible = IntConstants.GetFlag(36488) <> 0

    End Sub
    Private Sub jnResetGridSortTracking()

        bJNRRDIsSorted = IntConstants.GetFlag(36492) <> 0
        intJNRRDIsSortedColumn = IntConstants.GetFlag(36496)
        strJNRRDIsSortedDirection = ""


    End Sub

    Private Sub jnSetGridBackground()

        Try

            ' Logging calls bracket the color change; the one after the Try block runs whether or
            ' not an exception was caught.
            Dim bGradientBackground As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(203574))

            ' Both targets receive the same value read from ColorPickerDropDownDocumentor.
            Me.PanelBackground.BackColor = Me.ColorPickerDropDownDocumentor.SelectedColor

            Me.jnDataGridView.BackgroundColor = Me.ColorPickerDropDownDocumentor.SelectedColor

            Me.Refresh()

        Catch myError As System.Exception

            ' Any exception from applying the color is logged with its message and not rethrown.
            Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(203611) & myError.Message)

        End Try

        Dim bLoggedAfter As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(203694))

    End Sub

    Private Sub jnLoadStyleSettings()
        ' The title joins the trimmed product name with the major and minor version, formatted
        ' through a lookup template.
        Me.Text = Trim(My.Application.gProductName) & StringResources.GetString(203749) & PlaceholderFormatter.FormatText(StringResources.GetString(188841), My.Application.Info.Version.Major, My.Application.Info.Version.Minor) & StringResources.GetString(162088)

        Dim strLicenseDescriptor As String = My.Application.gProductName & StringResources.GetString(203754) & PlaceholderFormatter.FormatText(StringResources.GetString(188841), My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        Dim strStyle, strColor1, strColor2, strColor3, strColor4 As String

        If My.Application.gDeveloperAuthorized Then

            If Len(strLicenseDescriptor) >= IntConstants.GetFlag(36500) Then

                Dim strDeveloperName As String

                strDeveloperName = Environment.UserName

                ' For authorized developers, a fragment wrapped around Environment.UserName is
                ' removed from the edition text when the descriptor is long enough.
                strLicenseDescriptor = Replace(strLicenseDescriptor, StringResources.GetString(203761) & strDeveloperName & StringResources.GetString(8566), "")

            End If

        End If

        Me.LabelItemEdition.Text = strLicenseDescriptor

        strStyle = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203795))

        ' Matching the marker string selects a fixed style index; any other value must convert
        ' with CInt, and a non-numeric string throws InvalidCastException.
        If CompilerServices.Operators.CompareString(strStyle, StringResources.GetString(573), IntConstants.GetFlag(36504) <> 0) = 0 Then

            DocumentorStyleManagerAccess.GetValue(Me).SelectedIndex = IntConstants.GetFlag(36508)

        Else

            DocumentorStyleManagerAccess.GetValue(Me).SelectedIndex = CInt(strStyle)

        End If

        strColor1 = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203806))

        If CompilerServices.Operators.CompareString(strColor1, StringResources.GetString(573), IntConstants.GetFlag(36512) <> 0) = 0 Then

            Me.ColorPickerDropDownDocumentor.SelectedColor = Color.Empty

            ' The picker's A, R, G and B components are stored under four keys, the same keys the
            ' Else branch reads back.
            ReportRunner.jnSetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203806), CStr(Me.ColorPickerDropDownDocumentor.SelectedColor.A))

            ReportRunner.jnSetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203819), CStr(Me.ColorPickerDropDownDocumentor.SelectedColor.R))

            ReportRunner.jnSetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203832), CStr(Me.ColorPickerDropDownDocumentor.SelectedColor.G))

            ReportRunner.jnSetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203845), CStr(Me.ColorPickerDropDownDocumentor.SelectedColor.B))

        Else

            strColor1 = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203806))
            strColor2 = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203819))
            strColor3 = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203832))
            strColor4 = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203845))

            ' The keys are read in A, R, G, B order, matching the order in which they were
            ' written. For example, "255","0","128","64" gives an opaque color with R 0, G 128, B
            ' 64. A component outside 0 to 255 makes FromArgb throw ArgumentException.
            Me.ColorPickerDropDownDocumentor.SelectedColor = Color.FromArgb(CInt(strColor1), CInt(strColor2), CInt(strColor3), CInt(strColor4))

        End If

        Me.Refresh()

        ' Hiding the style ribbon does not stop the settings above from being applied.
        If bHideStyleAndColorCustomization Then

            Me.ribbonStyleCustomization.Visible = False

        End If

    End Sub

End Class
