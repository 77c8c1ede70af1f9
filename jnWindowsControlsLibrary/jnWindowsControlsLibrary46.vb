' The suite's own control library, its later set (jnWindowsControlsLibrary46): controls built on the WinForms controls.

Namespace jnWindowsControlsLibrary46

    Public Module jnControlFunctions

        ''' <summary>Sets the text of a window and has it and every control in it draw anti-aliased text.</summary>
        Public Sub SetTextAndAntiAliasingMode(target As Control, text As String)
            target.Text = text
            SetAntiAliasing(target)
        End Sub

        Private Sub SetAntiAliasing(parent As Control)
            Dim button As jnWindowsControlsLibrary.jnButtonControl = TryCast(parent, jnWindowsControlsLibrary.jnButtonControl)
            If button IsNot Nothing Then
                button.AntiAlias = True
            Else
                Dim textual As ButtonBase = TryCast(parent, ButtonBase)
                If textual IsNot Nothing Then textual.UseCompatibleTextRendering = True
                Dim label As Label = TryCast(parent, Label)
                If label IsNot Nothing Then label.UseCompatibleTextRendering = True
            End If
            For Each child As Control In parent.Controls
                SetAntiAliasing(child)
            Next
        End Sub

    End Module

    Namespace jnWindowsControlsLibrary46

        Public Class jnCheckBox
            Inherits System.Windows.Forms.CheckBox

            Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle
        End Class

        Public Class jnTextBox
            Inherits System.Windows.Forms.TextBox
        End Class

        ''' <summary>A list view whose drawing can be frozen while many items change; items show their tool tips.</summary>
        Public Class jnListView
            Inherits System.Windows.Forms.ListView

            Public Sub New()
                ShowItemToolTips = True
            End Sub

            Public Sub Freeze()
                BeginUpdate()
            End Sub

            Public Sub Unfreeze()
                EndUpdate()
            End Sub
        End Class

    End Namespace

End Namespace
