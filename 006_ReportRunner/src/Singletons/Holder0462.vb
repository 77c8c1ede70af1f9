' Call proxy: colours the text editor's text by its syntax scheme (the same as its Colour button).
Namespace Global.Singletons
    Friend NotInheritable Class Holder0462
        Public Shared Sub Run(form As Global.Report_Runner.frmTextEditor)
            form.ColourSyntax()
        End Sub
    End Class
End Namespace
