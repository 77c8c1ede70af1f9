Imports System.Threading
Imports System.Security.AccessControl
Imports System.Security.Principal
Namespace ReportRunner_Sharepoint_Utility
Public Class jnClassMutex
#Region "Windows Mutex Object for Mutex Locking the INI"
    Dim jnMutex As System.Threading.Mutex     'global mutex object for INI file lock
    Dim strMutexID As String = ""             'this is the ID of the mutex
    Dim strMutex_ID_Prefix As String = "13bb544b-f3aa-11de-bf3e-cf87ed397744-"    'this is the universal ID of this mutex type
    Friend _MutexName As String = "" 'mapped drive directory looked at for script autoupdate, required for mutex if ini locking is used
    Friend _WaitTimeInSeconds As Integer = 0 'seconds to wait for the mutex
    Dim bLiveMutexOpen As Boolean = False     'we don't release the mutex unless we actually created it

    'creates the unique mutex name based on the directory and the INI file path
    Friend Sub jnSetFullMutexName()
        'the mutex ID will be the prefix, followed by the clean directory IDs
        'the clean directory code will remove illegal windows mutex ID characters from the path so it can be used.
        _MutexName = Replace(_MutexName, "\GlobalLockINI.txt", "\").Trim()
        _MutexName = Replace(_MutexName, "\HopperJobScheduler\", "\").Trim()
        _MutexName = Replace(_MutexName, "\\", "\").Trim()
        ' Backslashes cannot stay, because Windows reads a backslash in a mutex name as a
        ' namespace prefix such as "Global\".
        _MutexName = Replace(_MutexName, "\", "-").Trim()
        _MutexName = Replace(_MutexName, ":", "").Trim()
        _MutexName = Replace(_MutexName, " ", "").Trim()
        _MutexName = Replace(_MutexName, ".", "").Trim()

        'set the global mutex ID
        strMutexID = strMutex_ID_Prefix & _MutexName

        'check the length for the name, if it is longer than 260 chars, MSFT Windows mutex requirement, we cut it to the allowed length.
        If Len(strMutexID) > 260 Then strMutexID = Left(strMutexID, 260)

    End Sub

    'if this function returns false, lock is not open, and we skip the rest of the script
    Friend Function jnGetLock() As Boolean

        'default to false
        jnGetLock = False

        'create the mutex object and grant access to it
        Try
            ' The Everyone group gets Synchronize and Modify, so copies under other accounts can open,
            ' wait on and release this mutex.
            Dim MySID As New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)
            Dim MySIDMutexAccessRule As New MutexAccessRule(MySID, MutexRights.Synchronize Or MutexRights.Modify, AccessControlType.Allow)

            ' With no name, no mutex is created and the lock counts as taken.
            If _MutexName.Trim() = "" Then
                jnGetLock = True  'mutex always returns true when no protected directory is set
                GoTo SetOpenStatus
            End If

            Dim bCreatedNew As Boolean = False
            ' The mutex is not owned on creation; ownership comes only from WaitOne below, and an
            ' existing mutex of the same name is opened instead.
            jnMutex = New System.Threading.Mutex(False, strMutexID, bCreatedNew)

            'set the access rule on the mutex
            Dim MySecurity As MutexSecurity
            MySecurity = New MutexSecurity()
            MySecurity.AddAccessRule(MySIDMutexAccessRule)
            ' Any failure in this block returns False and skips the wait.
            If bCreatedNew Then jnMutex.SetAccessControl(MySecurity)

        Catch ex As Exception
            jnGetLock = False  'there is an unknown problem blocking process
            GoTo SetOpenStatus
        End Try


        ' A wait of 0 seconds returns at once. For example, 30 seconds gives 30000 ms.
        Try
            'we wait for the lock up to the set number of seconds
            jnGetLock = jnMutex.WaitOne(_WaitTimeInSeconds * 1000)
        Catch exAbandoned As AbandonedMutexException

            jnGetLock = True

        End Try

        'write our tracking data here: 
        If jnGetLock = True Then
            jnSetLockMessageUserID()
        End If

' jnClose reads this flag to decide whether to close the mutex.
SetOpenStatus:
        'set the open status
        bLiveMutexOpen = jnGetLock

    End Function

    'this lets the system know the lock came from the user and device
    Friend Sub jnSetLockMessageUserID()

        'ini save, write out tracking, log message etc
        Select Case _MutexName

            Case Is = "(CLEAN DIRECTORY CODE NOT REQUIRED FOR SHAREPOINT INI PATH (Update to real path))" 'no tracking of mutex sharepoint ini lock stealing by newer copies of the script

            Case Else 'mutex folder tracking
                jnSetINIString("\Devices Locked by Device and User Code\", _MutexName, jnGetDeviceANDUserString())

        End Select

    End Sub

    'look to see who holds the lock so we can let the user know instead of being silent about it
    Friend Function jnGetLockMessage() As String

        Dim strRawMessage As String = jnGetINIString("\Devices Locked by Device and User Code\", _MutexName)

        'a stored lock message is shown with its marker, otherwise the default message is used
        If strRawMessage <> "-" Then
            jnGetLockMessage = strRawMessage & "-"
        Else
            jnGetLockMessage = "\Script File Lock from other device and user (This script is running now!)"
        End If

    End Function


    'look to see who holds the lock so we can let the user know instead of being silent about it
    Friend Function jnGetLockID() As String

        Dim strRawMessage As String = jnGetINIString("\Devices Locked by Device and User Code\", _MutexName)
        If strRawMessage = "-" Then
            jnGetLockID = "" 'if the lock ID is only the marker then it is not valid so we do not show it
        Else
            jnGetLockID = strRawMessage
        End If

    End Function

    'clear the lock message
    Friend Sub jnClearLockID()

        'ini save, write out tracking, log message etc
        Select Case _MutexName

            Case Is = "(CLEAN DIRECTORY CODE NOT REQUIRED FOR SHAREPOINT INI PATH (Update to real path))" 'no tracking of mutex sharepoint ini lock stealing by newer copies of the script

            Case Else 'mutex folder tracking
                ' Nothing clears this device's entry.
                jnSetINIString("\Devices Locked by Device and User Code\", _MutexName, Nothing)

        End Select

    End Sub

    'Actually release the lock in the global mutex
    Friend Sub jnReleaseLock(bClearINIOfLock As Boolean)
        ' The entry is cleared while this copy still holds the mutex, so it cannot wipe the entry
        ' written by the next copy that takes the lock.
        If bClearINIOfLock = True Then jnClearLockID()
        ' ReleaseMutex only succeeds on the thread that got the lock through WaitOne; otherwise it
        ' throws.
        If jnMutex IsNot Nothing Then jnMutex.ReleaseMutex() 'release the mutex here once all work compiling is done
    End Sub

    'this is to prevent mutex leak if it is needed, the close should be called at the end of the script
    Friend Sub jnClose()
        If bLiveMutexOpen = True AndAlso jnMutex IsNot Nothing Then
            jnMutex.Close() 'close it if a INI lock is present
        End If
        jnMutex = Nothing     'make sure the mutex is destroyed at the end of the script or thread.
    End Sub

#End Region 'Windows Mutex Object for Mutex Locking the INI


End Class
End Namespace
