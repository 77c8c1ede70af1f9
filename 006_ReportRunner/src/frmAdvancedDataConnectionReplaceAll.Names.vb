' The names the data-connection replace (ReportRunner.DataConnectionReplace.vb) reads this dialog's choices by, joined to the dialog's
' controls: "all", the server (the DSN box), the user id and the database. The dialog offers no database type, so
' that choice is never made.
Partial Public Class frmAdvancedDataConnectionReplaceAll

    Friend ReadOnly Property chkReplaceAll As RadioButton
        Get
            Return jnRadioButtonAll
        End Get
    End Property

    Friend ReadOnly Property chkServer As RadioButton
        Get
            Return jnRadioButtonDataSource
        End Get
    End Property

    Friend ReadOnly Property txtServer As Control
        Get
            Return cboDSN
        End Get
    End Property

    Friend ReadOnly Property chkUserID As RadioButton
        Get
            Return jnRadioButtonID
        End Get
    End Property

    Friend ReadOnly Property txtUserID As Control
        Get
            Return txtID
        End Get
    End Property

    Friend ReadOnly Property chkDatabase As RadioButton
        Get
            Return jnRadioButtonDatabase
        End Get
    End Property

    Friend ReadOnly chkDatabaseType As New CheckBox()
    Friend ReadOnly cboDatabaseType As New ComboBox()

End Class
