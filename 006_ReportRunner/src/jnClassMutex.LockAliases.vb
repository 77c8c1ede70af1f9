' The rest of jnClassMutex for part 006. The class itself is 005's (005_ReportRunnerSharepointUtility/src/
' ReportRunner_Sharepoint_Utility/jnClassMutex.vb, compiled into 006 as a linked file); 006's callers take, release
' and close the lock under other member names, and each of those forwards here to the one lock of that class.
Namespace ReportRunner_Sharepoint_Utility
    Partial Public Class jnClassMutex
        Implements IDisposable

        ' Set by the callers: whether this holder got the lock, whether the guarded work is still locked, and
        ' whether to show the busy message. An empty strErrorMessage means the lock attempt itself ran.
        Friend bGotLock As Boolean = False
        Friend _Locked As Boolean = False
        Friend ShowBusyMessage As Boolean = True
        Friend strErrorMessage As String = ""
        Dim bHeld As Boolean = False

        Friend Shared Function GetInstance() As jnClassMutex
            Return New jnClassMutex
        End Function

        ' Takes the lock named by _MutexName, waiting up to _WaitTimeInSeconds. With no name there is no mutex to
        ' name, and jnGetLock grants the lock at once.
        Private Function TakeLock() As Boolean
            If _MutexName.Trim() <> "" Then jnSetFullMutexName()
            bHeld = jnGetLock()
            ' Mono's named mutexes take no access rule (SetAccessControl throws PlatformNotSupportedException), so there
            ' jnGetLock gives up after making the mutex and before its wait: the wait is taken here on that mutex.
            If Not bHeld AndAlso jnMutex IsNot Nothing AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
                Try
                    bHeld = jnMutex.WaitOne(_WaitTimeInSeconds * 1000)
                Catch exAbandoned As System.Threading.AbandonedMutexException
                    bHeld = False
                End Try
                If bHeld Then jnSetLockMessageUserID()
                bLiveMutexOpen = bHeld
            End If
            _Locked = bHeld
            Return bHeld
        End Function

        ' The lock tracking lines (who holds which lock) are kept in the Report Runner settings file, the custom one
        ' where it is set, as 005 keeps them in its INI. As with WritePrivateProfileString, a line that can't be written
        ' (no settings file named, no folder) does not stop the lock.
        Private Function jnLockTrackingFile() As String
            Return If(ReportRunner.str_JNRR_Custom_INI_Path = "", ReportRunner.str_JNRR_INI_Path, ReportRunner.str_JNRR_Custom_INI_Path)
        End Function

        Private Sub jnSetINIString(strSection As String, strKey As String, strValue As String)
            Try
                IniFileAccess.WriteValue(jnLockTrackingFile(), strSection, strKey, strValue)
            Catch ex As Exception
            End Try
        End Sub

        ' "-" where the key is missing, the marker that jnGetLockMessage and jnGetLockID test for.
        Private Function jnGetINIString(strSection As String, strKey As String) As String
            Return IniFileAccess.ReadValue(jnLockTrackingFile(), strSection, strKey, "-")
        End Function

        Private Function jnGetDeviceANDUserString() As String
            Return Environment.MachineName & "\" & Environment.UserName
        End Function

        ' Releases the lock if this holder has it; the callers release on every path, also when the wait failed. With no
        ' _MutexName no mutex was made, so there is nothing to release.
        Private Sub FreeLock(bClearINIOfLock As Boolean)
            If bHeld AndAlso jnMutex IsNot Nothing Then
                bHeld = False
                jnReleaseLock(bClearINIOfLock)
            End If
        End Sub

        Private Sub CloseLock()
            FreeLock(False)
            If jnMutex IsNot Nothing Then jnClose()
        End Sub

        Friend Function RequestOwnership() As Boolean
            Return TakeLock()
        End Function
        Friend Function GetMutexSuccess() As Boolean
            Return TakeLock()
        End Function
        Friend Function _SetMutex() As Boolean
            Return TakeLock()
        End Function
        Friend Function Wait() As Boolean
            Return TakeLock()
        End Function
        Friend Function WaitOne() As Boolean
            Return TakeLock()
        End Function
        Friend Function WaitForMutex() As Boolean
            Return TakeLock()
        End Function
        Friend Function ConfirmMutex() As Boolean
            Return TakeLock()
        End Function
        Friend Function AcquireMutex() As Boolean
            Return TakeLock()
        End Function
        Friend Function jnStart() As Boolean
            Return TakeLock()
        End Function
        Friend Function jnGlobalNamedMutexTryLock() As Boolean
            Return TakeLock()
        End Function
        Friend Sub jnLockMutex()
            bGotLock = TakeLock()
        End Sub
        Friend Sub mCreateMutex()
            If _MutexName.Trim() <> "" Then jnSetFullMutexName()
        End Sub
        Friend Function mWaitForMutex() As Boolean
            Return TakeLock()
        End Function
        Friend Sub mLockMutex()
            bGotLock = bHeld
        End Sub

        Friend Sub ReleaseOwnership(bClearINIOfLock As Boolean)
            FreeLock(bClearINIOfLock)
        End Sub
        Friend Sub ReleaseTheMutex(bClearINIOfLock As Boolean)
            FreeLock(bClearINIOfLock)
        End Sub
        Friend Sub ReleaseMutex(Optional bClearINIOfLock As Boolean = False)
            FreeLock(bClearINIOfLock)
        End Sub
        Friend Sub _ReleaseMutex(bClearINIOfLock As Boolean)
            FreeLock(bClearINIOfLock)
        End Sub
        Friend Sub jnStop(Optional bClearINIOfLock As Boolean = False)
            FreeLock(bClearINIOfLock)
        End Sub
        Friend Sub jnGlobalNamedMutexUnlock()
            FreeLock(False)
        End Sub
        Friend Sub jnUnLockMutex()
            FreeLock(False)
        End Sub

        Friend Sub jnCloseMutex()
            CloseLock()
        End Sub
        Friend Sub ResetObject()
            CloseLock()
        End Sub
        Friend Sub cleanup()
            CloseLock()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            CloseLock()
        End Sub

        ' Who holds the lock, shown when it could not be taken.
        Friend ReadOnly Property strLockMessage As String
            Get
                Return jnGetLockMessage()
            End Get
        End Property
        Friend ReadOnly Property _GetError As String
            Get
                Return jnGetLockMessage()
            End Get
        End Property
        Friend ReadOnly Property GetErrorMessage As String
            Get
                Return jnGetLockMessage()
            End Get
        End Property
        Friend ReadOnly Property BusyMessage As String
            Get
                Return jnGetLockMessage()
            End Get
        End Property
        Friend ReadOnly Property GetAcquireMutexError As String
            Get
                Return jnGetLockMessage()
            End Get
        End Property
    End Class
End Namespace

' The same lock taken and released through helper classes.
Friend NotInheritable Class jnMutexManager
    Friend Shared Function WaitOne(oMutex As jnClassMutex) As Boolean
        Return oMutex.WaitOne()
    End Function
    Friend Shared Sub ReleaseMutex(oMutex As jnClassMutex, bClearINIOfLock As Boolean)
        oMutex.ReleaseMutex(bClearINIOfLock)
    End Sub
    Friend Shared Sub CleanUp(oMutex As jnClassMutex)
        oMutex.Dispose()
    End Sub
End Class
