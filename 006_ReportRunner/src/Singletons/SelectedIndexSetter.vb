' Call proxy: sets a list's SelectedIndex.
Namespace Global.Singletons
    ''' <summary>
    ''' Apply and Invoke behave the same; control is late bound, so any object with a settable
    ''' SelectedIndex works.
    ''' </summary>
    Public NotInheritable Class SelectedIndexSetter
        Public Shared Sub Apply(control As Object, value As Integer)
            control.SelectedIndex = value
        End Sub
        Public Shared Sub Invoke(control As Object, value As Integer)
            control.SelectedIndex = value
        End Sub
    End Class
End Namespace
