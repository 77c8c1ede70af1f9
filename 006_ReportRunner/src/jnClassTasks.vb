' Carries out operational tasks for the report runner. It can start, stop or restart a Windows
' service, ping a host, close or kill processes by name, and launch an executable with optional
' credentials. Each Do method chooses its action by comparing the Compressed form of a mode string
' against Compressed constants, does the work through helper modules, then writes a good or bad
' code, a message and a value into three Friend fields that the caller reads afterward. No Do
' method clears those fields itself, so paths that match no mode or leave early keep whatever an
' earlier task stored. Each Do method catches its own exceptions, stores ex.ToString in the
' message, marks the code bad and calls modErrorHandler.ErrorReporter.
Imports System.ServiceProcess
Imports System.Net.NetworkInformation
Public Class jnClassTasks
    '=========================================================================
    'these are set to from here and read so we send stuff back to report runner
    ' declarations
    '=========================================================================
    Friend _LastReturnValue As String = ""
    ''' <summary>
    ''' Outcome text for the last task: a fixed constant, a composed message built from the name and
    ''' the caller's mode text, or that text plus the exception details after a failure.
    ''' </summary>
    Friend _LastReturnMessage As String = ""
    ''' <summary>
    ''' Starts at the good code, so a fresh instance reads as successful until a task says
    ''' otherwise; the launch task can overwrite it with the started program's own exit code.
    ''' </summary>
    Friend _LastReturnCode As Integer = modGeneralDeclarations.cintReturnCodeValueGood
    ''' <summary>
    ''' Puts all three fields back to their starting values. No Do method calls this, so the caller
    ''' must call it before a task, or a path that sets nothing (an unmatched mode, an executable
    ''' already running) leaves the previous task's results in place.
    ''' </summary>
    Friend Sub ResetReturnValues()
        _LastReturnValue = ""
        _LastReturnMessage = ""
        _LastReturnCode = modGeneralDeclarations.cintReturnCodeValueGood
    End Sub


    ''' <summary>
    ''' Drives the named service toward the state the mode asks for, then judges success by the
    ''' final Status rather than by whether each call returned. A mode that matches none of start,
    ''' stop or restart sets no fields and returns cintFalse. WaitForStatus throws a timeout
    ''' exception after 121 seconds, which lands in the Catch rather than in the did-not-start or
    ''' did-not-stop branches.
    ''' </summary>
    Friend Function DoServiceTasks(strServiceName As String, strStartStopOrRestart As String) As Boolean
        'standard return values
        'these are set to from here and read so we send stuff back to report runner

        'Return values set to
        DoServiceTasks = modJNTypes.cintFalse

        ' The Using block disposes the controller on every path, including when an exception jumps
        ' straight to the Catch.
        Try

            'get the service controller for the service name passed in
            Using oServiceController As ServiceController =
                modCustomFunctionsMiscellaneous.GetServiceController(strServiceName)

            'determine what we will do with it
            Dim strStartStopOrRestartWillMatch As String =
                modString.Compressed(strStartStopOrRestart)
            ' A Compare result equal to cintFalse is treated as a match; every comparison in this
            ' file passes cintTrue as the third argument, and both sides go through Compressed
            ' before comparing.
            If (modString.Compare(strStartStopOrRestartWillMatch,
                                   modString.Compressed(gModStringConstants.cLitStartService),
                                  modJNTypes.cintTrue)) = modJNTypes.cintFalse Then

                'if it is not already running we will start it
                If oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.Stopped) Or
                oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.StopPending) Then

                    'has stopped so we will start it
                    oServiceController.WaitForStatus _
                    (ServiceProcess.ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(121))
                    ' The WaitForStatus above lets a StopPending service finish stopping first,
                    ' because Start needs a Stopped service; for a service that is already Stopped
                    ' it returns at once.
                    oServiceController.Start()
                    ' Polls once a second. nCount reaches 121 before the > 120 test exits, so the
                    ' loop gives up after about 121 seconds and leaves the verdict to the status
                    ' check below.
                    Dim nCount As Integer = 0
                    While (oServiceController.Status _
                    <> ServiceProcess.ServiceControllerStatus.Running)
                        nCount += 1
                        System.Threading.Thread.Sleep(1000)
                        ' ServiceController caches Status until Refresh is called, so without this
                        ' the loop could keep seeing a stale value until the count runs out.
                        oServiceController.Refresh()
                        If nCount > 120 Then Exit While
                    End While
                End If

                'now it should be started.  if so, we did what they want
                If oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.Running) Or
                oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.StartPending) Then
                    ' StartPending also counts as success, so a service still starting when the
                    ' poll ends is reported as started. The message echoes the caller's
                    ' uncompressed mode text rather than the constant it matched.
                    DoServiceTasks = modJNTypes.cintTrue
                    Me._LastReturnValue = gModStringConstants.cLitEmpty
                    Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueGood
                    Me._LastReturnMessage =
                    String.Concat _
                        (gModStringConstants.cLitService,
                        strServiceName,
                        gModStringConstants.cLitHasBeen,
                        strStartStopOrRestart)
                Else
                    ' Reached when the service was in a state the start block skips, such as
                    ' Paused, or is still Stopped after the poll.
                    Me._LastReturnMessage = gModStringConstants.cLitDidNotStart
                    Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueBad
                    Me._LastReturnValue = gModStringConstants.cLitEmpty
                End If

            ElseIf (modString.Compare(strStartStopOrRestartWillMatch,
                                modString.Compressed(gModStringConstants.cLitStopService),
                                  modJNTypes.cintTrue)) = modJNTypes.cintFalse Then

                'if it is not already Stopped we will stop it
                If oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.Running) Or
                oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.StartPending) Or
                oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.StopPending) Then
                    'is running so we will stop it
                    If oServiceController.Status.Equals _
                    (ServiceProcess.ServiceControllerStatus.StartPending) Then
                        ' A service that is still starting is first given up to 121 seconds to
                        ' reach Running, so that Stop is issued against a running service; a
                        ' timeout throws into the Catch.
                        oServiceController.WaitForStatus _
                        (ServiceProcess.ServiceControllerStatus.Running, TimeSpan.FromSeconds(121))
                    End If
                    ' A StopPending service is already on its way down, so Stop is not called
                    ' again and only the wait loop runs for it.
                    If Not oServiceController.Status.Equals _
                    (ServiceProcess.ServiceControllerStatus.StopPending) Then
                        oServiceController.Stop()
                    End If
                    ' Same one-second poll as the start path, capped at about 121 seconds, here
                    ' waiting for Stopped.
                    Dim nCount As Integer = 0
                    While (oServiceController.Status _
                    <> ServiceProcess.ServiceControllerStatus.Stopped)
                        nCount += 1
                        System.Threading.Thread.Sleep(1000)
                        oServiceController.Refresh()
                        If nCount > 120 Then Exit While
                    End While
                End If

                'now it should be Stopped.  if it is not, it did not stop
                If Not oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.Stopped) Then
                    ' Any state other than Stopped, including StopPending after a timeout or
                    ' Paused, counts as "did not stop".
                    Me._LastReturnMessage = gModStringConstants.cLitDidNotStop
                    Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueBad
                    Me._LastReturnValue = gModStringConstants.cLitEmpty
                Else
                    ' An already Stopped service skips the whole block above and lands here, so
                    ' stopping a stopped service reports success without calling Stop.
                    DoServiceTasks = modJNTypes.cintTrue
                    Me._LastReturnValue = gModStringConstants.cLitEmpty
                    Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueGood
                    Me._LastReturnMessage =
                    String.Concat _
                        (gModStringConstants.cLitService,
                        strServiceName,
                        gModStringConstants.cLitHasBeen,
                        strStartStopOrRestart)
                End If

            ElseIf (modString.Compare(strStartStopOrRestartWillMatch,
                                modString.Compressed(gModStringConstants.cLitRestartService),
                                  modJNTypes.cintTrue) = modJNTypes.cintFalse) Then

                'if it is running we stop it first
                If (oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.Running) Or
                 oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.StartPending)) Then

                    'STOP
                    If oServiceController.Status.Equals _
                    (ServiceProcess.ServiceControllerStatus.StartPending) Then
                        ' The stop half only runs for Running or StartPending, so no StopPending
                        ' check is needed before Stop, unlike the stop path.
                        oServiceController.WaitForStatus _
                        (ServiceProcess.ServiceControllerStatus.Running, TimeSpan.FromSeconds(121))
                    End If
                    oServiceController.Stop()
                    Dim nCount As Integer = 0
                    While (oServiceController.Status _
                    <> ServiceProcess.ServiceControllerStatus.Stopped)
                        nCount += 1
                        System.Threading.Thread.Sleep(1000)
                        oServiceController.Refresh()
                        If nCount > 120 Then Exit While
                    End While
                End If

                'if it is stopped we start it
                If (oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.Stopped) Or
                 oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.StopPending)) Then

                    'START
                    oServiceController.WaitForStatus _
                    (ServiceProcess.ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(121))
                    ' A service that was Stopped to begin with also reaches this block, so
                    ' restarting a stopped service simply starts it; a Paused service matches
                    ' neither block and ends in the did-not-start branch.
                    oServiceController.Start()
                    ' A stop that timed out while still StopPending also reaches this start, after
                    ' a further wait for Stopped. The waits together can take about 363 seconds.
                    Dim nCount As Integer = 0
                    While (oServiceController.Status _
                    <> ServiceProcess.ServiceControllerStatus.Running)
                        nCount += 1
                        System.Threading.Thread.Sleep(1000)
                        oServiceController.Refresh()
                        If nCount > 120 Then Exit While
                    End While

                End If

                'now it should be started.  if so, we did what they want
                If oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.Running) Or
                oServiceController.Status.Equals _
                (ServiceProcess.ServiceControllerStatus.StartPending) Then
                    ' Same success rule as the start path: Running or StartPending counts as
                    ' restarted.
                    DoServiceTasks = modJNTypes.cintTrue
                    Me._LastReturnValue = gModStringConstants.cLitEmpty
                    Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueGood
                    Me._LastReturnMessage =
                    String.Concat _
                        (gModStringConstants.cLitService,
                        strServiceName,
                        gModStringConstants.cLitHasBeen,
                        strStartStopOrRestart)
                Else
                    Me._LastReturnMessage = gModStringConstants.cLitDidNotStart
                    Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueBad
                    Me._LastReturnValue = gModStringConstants.cLitEmpty
                End If

            End If

            End Using

        Catch ex As Exception
            DoServiceTasks = modJNTypes.cintTrue
            Me._LastReturnValue = gModStringConstants.cLitEmpty
            ' Failures in the controller lookup, a WaitForStatus timeout, Start or Stop all end
            ' here. The code is set bad and the full exception text is appended after
            ' cLitSpaceDashSpace.
            Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueBad
            Me._LastReturnMessage = _
                String.Concat _
                    (gModStringConstants.cLitService,
                    strServiceName,
                    gModStringConstants.cLitHasBeen,
                    strStartStopOrRestart,
                    gModStringConstants.cLitSpaceDashSpace,
                    ex.ToString)

            ' The exception is not rethrown, so the caller learns of the failure only through the
            ' fields, which are filled before ErrorReporter runs.
            modErrorHandler.ErrorReporter()
        End Try

    End Function

    ''' <summary>
    ''' Pings strIPorURL once through GetPing and reports the reply. On a success status the code is
    ''' good, the message is the status name and the value is RoundtripTime in milliseconds as text;
    ''' for example, a 23 ms reply gives the value "23". Any other status returns cintTrue with a
    ''' bad code and a message naming the target and the status.
    ''' </summary>
    Friend Function DoPingTasks(strIPorURL As String) As Boolean
        'Return values set to
        DoPingTasks = modJNTypes.cintFalse

        Try

            'get the the reply from the ping of it
            Dim nPingReplay As PingReply = Nothing
            ' The Ping is disposed as soon as the reply is back; only the PingReply is used after
            ' the Using block.
            Using nPing As New Ping
                nPingReplay = modCustomFunctionsCommunications.GetPing(nPing, strIPorURL)
            End Using

            'determine what we will do with it
            If (modString.Compare(modString.Compressed(nPingReplay.Status.ToString),
                                   modString.Compressed(gModStringConstants.cLitSuccess),
                                  modJNTypes.cintTrue) = modJNTypes.cintFalse) Then


                ' ---------- GOOD STUFF HERE
                Me._LastReturnMessage = nPingReplay.Status.ToString
                Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueGood
                Me._LastReturnValue = nPingReplay.RoundtripTime.ToString
            Else
                'Else not successful ping so catch bad ones here
                DoPingTasks = modJNTypes.cintTrue
                ' A reply whose status text does not match cLitSuccess after Compressed, such as
                ' TimedOut, ends up here.
                Me._LastReturnValue = gModStringConstants.cLitEmpty
                Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueBad
                Me._LastReturnMessage = _
                    String.Concat(
                    gModStringConstants.cLitPingURL, strIPorURL,
                    gModStringConstants.cLitPingFailed, nPingReplay.Status.ToString)
            End If

        Catch ex As Exception
            ' Exceptions from GetPing or from reading the reply end here, with the target and the
            ' exception text in the message.
            DoPingTasks = modJNTypes.cintTrue
            Me._LastReturnValue = gModStringConstants.cLitEmpty
            Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueBad
            Me._LastReturnMessage = _
                String.Concat(
                gModStringConstants.cLitPingURL, strIPorURL,
                gModStringConstants.cLitSpaceDashSpace, ex.ToString)

            modErrorHandler.ErrorReporter()
        End Try

    End Function

    ''' <summary>
    ''' Applies one of three modes to every process GetProcessesFromProcessName finds for
    ''' strProcessName. It then decides the outcome by looking the name up again, not by the
    ''' per-process results. Each wait is at most 5 seconds, so close-then-kill on three stubborn
    ''' processes can take about 30 seconds. A mode that matches none of the three touches no
    ''' process but still runs the final check.
    ''' </summary>
    Friend Function DoProcessCloseAndKillTasks(strProcessName As String, strCloseKillOrCloseThenKill As String) As Boolean
        'standard return values
        'these are set to from here and read so we send stuff back to report runner

        'Return values set to
        DoProcessCloseAndKillTasks = modJNTypes.cintFalse

        Try

            'determine what we will do with them this should default to close then kill
            Dim strCloseKillOrCloseThenKillWillMatch As String =
                modString.Compressed(strCloseKillOrCloseThenKill)
            ' Each branch does its own process lookup, so processes are only fetched once a mode
            ' has matched.
            If (modString.Compare(strCloseKillOrCloseThenKillWillMatch,
                                   modString.Compressed(gModStringConstants.cLitClose),
                                  modJNTypes.cintTrue)) = modJNTypes.cintFalse Then

                'get processes
                Dim nProcesses() As System.Diagnostics.Process =
                    modCustomFunctionsMiscellaneous.GetProcessesFromProcessName(strProcessName)
                ' Asks each process to close its main window and waits up to 5 seconds.
                ' CloseMainWindow has no effect on a process without a main window, so such a
                ' process just uses up the wait and survives.
                For i As Integer = 0 To nProcesses.Count - 1 Step 1
                    nProcesses(i).CloseMainWindow()
                    Dim fApplicationClosed As Boolean =
                        nProcesses(i).WaitForExit(5000)
                Next

            ElseIf (modString.Compare(strCloseKillOrCloseThenKillWillMatch,
                                modString.Compressed(gModStringConstants.cLitKill),
                                  modJNTypes.cintTrue)) = modJNTypes.cintFalse Then

                'get processes
                Dim nProcesses() As System.Diagnostics.Process =
                    modCustomFunctionsMiscellaneous.GetProcessesFromProcessName(strProcessName)
                ' Ends each process at once and allows up to 5 seconds for it to finish exiting.
                ' An exception from Kill aborts the loop into the Catch, and the processes after
                ' it in the array are left untouched.
                For i As Integer = 0 To nProcesses.Count - 1 Step 1
                    nProcesses(i).Kill()
                    Dim fApplicationClosed As Boolean =
                        nProcesses(i).WaitForExit(5000)
                Next


            ElseIf (modString.Compare(strCloseKillOrCloseThenKillWillMatch,
                                modString.Compressed(gModStringConstants.cLitCloseThenKill),
                                  modJNTypes.cintTrue) = modJNTypes.cintFalse) Then

                'get processes
                Dim nProcesses() As System.Diagnostics.Process =
                    modCustomFunctionsMiscellaneous.GetProcessesFromProcessName(strProcessName)
                ' Each process is asked to close, given 5 seconds, and killed only if HasExited is
                ' still False, followed by another wait of up to 5 seconds.
                For i As Integer = 0 To nProcesses.Count - 1 Step 1
                    Dim fApplicationClosed As Boolean =
                        nProcesses(i).CloseMainWindow
                    nProcesses(i).WaitForExit(5000)
                    If Not nProcesses(i).HasExited Then
                        nProcesses(i).Kill()
                        nProcesses(i).WaitForExit(5000)
                    End If
                Next
            End If

            'if there seems to be still some kicking around
            If modCustomFunctionsMiscellaneous.
                    GetProcessesFromProcessName(strProcessName).Count > 0 Then

                ' Any process found by the second lookup makes the result bad, whether it survived
                ' or was started meanwhile. The message is built from the process name and the
                ' caller's mode text.
                DoProcessCloseAndKillTasks = modJNTypes.cintTrue
                Me._LastReturnValue = gModStringConstants.cLitEmpty
                Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueBad
                Me._LastReturnMessage = _
                        String.Concat _
                            (gModStringConstants.cLitExecutableProcessName,
                            strProcessName,
                            gModStringConstants.cLitHasBeen,
                            strCloseKillOrCloseThenKill)
            Else
                'else they are all closed or killed
                Me._LastReturnMessage = gModStringConstants.cLitSuccess
                Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueGood
                Me._LastReturnValue = gModStringConstants.cLitEmpty

            End If


        Catch ex As Exception
            ' Failures from the lookups, CloseMainWindow, Kill or WaitForExit end here, with the
            ' exception text appended to the process name and mode.
            DoProcessCloseAndKillTasks = modJNTypes.cintTrue
            Me._LastReturnValue = gModStringConstants.cLitEmpty
            Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueBad
            Me._LastReturnMessage = _
                String.Concat _
                    (gModStringConstants.cLitExecutableProcessName,
                    strProcessName,
                    gModStringConstants.cLitHasBeen,
                    strCloseKillOrCloseThenKill,
                    gModStringConstants.cLitSpaceDashSpace,
                    ex.ToString)

            modErrorHandler.ErrorReporter()
        End Try

    End Function

    ''' <summary>
    ''' Launches strExecutableProcessName with its arguments through a ProcessStartInfo filled in by
    ''' setter helpers, optionally under other credentials and with a chosen window style. With
    ''' bWaitForItToExit the code becomes the program's own exit code and the value is its start and
    ''' exit times joined by cLitSpaceDashSpace. Otherwise success is reported as soon as
    ''' Process_Start returns.
    ''' </summary>
    Friend Function DoProcessesBATAndCMDStartingTasks _
    (strExecutableProcessName As String,
     strCommandLine As String,
     strWorkingDirectory As String,
     strUserName As String,
     strPassword As String,
     strDomain As String,
     strWindowStyleNormalMaximizedMinimizedOrHidden As String,
     bDontStartIfAlreadyRunning As Boolean,
     bWaitForItToExit As Boolean) As Boolean
        'Return values set to
        DoProcessesBATAndCMDStartingTasks = modJNTypes.cintFalse

        Try
            ' Both the running process path and strExecutableProcessName go through Compressed
            ' before they are compared. On a match the method returns cintFalse and leaves the fields
            ' unchanged.
            If bDontStartIfAlreadyRunning Then
                'did not check for it running yet so check
                Dim nProcessesRunning() As System.Diagnostics.Process =
                    modCustomFunctionsMiscellaneous.GetCurrentProcessesRunning
                ' Reading MainModule can throw for processes this account cannot inspect, so each
                ' check has its own Try; a failure is reported and the scan moves on instead of
                ' aborting the launch.
                For i As Integer = 0 To nProcessesRunning.Count - 1 Step 1
                    Try
                        If modString.Compare _
                        (modString.Compressed _
                        (modCustomFunctionsMiscellaneous.GetFullProcessPath _
                        (nProcessesRunning(i).MainModule)),
                        modString.Compressed(strExecutableProcessName),
                        modJNTypes.cintTrue) = modJNTypes.cintFalse Then
                            'an instance of this is already running so we will not start it again
                            Exit Function
                        End If
                    Catch ex As Exception
                        modErrorHandler.ErrorReporter()
                    End Try
                Next
            End If

            'set up go processstartinfo
            'do the security stuff

            Dim nSecurePasswordSecureString As System.Security.SecureString =
                modCustomFunctionsMiscellaneous.GetSecureString()
            ' The SecureString is filled one character at a time from the plain password. It is
            ' built even when the password is empty, but it is only attached on the credentials
            ' path.
            For Each myCharacter As Char In strPassword
                nSecurePasswordSecureString.AppendChar(myCharacter)
            Next
            Dim nProcessStartInfo As ProcessStartInfo =
                modCustomFunctionsMiscellaneous.GetProccessStartInfo

            modCustomFunctionsMiscellaneous.SetProcessStartInfoFileName _
            (nProcessStartInfo, strExecutableProcessName)
            modCustomFunctionsMiscellaneous.SetProcessStartInfoArguments _
            (nProcessStartInfo, strCommandLine)

            ' The Compare result is used directly as the condition instead of being tested against
            ' cintFalse, so the working directory is set only when that result converts to True;
            ' otherwise whatever GetProccessStartInfo set is kept.
            If modString.Compare(strWorkingDirectory,
                                 gModStringConstants.cLitEmpty,
                                 modJNTypes.cintTrue) Then
                modCustomFunctionsMiscellaneous.SetProcessStartInfoWorkingDirectory _
                (nProcessStartInfo, strWorkingDirectory)
            End If

            'Use default USERNAME/PASSWORD/DOMAIN/WINDOWSTYLE Go With Whatever We Have
            '1. SET UP NONE HAVE BEEN SPECIFIED SO SET IT UP WITHOUT AND USER,PWRD DOMAIN JUST DEFAULTS
            '2. THEY HAVE BEEN USING SECURITY, BUT MAY HAVE A SPECIAL DOMAIN WE NEED
            If (modString.Compare(strUserName,
                                 gModStringConstants.cLitEmpty,
                                 modJNTypes.cintTrue) = modJNTypes.cintFalse And
                                 modString.Compare(strPassword,
                                 gModStringConstants.cLitEmpty,
                                 modJNTypes.cintTrue) = modJNTypes.cintFalse) Then
                ' When both user name and password are empty, no credentials are attached and
                ' shell execution is turned on.
                modCustomFunctionsMiscellaneous.SetProcessStartInfoUseShellExecute _
                    (nProcessStartInfo, modJNTypes.cintTrue)
            Else
                ' When either one is given, shell execution is turned off, because Process.Start
                ' accepts a UserName only with UseShellExecute False; the user name and the secure
                ' password are then attached.
                modCustomFunctionsMiscellaneous.SetProcessStartInfoUseShellExecute _
                    (nProcessStartInfo, modJNTypes.cintFalse)
                modCustomFunctionsMiscellaneous.SetProcessStartInfoUserName _
                    (nProcessStartInfo, strUserName)
                modCustomFunctionsMiscellaneous.SetProcessStartInfoPassword _
                    (nProcessStartInfo, nSecurePasswordSecureString)
            End If
            ' The domain is set on every path, including the one without credentials.
            modCustomFunctionsMiscellaneous.SetProcessStartInfoDomain _
               (nProcessStartInfo, strDomain)


            Dim strWindowStyleNormalMaximizedMinimizedOrHiddenWillMatch As String =
                modString.Compressed(strWindowStyleNormalMaximizedMinimizedOrHidden)
            ' Style text is tried in the order normal, maximized, minimized, hidden; text that
            ' matches none leaves the window style as GetProccessStartInfo created it.
            If (modString.Compare(strWindowStyleNormalMaximizedMinimizedOrHiddenWillMatch,
                                   modString.Compressed(gModStringConstants.c1Normal),
                                   modJNTypes.cintTrue)) = modJNTypes.cintFalse Then
                modCustomFunctionsMiscellaneous.SetProcessStartInfoWindowStyle _
                    (nProcessStartInfo, ProcessWindowStyle.Normal)
            ElseIf (modString.Compare(strWindowStyleNormalMaximizedMinimizedOrHiddenWillMatch,
                                       modString.Compressed(gModStringConstants.c2Maximized),
                                       modJNTypes.cintTrue)) = modJNTypes.cintFalse Then
                modCustomFunctionsMiscellaneous.SetProcessStartInfoWindowStyle _
                    (nProcessStartInfo, ProcessWindowStyle.Maximized)
            ElseIf (modString.Compare(strWindowStyleNormalMaximizedMinimizedOrHiddenWillMatch,
                                       modString.Compressed(gModStringConstants.c3Minimized),
                                       modJNTypes.cintTrue)) = modJNTypes.cintFalse Then
                modCustomFunctionsMiscellaneous.SetProcessStartInfoWindowStyle _
                    (nProcessStartInfo, ProcessWindowStyle.Minimized)
            ElseIf (modString.Compare(strWindowStyleNormalMaximizedMinimizedOrHiddenWillMatch,
                                    modString.Compressed(gModStringConstants.c4Hidden),
                                    modJNTypes.cintTrue)) = modJNTypes.cintFalse Then
                modCustomFunctionsMiscellaneous.SetProcessStartInfoWindowStyle _
                    (nProcessStartInfo, ProcessWindowStyle.Hidden)
            End If

            'start the process and wait for it to exit if we want
            Dim nProcess As Process = Nothing
            ' The returned Process is kept for the optional wait and for disposal below.
            nProcess = modCustomFunctionsMiscellaneous.Process_Start(nProcessStartInfo)

            If bWaitForItToExit Then
                ' Each pass waits up to one second and repeats until WaitForExit reports an exit,
                ' so there is no overall limit and the method blocks for as long as the launched
                ' program runs.
                Do
                    If Not nProcess.HasExited Then
                        nProcess.Refresh()
                    End If
                Loop Until nProcess.WaitForExit(1000)
                Me._LastReturnMessage = gModStringConstants.cLitSuccess
                ' The good/bad code is replaced by the program's exit code, so the caller sees
                ' whatever the program returned; the start and exit times come from modProcess
                ' helpers.
                Me._LastReturnCode = modProcess.GetExitCode(nProcess)
                Me._LastReturnValue =
                    String.Concat _
                    (modProcess.GetProcessStartTime(nProcess).ToString,
                    gModStringConstants.cLitSpaceDashSpace,
                    modProcess.GetProcessExitTime(nProcess).ToString)
            Else
                Me._LastReturnMessage = gModStringConstants.cLitSuccess
                Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueGood
                Me._LastReturnValue = gModStringConstants.cLitEmpty
            End If
            ' Releases the Process handle after its exit data has been read.
            If nProcess IsNot Nothing Then nProcess.Dispose()

        Catch ex As Exception
            ' Launch failures, such as a missing file or rejected credentials, arrive here. The
            ' message joins the executable name, cLitStartFailed and the exception text.
            DoProcessesBATAndCMDStartingTasks = modJNTypes.cintTrue
            Me._LastReturnValue = gModStringConstants.cLitEmpty
            Me._LastReturnCode = modGeneralDeclarations.cintReturnCodeValueBad
            Me._LastReturnMessage = _
                String.Concat _
                    (gModStringConstants.cLitExecutableProcessName,
                    strExecutableProcessName,
                    gModStringConstants.cLitStartFailed, ex.ToString)

            modErrorHandler.ErrorReporter()
        End Try

    End Function

End Class
