' Call proxy: whether a ribbon tab is the selected one (Checked).
Namespace Global.Singletons
    Friend NotInheritable Class SelfReferenceHolder149
        Public Shared Function GetValue(tab As DevComponents.DotNetBar.RibbonTabItem) As Boolean
            Return tab.Checked
        End Function
    End Class
End Namespace
