' Copies the parameter values shown on the main form into one row of XMLCurrentDataTable, the row
' at BindingSourceRptToXml.Position. SaveJobParameters walks the back-end group box first and the
' front-end group box second. It classifies each child by the string from jnControlPropertyType,
' and that control's intParameterID, as text, names the column that receives the parameter's data.
' Inside each parameter control it finds the pnlParameterName group box, writes its caption, then
' visits that group box's children in collection order, so a later write to the same column
' replaces an earlier one. Value writes from radio buttons, pickers and text fields happen only
' when bUpdateXMLRecord is True, while the caption and the number 1 from plain TextBox children
' are written in both modes; in update mode the columns from the combined control count up to
' NewsXmlLoader.gParmMax are then set to DBNull.
Partial Public Class jnClassBuildXMLTemplateFromRPTFile

    ''' <summary>
    ''' The flag gates only the value branches, so passing False still changes the row: captions and
    ''' the literal 1 from plain TextBox children are written either way. Preconditions: the binding
    ''' source must point at an existing row, and the table must have a column named by each
    ''' parameter id as text. In update mode it also needs a column for every number from the
    ''' combined control count through gParmMax. A column name the table lacks makes the DataRow
    ''' indexer throw.
    ''' </summary>
    Private Sub SaveJobParameters(ByVal bUpdateXMLRecord As Boolean)

        ' Holds the current parameter's id, which is the column key for every write. Each
        ' recognised control reassigns it, and the clearing loop at the end reuses it as its
        ' counter.
        Dim iParameter As Integer = 0
        ' Points at the pnlParameterName group box of whichever parameter control is being read.
        ' It is shared by every branch in both passes.
        Dim objGroupBoxParameters As GroupBox

        ' First pass: the back-end parameter controls, in the order of the group box's Controls
        ' collection. A child whose type string matches none of the seven branches below is
        ' skipped and leaves the row untouched.
        For Each ctrl As Control In frmMain.BackendGroupbox.Controls
            ' jnControlPropertyType turns the control's ToString text into the type name that the
            ' If chain compares. The arguments 1 and an empty string are passed as they stand.
            Dim ControlType As String = jnControlPropertyType(ctrl.ToString, 1, "")

            ' Boolean parameter: the stored value is abTrue or abFalse, read from a pair of radio
            ' buttons.
            If ControlType = "jnWindowsControlLibrary.ctrlParmBoolean" Then
                ' CType throws InvalidCastException if the control's real type differs from the
                ' one its type string named.
                Dim chkParmBoolean As ctrlParmBoolean = CType(ctrl, ctrlParmBoolean)
                ' The id becomes the column key through Str and Trim. Str(7) gives " 7" with a
                ' leading sign space and Trim turns it into "7", so the column named 7 receives
                ' this parameter.
                iParameter = chkParmBoolean.intParameterID

                ' Only the direct children of the parameter control are searched; one of them is
                ' expected to carry the caption and the inner inputs.
                For Each cctrl As Control In chkParmBoolean.Controls
                    ' Only the child whose type string, after jnRemoveApostrophes, equals
                    ' pnlParameterName is processed. Every other child of the parameter control is
                    ' ignored.
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        ' That child must really be a GroupBox, or CType throws
                        ' InvalidCastException.
                        objGroupBoxParameters = CType(cctrl, GroupBox) 'cast the panel to a GroupBox control
                        ' The caption goes into the column first, whatever the flag. In update
                        ' mode the value branches below overwrite it in the same cell. With the
                        ' flag False the caption stays, unless a plain TextBox child replaces it
                        ' with 1.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        ' Children are visited in collection order and every write targets the
                        ' same column. The last child that writes therefore decides the stored
                        ' value.
                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            ' GetType.ToString gives the full runtime type name, so a derived
                            ' control reports its own name and not its base class. This keeps
                            ' jnRadioButton and jnTextStringField out of the plain TextBox branch.
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            ' Only controls whose exact type is jnRadioButton take part in the
                            ' boolean answer.
                            If sControlType = "jnWindowsControlLibrary.jnRadioButton" Then
                                ' The cast to the base RadioButton is used only to read Checked
                                ' and to pass the control to GetControlTypeString.
                                Dim jnSpecialRadioButton As RadioButton = CType(bgctrl, RadioButton)

                                ' GetControlTypeString tells the True button from the False
                                ' button. A radio button with any other type string leaves the row
                                ' unchanged.
                                Select Case jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialRadioButton))
                                    Case "jnWindowsControlLibrary.jnRadioButtonTrue"
                                        ' An unchecked True button writes abFalse, so each button
                                        ' alone yields the whole answer. Example: with True
                                        ' checked and False unchecked, the first button writes
                                        ' abTrue and the second writes abTrue again. While exactly
                                        ' one button is checked, the visiting order does not
                                        ' change the result.
                                        If jnSpecialRadioButton.Checked Then
                                            If bUpdateXMLRecord Then
                                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = abTrue
                                            End If
                                        Else
                                            If bUpdateXMLRecord Then
                                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = abFalse
                                            End If
                                        End If
                                    ' This mirrors the True case: a checked False button writes
                                    ' abFalse, and an unchecked one writes abTrue.
                                    Case "jnWindowsControlLibrary.jnRadioButtonFalse"
                                        If jnSpecialRadioButton.Checked Then
                                            If bUpdateXMLRecord Then
                                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = abFalse
                                            End If
                                        Else
                                            If bUpdateXMLRecord Then
                                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = abTrue
                                            End If
                                        End If
                                    Case Else
                                        'do nothing
                                End Select

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A child whose exact type is TextBox writes the number 1 whether
                                ' or not bUpdateXMLRecord is set. It replaces the caption and any
                                ' value written before it in this group box.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'do nothing
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmDate" Then
                ' Date parameter: a single picker whose type string marks it as the date picker
                ' supplies the value.
                Dim chkParmDate As ctrlParmDate = CType(ctrl, ctrlParmDate)
                ' This id keys every write made for this date parameter, as in the boolean branch.
                iParameter = chkParmDate.intParameterID

                For Each cctrl As Control In chkParmDate.Controls
                    ' The same pnlParameterName search as the boolean branch finds the group box
                    ' that holds the picker.
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is written unconditionally here too and is overwritten by
                        ' the picker value in update mode.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            ' Only children whose exact type is DateTimePicker pass this test; the
                            ' type string from GetControlTypeString then picks out the date
                            ' picker.
                            If sControlType = "System.Windows.Forms.DateTimePicker" Then 'get date time picker
                                Dim jnSpecialDateTimePicker As DateTimePicker = CType(bgctrl, DateTimePicker)

                                If jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialDateTimePicker)) = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerDate" Then 'get the value from the date time picker
                                    ' Without the flag, the caption written above is left in the
                                    ' column.
                                    If bUpdateXMLRecord Then
                                        ' A non-empty Tag takes precedence over the picker's
                                        ' Value, so text kept in Tag is stored as it stands
                                        ' instead of a formatted date. An untagged picker has Tag
                                        ' Nothing, which compares equal to an empty string in VB,
                                        ' so it falls through to its Value.
                                        If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = CStr(jnSpecialDateTimePicker.Tag)
                                        Else
                                            ' With no Tag, Value is formatted with an empty format
                                            ' string, which DateTime treats as its general
                                            ' date-and-time format for the current culture.
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = jnSpecialDateTimePicker.Value.ToString("")
                                        End If
                                    End If
                                End If

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox inside a date parameter also forces the value 1,
                                ' regardless of the flag.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'do nothing
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmDateTime" Then
                ' Date-and-time parameter: the stored value is a date part plus a fixed time
                ' marker, collected across several pickers.
                Dim chkParmDateTime As ctrlParmDateTime = CType(ctrl, ctrlParmDateTime)
                ' Both parts start empty for each parameter control and fill in as matching
                ' pickers are visited, so nothing from a previous parameter carries over.
                Dim DateTimeFieldDayType As String = ""
                Dim DateTimeFieldType As String = ""
                ' The column key for this parameter, as in the other branches.
                iParameter = chkParmDateTime.intParameterID

                For Each cctrl As Control In chkParmDateTime.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is written first and is later overwritten once both parts
                        ' are known in update mode.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            ' Only exact DateTimePicker children take part; other types fall to
                            ' the TextBox test or are skipped.
                            If sControlType = "System.Windows.Forms.DateTimePicker" Then 'get date time picker
                                Dim jnSpecialDateTimePicker As DateTimePicker = CType(bgctrl, DateTimePicker)
                                ' The picker's own type string, not its .NET type, tells the date
                                ' picker from the time picker.
                                Dim sControlName As String = jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialDateTimePicker))

                                If sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerDate" Then 'get the value from the date time picker
                                    If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                        DateTimeFieldDayType = CStr(jnSpecialDateTimePicker.Tag)
                                    Else
                                        ' The date part follows the same rule as the date
                                        ' parameter: Tag if non-empty, else the formatted Value.
                                        DateTimeFieldDayType = jnSpecialDateTimePicker.Value.ToString("")
                                    End If
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerTime" Then
                                    ' The time picker contributes the constant
                                    ' jnControlTypeStringDateTimePickerTime, not the picker's
                                    ' selected time, and its Tag is not read.
                                    DateTimeFieldType = jnControlTypeStringDateTimePickerTime
                                End If

                                ' In VB a string compared greater than "" is non-empty, so these
                                ' are non-empty checks. The test runs after every picker, so the
                                ' write first succeeds once both parts are set, whichever picker
                                ' comes first, and repeats for any later picker. Example: day part
                                ' X and time marker T give "X T".
                                If DateTimeFieldDayType > "" And DateTimeFieldType > "" Then
                                    ' Outside update mode the parts are still collected, but
                                    ' nothing beyond the caption and TextBox writes reaches the
                                    ' row.
                                    If bUpdateXMLRecord Then
                                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = DateTimeFieldDayType & " " & DateTimeFieldType
                                    End If
                                End If

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' The plain TextBox rule applies here as well and can overwrite a
                                ' composed date-time value if that TextBox comes later in the
                                ' collection.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmDateRange" Then
                ' Date-range parameter: a start day and an end value from two pickers, joined by
                ' jnControlTypeStringDelimeter.
                Dim chkParmDateRange As ctrlParmDateRange = CType(ctrl, ctrlParmDateRange)
                ' The start and end parts are reset for each range control.
                Dim DateRangeFieldDayType As String = ""
                ' Holds the end-picker text; it stays empty if the group box has no TimeEnd
                ' picker, and then nothing but the caption is written.
                Dim DateRangeFieldTimeTypeEnd As String = ""
                ' The column key for the range parameter.
                iParameter = chkParmDateRange.intParameterID

                For Each cctrl As Control In chkParmDateRange.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is stored first and is replaced by the joined range once
                        ' both ends are known.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "System.Windows.Forms.DateTimePicker" Then 'get date time picker
                                Dim jnSpecialDateTimePicker As DateTimePicker = CType(bgctrl, DateTimePicker)
                                ' The type string separates the start picker (Date) from the end
                                ' picker (TimeEnd).
                                Dim sControlName As String = jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialDateTimePicker))

                                If sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerDate" Then 'get the value from the date time picker
                                    If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                        DateRangeFieldDayType = CStr(jnSpecialDateTimePicker.Tag)
                                    Else
                                        ' The start day uses Tag if non-empty, otherwise the
                                        ' formatted Value.
                                        DateRangeFieldDayType = jnSpecialDateTimePicker.Value.ToString("")
                                    End If
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerTimeEnd" Then 'get end date time
                                    ' The end picker follows the same Tag-over-Value rule as the
                                    ' start picker.
                                    If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                        DateRangeFieldTimeTypeEnd = CStr(jnSpecialDateTimePicker.Tag)
                                    Else
                                        DateRangeFieldTimeTypeEnd = jnSpecialDateTimePicker.Value.ToString("")
                                    End If
                                End If

                                ' The write happens only once both halves are non-empty. With
                                ' start A and end B, the column holds A, the delimiter, then B,
                                ' with no spaces added.
                                If DateRangeFieldDayType > "" And DateRangeFieldTimeTypeEnd > "" Then
                                    If bUpdateXMLRecord Then
                                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = DateRangeFieldDayType & jnControlTypeStringDelimeter & DateRangeFieldTimeTypeEnd
                                    End If
                                End If

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox child again writes 1 regardless of the flag.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmDateTimeRange" Then
                ' Date-time-range parameter: four parts must all be present before anything
                ' besides the caption is written.
                Dim chkParmDateTimeRange As ctrlParmDateTimeRange = CType(ctrl, ctrlParmDateTimeRange)
                ' The day part, taken from the Date picker's Tag or Value.
                Dim DateTimeFieldDayType As String = ""
                ' The start-time part, which only ever receives a constant marker.
                Dim DateTimeFieldTimeType As String = ""
                ' The end part, taken from the TimeEnd picker's Tag or Value.
                Dim DateTimeFieldType As String = ""
                ' The duration part, which only ever receives a constant marker.
                Dim DateTimeFieldIntervalType As String = ""
                ' The column key for the date-time range.
                iParameter = chkParmDateTimeRange.intParameterID

                For Each cctrl As Control In chkParmDateTimeRange.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption goes in first and is overwritten once all four parts are
                        ' known in update mode.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "System.Windows.Forms.DateTimePicker" Then 'get date time picker
                                Dim jnSpecialDateTimePicker As DateTimePicker = CType(bgctrl, DateTimePicker)
                                ' A single type string routes each picker to one of the four
                                ' parts; a picker with another type string fills nothing but still
                                ' triggers the completeness check below.
                                Dim sControlName As String = jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialDateTimePicker))

                                If sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerDate" Then 'get the value from the date time picker
                                    If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                        DateTimeFieldDayType = CStr(jnSpecialDateTimePicker.Tag)
                                    Else
                                        ' The day part uses Tag if non-empty, otherwise the
                                        ' formatted Value.
                                        DateTimeFieldDayType = jnSpecialDateTimePicker.Value.ToString("")
                                    End If
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerTime" Then
                                    ' As in the single date-time case, the start time contributes
                                    ' the constant marker rather than the picker's value.
                                    DateTimeFieldTimeType = jnControlTypeStringDateTimePickerTime
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerTimeEnd" Then 'get day enddate time
                                    If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                        ' The end picker's Tag wins over its formatted Value.
                                        DateTimeFieldType = CStr(jnSpecialDateTimePicker.Tag)
                                    Else
                                        DateTimeFieldType = jnSpecialDateTimePicker.Value.ToString("")
                                    End If
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerTimeStartduration" Then
                                    ' The duration picker contributes the constant
                                    ' jnControlTypeStringDateTimePickerTimeduration, ignoring both
                                    ' its value and its Tag.
                                    DateTimeFieldIntervalType = jnControlTypeStringDateTimePickerTimeduration
                                End If

                                ' This fires on the picker that completes the four parts and again
                                ' on every picker after that.
                                If DateTimeFieldDayType > "" And DateTimeFieldTimeType > "" And DateTimeFieldType > "" And DateTimeFieldIntervalType > "" Then
                                    If bUpdateXMLRecord Then
                                        ' The Tag tested here belongs to the picker just visited,
                                        ' whichever one completed or followed the set. When that
                                        ' Tag is non-empty, it replaces the whole composed value.
                                        If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = CStr(jnSpecialDateTimePicker.Tag)
                                        Else
                                            ' The composed layout is: day, space, start marker,
                                            ' delimiter, end value, space, duration marker.
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = DateTimeFieldDayType & " " & DateTimeFieldTimeType & jnControlTypeStringDelimeter & DateTimeFieldType & " " & DateTimeFieldIntervalType
                                        End If
                                    End If
                                End If

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox inside the range still writes 1, whatever the
                                ' flag.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmString" Then
                ' Single-string parameter: the value comes from a jnTextStringField whose type
                ' string marks it as a single value.
                Dim chkParmString As ctrlParmString = CType(ctrl, ctrlParmString)
                ' The column key for the string parameter.
                iParameter = chkParmString.intParameterID

                For Each cctrl As Control In chkParmString.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption stays in the column unless the flag is set or a plain
                        ' TextBox follows.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            ' jnTextStringField is tested before the plain TextBox branch; because
                            ' type names are exact, one child never matches both branches.
                            If sControlType = "jnWindowsControlLibrary.jnTextStringField" Then
                                ' The cast to TextBox gives access to Text and Tag for the value.
                                Dim jnSpecialTextField As TextBox = CType(bgctrl, TextBox)

                                ' Only the field tagged SingleValue is read; other
                                ' jnTextStringField children leave the column alone.
                                If jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialTextField)) = "jnWindowsControlLibrary.jnControlTypeStringTextStringSingleValue" Then
                                    If bUpdateXMLRecord Then
                                        ' A non-empty Tag wins over the typed text.
                                        If CStr(jnSpecialTextField.Tag) <> "" Then
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = CStr(jnSpecialTextField.Tag)
                                        Else
                                            ' Otherwise the text is stored with surrounding spaces
                                            ' trimmed; an empty box stores an empty string over
                                            ' the caption.
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(jnSpecialTextField.Text)
                                        End If
                                    End If
                                End If
                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' The literal 1 from a plain TextBox overwrites the string value
                                ' if it comes later in the collection.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmStringMultiple" Then
                ' Multiple-string parameter: handled like the single-string case, reading only a
                ' field whose type string is SingleValue.
                Dim chkParmStringMultiple As ctrlParmStringMultiple = CType(ctrl, ctrlParmStringMultiple)
                ' The column key for this parameter.
                iParameter = chkParmStringMultiple.intParameterID

                For Each cctrl As Control In chkParmStringMultiple.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is written before the text field is read.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "jnWindowsControlLibrary.jnTextStringField" Then
                                Dim jnSpecialTextField As TextBox = CType(bgctrl, TextBox)

                                ' The same SingleValue test applies, so a field with any other
                                ' type string is not stored.
                                If jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialTextField)) = "jnWindowsControlLibrary.jnControlTypeStringTextStringSingleValue" Then
                                    If bUpdateXMLRecord Then
                                        ' Tag first, then trimmed Text, exactly as for the single
                                        ' string.
                                        If CStr(jnSpecialTextField.Tag) <> "" Then
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = CStr(jnSpecialTextField.Tag)
                                        Else
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(jnSpecialTextField.Text)
                                        End If
                                    End If
                                End If
                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox writes 1, regardless of bUpdateXMLRecord.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmStringRange" Then
                ' String-range parameter: start and end fields joined by
                ' jnControlTypeStringDelimeter.
                Dim chkParmStringRange As ctrlParmStringRange = CType(ctrl, ctrlParmStringRange)
                ' The start part is reset for each range control.
                Dim TextStringFieldStartType As String = ""
                ' The end part is reset the same way.
                Dim TextStringFieldEndType As String = ""
                ' The column key for the string range.
                iParameter = chkParmStringRange.intParameterID

                For Each cctrl As Control In chkParmStringRange.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is written first and is replaced once both ends are known in
                        ' update mode.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "jnWindowsControlLibrary.jnTextStringField" Then
                                Dim jnSpecialTextField As TextBox = CType(bgctrl, TextBox)
                                ' The field's type string tells the start field from the end
                                ' field.
                                Dim sControlName As String = jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialTextField))

                                ' For each end, a non-empty Tag supplies the text. Otherwise the
                                ' field's type constant is used, never the field's Text.
                                If sControlName = "jnWindowsControlLibrary.jnControlTypeStringTextStringStartRange" Then
                                    If CStr(jnSpecialTextField.Tag) <> "" Then
                                        TextStringFieldStartType = CStr(jnSpecialTextField.Tag)
                                    Else
                                        ' The untagged start falls back to the constant
                                        ' jnControlTypeStringTextStringStartRange.
                                        TextStringFieldStartType = jnControlTypeStringTextStringStartRange
                                    End If
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringTextStringEndRange" Then
                                    If CStr(jnSpecialTextField.Tag) <> "" Then
                                        TextStringFieldEndType = CStr(jnSpecialTextField.Tag)
                                    Else
                                        ' The untagged end falls back to the constant
                                        ' jnControlTypeStringTextStringEndRange.
                                        TextStringFieldEndType = jnControlTypeStringTextStringEndRange
                                    End If
                                End If

                                ' Because each end always gets a Tag or a constant once its field
                                ' is seen, the join happens as soon as both fields have been
                                ' visited. Example: start Tag S with an untagged end gives S, the
                                ' delimiter, then the end constant.
                                If TextStringFieldStartType > "" And TextStringFieldEndType > "" Then
                                    If bUpdateXMLRecord Then
                                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = TextStringFieldStartType & jnControlTypeStringDelimeter & TextStringFieldEndType
                                    End If
                                End If

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox child writes 1, whatever the flag.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next
            End If

        Next

        ' The id is reset before the second pass. Each recognised control overwrites it before
        ' use, so the reset does not change which columns are written.
        iParameter = 0

        ' Second pass: the front-end parameter controls, handled per type just like the back-end
        ' pass. Both passes write into the same row, so a front-end control whose id equals a
        ' back-end id overwrites that column.
        For Each ctrl As Control In frmMain.FrontendGroupbox.Controls
            ' The same type classification as the first pass.
            Dim ControlType As String = jnControlPropertyType(ctrl.ToString, 1, "")

            ' Front-end boolean parameter, resolved to abTrue or abFalse from its radio buttons.
            If ControlType = "jnWindowsControlLibrary.ctrlParmBoolean" Then
                Dim chkParmBoolean As ctrlParmBoolean = CType(ctrl, ctrlParmBoolean)
                ' The front-end id names the column, turned to text with Str and Trim as before.
                iParameter = chkParmBoolean.intParameterID

                For Each cctrl As Control In chkParmBoolean.Controls
                    ' Only the pnlParameterName child is read.
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox) 'cast the panel to a GroupBox control
                        ' The front-end caption is written whatever the flag.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        ' Children are visited in collection order; the last write to the column
                        ' wins.
                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "jnWindowsControlLibrary.jnRadioButton" Then
                                Dim jnSpecialRadioButton As RadioButton = CType(bgctrl, RadioButton)

                                ' The type string decides which button is being read; any other
                                ' radio button is skipped.
                                Select Case jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialRadioButton))
                                    Case "jnWindowsControlLibrary.jnRadioButtonTrue"
                                        ' A checked True button means abTrue, and an unchecked one
                                        ' means abFalse.
                                        If jnSpecialRadioButton.Checked Then
                                            If bUpdateXMLRecord Then
                                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = abTrue
                                            End If
                                        Else
                                            If bUpdateXMLRecord Then
                                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = abFalse
                                            End If
                                        End If
                                    Case "jnWindowsControlLibrary.jnRadioButtonFalse"
                                        ' A checked False button means abFalse, and an unchecked
                                        ' one means abTrue, so the pair agree.
                                        If jnSpecialRadioButton.Checked Then
                                            If bUpdateXMLRecord Then
                                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = abFalse
                                            End If
                                        Else
                                            If bUpdateXMLRecord Then
                                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = abTrue
                                            End If
                                        End If
                                    Case Else
                                        'do nothing
                                End Select

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' An exact TextBox in a front-end boolean writes 1 even when the
                                ' flag is False.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'do nothing
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmDate" Then
                ' Front-end date parameter: one date picker supplies the value.
                Dim chkParmDate As ctrlParmDate = CType(ctrl, ctrlParmDate)
                ' The column key for the front-end date.
                iParameter = chkParmDate.intParameterID

                For Each cctrl As Control In chkParmDate.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption goes in first and the picker value replaces it in update
                        ' mode.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "System.Windows.Forms.DateTimePicker" Then 'get date time picker
                                Dim jnSpecialDateTimePicker As DateTimePicker = CType(bgctrl, DateTimePicker)

                                ' Only the picker whose type string marks it as the date picker is
                                ' read.
                                If jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialDateTimePicker)) = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerDate" Then 'get the value from the date time picker
                                    If bUpdateXMLRecord Then
                                        ' A non-empty Tag is stored in preference to the formatted
                                        ' Value.
                                        If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = CStr(jnSpecialDateTimePicker.Tag)
                                        Else
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = jnSpecialDateTimePicker.Value.ToString("")
                                        End If
                                    End If
                                End If

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' The plain TextBox rule overrides the date if that TextBox comes
                                ' later.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'do nothing
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmDateTime" Then
                ' Front-end date-and-time parameter: a day part plus the fixed time marker.
                Dim chkParmDateTime As ctrlParmDateTime = CType(ctrl, ctrlParmDateTime)
                Dim DateTimeFieldDayType As String = ""
                Dim DateTimeFieldType As String = ""
                ' The column key for the front-end date-time.
                iParameter = chkParmDateTime.intParameterID

                For Each cctrl As Control In chkParmDateTime.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is written before the parts are collected.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "System.Windows.Forms.DateTimePicker" Then 'get date time picker
                                Dim jnSpecialDateTimePicker As DateTimePicker = CType(bgctrl, DateTimePicker)
                                ' The type string routes each picker to the day or time part.
                                Dim sControlName As String = jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialDateTimePicker))

                                If sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerDate" Then 'get the value from the date time picker
                                    If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                        DateTimeFieldDayType = CStr(jnSpecialDateTimePicker.Tag)
                                    Else
                                        DateTimeFieldDayType = jnSpecialDateTimePicker.Value.ToString("")
                                    End If
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerTime" Then
                                    ' The time marker is a constant; the picker's own time is not
                                    ' stored.
                                    DateTimeFieldType = jnControlTypeStringDateTimePickerTime
                                End If

                                ' The write happens only when both parts are non-empty and repeats
                                ' for any later picker.
                                If DateTimeFieldDayType > "" And DateTimeFieldType > "" Then
                                    If bUpdateXMLRecord Then
                                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = DateTimeFieldDayType & " " & DateTimeFieldType
                                    End If
                                End If

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox writes 1 regardless of the flag.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmDateRange" Then
                ' Front-end date-range parameter: start day and end value joined by the delimiter.
                Dim chkParmDateRange As ctrlParmDateRange = CType(ctrl, ctrlParmDateRange)
                Dim DateRangeFieldDayType As String = ""
                Dim DateRangeFieldTimeTypeEnd As String = ""
                ' The column key for the front-end date range.
                iParameter = chkParmDateRange.intParameterID

                For Each cctrl As Control In chkParmDateRange.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is stored first.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "System.Windows.Forms.DateTimePicker" Then 'get date time picker
                                Dim jnSpecialDateTimePicker As DateTimePicker = CType(bgctrl, DateTimePicker)
                                ' The type string separates the Date start picker from the TimeEnd
                                ' picker.
                                Dim sControlName As String = jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialDateTimePicker))

                                If sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerDate" Then 'get the value from the date time picker
                                    If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                        DateRangeFieldDayType = CStr(jnSpecialDateTimePicker.Tag)
                                    Else
                                        DateRangeFieldDayType = jnSpecialDateTimePicker.Value.ToString("")
                                    End If
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerTimeEnd" Then 'get end date time
                                    ' The end value prefers a non-empty Tag over the formatted
                                    ' Value.
                                    If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                        DateRangeFieldTimeTypeEnd = CStr(jnSpecialDateTimePicker.Tag)
                                    Else
                                        DateRangeFieldTimeTypeEnd = jnSpecialDateTimePicker.Value.ToString("")
                                    End If
                                End If

                                ' The write waits until both halves are non-empty.
                                If DateRangeFieldDayType > "" And DateRangeFieldTimeTypeEnd > "" Then
                                    If bUpdateXMLRecord Then
                                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = DateRangeFieldDayType & jnControlTypeStringDelimeter & DateRangeFieldTimeTypeEnd
                                    End If
                                End If

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox writes 1, whatever the flag.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmDateTimeRange" Then
                ' Front-end date-time-range parameter: the write needs all four parts.
                Dim chkParmDateTimeRange As ctrlParmDateTimeRange = CType(ctrl, ctrlParmDateTimeRange)
                Dim DateTimeFieldDayType As String = ""
                Dim DateTimeFieldTimeType As String = ""
                Dim DateTimeFieldType As String = ""
                Dim DateTimeFieldIntervalType As String = ""
                ' The column key for the front-end date-time range.
                iParameter = chkParmDateTimeRange.intParameterID

                For Each cctrl As Control In chkParmDateTimeRange.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is stored before the parts are gathered.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "System.Windows.Forms.DateTimePicker" Then 'get date time picker
                                Dim jnSpecialDateTimePicker As DateTimePicker = CType(bgctrl, DateTimePicker)
                                ' The type string routes each picker to one of the four parts.
                                Dim sControlName As String = jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialDateTimePicker))

                                If sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerDate" Then 'get the value from the date time picker
                                    If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                        DateTimeFieldDayType = CStr(jnSpecialDateTimePicker.Tag)
                                    Else
                                        DateTimeFieldDayType = jnSpecialDateTimePicker.Value.ToString("")
                                    End If
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerTime" Then
                                    ' The start marker is a constant, not the picker's time.
                                    DateTimeFieldTimeType = jnControlTypeStringDateTimePickerTime
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerTimeEnd" Then 'get day enddate time
                                    If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                        DateTimeFieldType = CStr(jnSpecialDateTimePicker.Tag)
                                    Else
                                        DateTimeFieldType = jnSpecialDateTimePicker.Value.ToString("")
                                    End If
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringDateTimePickerTimeStartduration" Then
                                    ' The duration marker is a constant as well.
                                    DateTimeFieldIntervalType = jnControlTypeStringDateTimePickerTimeduration
                                End If

                                ' The check runs after every picker once all four parts are
                                ' non-empty.
                                If DateTimeFieldDayType > "" And DateTimeFieldTimeType > "" And DateTimeFieldType > "" And DateTimeFieldIntervalType > "" Then
                                    If bUpdateXMLRecord Then
                                        ' A non-empty Tag on the picker just visited replaces the
                                        ' composed value.
                                        If CStr(jnSpecialDateTimePicker.Tag) <> "" Then
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = CStr(jnSpecialDateTimePicker.Tag)
                                        Else
                                            ' Composed as day, space, start marker, delimiter,
                                            ' end, space, duration marker.
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = DateTimeFieldDayType & " " & DateTimeFieldTimeType & jnControlTypeStringDelimeter & DateTimeFieldType & " " & DateTimeFieldIntervalType
                                        End If
                                    End If
                                End If

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox writes 1 regardless of the flag.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmString" Then
                ' Front-end single-string parameter, read from the SingleValue text field.
                Dim chkParmString As ctrlParmString = CType(ctrl, ctrlParmString)
                ' The column key for the front-end string.
                iParameter = chkParmString.intParameterID

                For Each cctrl As Control In chkParmString.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is written first.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "jnWindowsControlLibrary.jnTextStringField" Then
                                Dim jnSpecialTextField As TextBox = CType(bgctrl, TextBox)

                                ' Only a jnTextStringField whose type string is SingleValue
                                ' supplies the value.
                                If jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialTextField)) = "jnWindowsControlLibrary.jnControlTypeStringTextStringSingleValue" Then
                                    If bUpdateXMLRecord Then
                                        ' A non-empty Tag is preferred; otherwise the trimmed Text
                                        ' is stored.
                                        If CStr(jnSpecialTextField.Tag) <> "" Then
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = CStr(jnSpecialTextField.Tag)
                                        Else
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(jnSpecialTextField.Text)
                                        End If
                                    End If
                                End If
                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox writes 1 even when the flag is False.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmStringMultiple" Then
                ' Front-end multiple-string parameter, treated the same as the single string.
                Dim chkParmStringMultiple As ctrlParmStringMultiple = CType(ctrl, ctrlParmStringMultiple)
                ' The column key for the front-end multiple string.
                iParameter = chkParmStringMultiple.intParameterID

                For Each cctrl As Control In chkParmStringMultiple.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is written first.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "jnWindowsControlLibrary.jnTextStringField" Then
                                Dim jnSpecialTextField As TextBox = CType(bgctrl, TextBox)

                                ' The same SingleValue filter applies.
                                If jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialTextField)) = "jnWindowsControlLibrary.jnControlTypeStringTextStringSingleValue" Then
                                    If bUpdateXMLRecord Then
                                        ' Tag first, then trimmed Text.
                                        If CStr(jnSpecialTextField.Tag) <> "" Then
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = CStr(jnSpecialTextField.Tag)
                                        Else
                                            XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(jnSpecialTextField.Text)
                                        End If
                                    End If
                                End If
                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox writes 1, whatever the flag.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next

            ElseIf ControlType = "jnWindowsControlLibrary.ctrlParmStringRange" Then
                ' Front-end string-range parameter: start and end joined by the delimiter.
                Dim chkParmStringRange As ctrlParmStringRange = CType(ctrl, ctrlParmStringRange)
                Dim TextStringFieldStartType As String = ""
                Dim TextStringFieldEndType As String = ""
                ' The column key for the front-end string range.
                iParameter = chkParmStringRange.intParameterID

                For Each cctrl As Control In chkParmStringRange.Controls
                    If jnRemoveApostrophes(cctrl.GetType.ToString) = "pnlParameterName" Then
                        objGroupBoxParameters = CType(cctrl, GroupBox)
                        ' The caption is stored first.
                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = Trim(objGroupBoxParameters.Text)

                        For Each bgctrl As Object In objGroupBoxParameters.Controls
                            Dim sControlType As String = jnRemoveApostrophes(bgctrl.GetType.ToString)

                            If sControlType = "jnWindowsControlLibrary.jnTextStringField" Then
                                Dim jnSpecialTextField As TextBox = CType(bgctrl, TextBox)
                                ' The type string tells the start field from the end field.
                                Dim sControlName As String = jnRemoveApostrophes(ClassCommonCode.GetControlTypeString(jnSpecialTextField))

                                If sControlName = "jnWindowsControlLibrary.jnControlTypeStringTextStringStartRange" Then
                                    If CStr(jnSpecialTextField.Tag) <> "" Then
                                        TextStringFieldStartType = CStr(jnSpecialTextField.Tag)
                                    Else
                                        ' The untagged start uses the StartRange constant, not the
                                        ' field's Text.
                                        TextStringFieldStartType = jnControlTypeStringTextStringStartRange
                                    End If
                                ElseIf sControlName = "jnWindowsControlLibrary.jnControlTypeStringTextStringEndRange" Then
                                    If CStr(jnSpecialTextField.Tag) <> "" Then
                                        TextStringFieldEndType = CStr(jnSpecialTextField.Tag)
                                    Else
                                        ' The untagged end uses the EndRange constant.
                                        TextStringFieldEndType = jnControlTypeStringTextStringEndRange
                                    End If
                                End If

                                ' The join is written once both ends have been visited.
                                If TextStringFieldStartType > "" And TextStringFieldEndType > "" Then
                                    If bUpdateXMLRecord Then
                                        XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = TextStringFieldStartType & jnControlTypeStringDelimeter & TextStringFieldEndType
                                    End If
                                End If

                            ElseIf sControlType = "System.Windows.Forms.TextBox" Then
                                ' A plain TextBox writes 1, regardless of the flag.
                                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = 1
                            Else
                                'DO NOTHING
                            End If
                        Next
                    End If
                Next
            End If

        Next

        ' Counts every child of both group boxes, including children that matched no parameter
        ' type. Example: 4 back-end and 3 front-end children give 7.
        Dim iParameterCount As Integer = frmMain.BackendGroupbox.Controls.Count + frmMain.FrontendGroupbox.Controls.Count

        ' Trailing columns are cleared only in update mode; with the flag False they keep whatever
        ' they held before.
        If bUpdateXMLRecord Then
            ' Sets every column numbered from the count through gParmMax inclusive to DBNull. With
            ' a count of 7 and gParmMax of 20, columns 7 to 20 are nulled; if the count exceeds
            ' gParmMax the loop runs zero times. A parameter whose id is at or above the count has
            ' its just-written value nulled here, so values survive only for ids below the count.
            For iParameter = iParameterCount To NewsXmlLoader.gParmMax 'clear out remaining data rows
                ' Each of these assignments sets the same column to DBNull.Value, so the cell
                ' reads as null in the DataTable afterwards.
                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = System.DBNull.Value 'UPDATE XML RECORD
                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = System.DBNull.Value 'UPDATE XML RECORD
                XMLCurrentDataTable.Rows(BindingSourceRptToXml.Position)("" & Str(iParameter).Trim) = System.DBNull.Value 'UPDATE XML RECORD
            Next
        End If
    End Sub

End Class
