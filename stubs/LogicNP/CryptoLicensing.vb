' Stand-in for the LogicNP CryptoLicensing component: the members the suite calls.
' It validates nothing and accepts no licence code: every licence it is asked about is invalid (never an evaluation,
' never a developer licence, no features, no days left), and its licence service always refuses (ping fails, every
' licence counts as disabled there, deactivation fails). It only keeps the code that is set, in the file at FilePath.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace LogicNP.CryptoLicensing

    Public Enum LicenseStatus
        Valid = 0
        NotValidated = 1
        InvalidSignature = 2
    End Enum

    Public Enum LicenseStorageMode
        Advanced = 0
    End Enum

    Public Class CryptoLicense
        Private code As String = ""
        Private storageFile As String

        Public Property ValidationKey As String
        Public Property LicenseServiceURL As String
        Public Property StorageMode As LicenseStorageMode

        ''' <summary>Where the licence code is kept; setting it loads the code found there.</summary>
        Public Property FilePath As String
            Get
                Return storageFile
            End Get
            Set(value As String)
                storageFile = value
                Refresh()
            End Set
        End Property

        Public Property LicenseCode As String
            Get
                Return code
            End Get
            Set(value As String)
                code = If(value, "")
            End Set
        End Property

        ''' <summary>No code is ever valid here: NotValidated without a code, InvalidSignature with one.</summary>
        Public ReadOnly Property Status As LicenseStatus
            Get
                Return If(code = "", LicenseStatus.NotValidated, LicenseStatus.InvalidSignature)
            End Get
        End Property

        Public ReadOnly Property RemainingUsageDays As Integer
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property RemainingExecutions As Integer
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property DateExpires As DateTime
            Get
                Return DateTime.MinValue
            End Get
        End Property

        Public ReadOnly Property UserData As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>The exception that explains a status, for the current status alone (Valid never is).</summary>
        Public Function GetStatusException(status As LicenseStatus) As Exception
            If status <> Me.Status Then Return Nothing
            Return New InvalidOperationException("The licence code could not be validated: this licence component validates none.")
        End Function

        Public Function IsEvaluationLicense() As Boolean
            Return False
        End Function

        Public Function IsEvaluationExpired() As Boolean
            Return True
        End Function

        Public Function IsDeveloperLicense() As Boolean
            Return False
        End Function

        Public Function IsFeaturePresentEx(featureId As Integer) As Boolean
            Return False
        End Function

        Public Function ValidateSignature() As Boolean
            Return False
        End Function

        ''' <summary>The licence service refuses: the failure is returned, as the caller expects.</summary>
        Public Function PingLicenseService() As Exception
            Return New InvalidOperationException("The licence service refused the connection: " & LicenseServiceURL)
        End Function

        Public Function IsLicenseDisabledInService() As Boolean
            Return True
        End Function

        Public Function Deactivate() As Boolean
            Return False
        End Function

        ''' <summary>A code that names this machine: a hash of its name, user and system.</summary>
        Public Function GetLocalMachineCodeAsString() As String
            Dim identity As String = Environment.MachineName & "|" & Environment.UserName & "|" & Environment.OSVersion.ToString() & "|" & Environment.ProcessorCount
            Using sha As SHA256 = SHA256.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(identity)), 0, 15)
            End Using
        End Function

        ''' <summary>Writes the code to FilePath.</summary>
        Public Function Save() As Boolean
            If String.IsNullOrEmpty(storageFile) Then Return False
            File.WriteAllText(storageFile, code)
            Return True
        End Function

        ''' <summary>Reads the code again from FilePath (empty when there is no file).</summary>
        Public Sub Refresh()
            code = If(Not String.IsNullOrEmpty(storageFile) AndAlso File.Exists(storageFile), File.ReadAllText(storageFile).Trim(), "")
        End Sub

        ''' <summary>Deletes the stored code.</summary>
        Public Function Remove() As Boolean
            code = ""
            If String.IsNullOrEmpty(storageFile) OrElse Not File.Exists(storageFile) Then Return False
            File.Delete(storageFile)
            Return True
        End Function

        ''' <summary>Nothing is counted or cached here, so there is nothing to reset.</summary>
        Public Sub ResetEvaluationInfo()
        End Sub

        Public Sub ResetUsageCount()
        End Sub

        Public Sub ResetCache()
        End Sub
    End Class

End Namespace
