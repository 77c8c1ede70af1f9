' Logs memory figures, forces garbage collection, and logs the figures again so a run's task list
' shows memory before and after. Shared flags control the work: gProductShortName "RRUN" turns off
' all the figure logging, gShowGCMaxGens adds the generation count, and gRunGCMemoryFC is passed
' to GC.GetTotalMemory. A second, heavier set of collections with large object heap compaction
' runs when gRunGCTwice, bIsAParameterBurst or more than 25 bursting group values call for it.
' Each stage has its own Try, so a failure is logged and later stages still run.
Option Compare Text

Imports System.Runtime

Partial Module ReportRunner

    ''' <summary>
    ''' The figure logging is skipped for product "RRUN", but the first collection runs for every
    ''' product.
    ''' </summary>
    Friend Sub RunGarbageCollection()

        Dim iGCMaxGen As Integer
        Dim dMB As Double

        Try
            If gProductShortName <> "RRUN" Then
                ' 1048576 is 1024 x 1024 bytes per MB, so 5,368,709,120 bytes is logged as 5120
                ' MB, rounded to a whole number.
                If CDec(My.Computer.Info.AvailablePhysicalMemory) / 1048576 >= 1 Then
                    dMB = Math.Round(My.Computer.Info.AvailablePhysicalMemory / 1048576.0)
                    jnHouseKeeping.jnDumpToTaskList("Available physical memory: " & dMB & " MB")
                Else
                    ' Below 1 MB the raw byte count is logged, with no decimals, a leading zero,
                    ' no parentheses for negatives, and digit grouping, such as "524,288".
                    jnHouseKeeping.jnDumpToTaskList("Available physical memory: " & _
                                                    FormatNumber(My.Computer.Info.AvailablePhysicalMemory, 0, TriState.True, TriState.False, TriState.True))
                End If

                If CDec(My.Computer.Info.AvailableVirtualMemory) / 1048576 >= 1 Then
                    dMB = Math.Round(My.Computer.Info.AvailableVirtualMemory / 1048576.0)
                    jnHouseKeeping.jnDumpToTaskList("Available virtual memory: " & dMB & " MB")
                Else
                    jnHouseKeeping.jnDumpToTaskList("Available virtual memory (bytes): " & _
                                                    FormatNumber(My.Computer.Info.AvailableVirtualMemory, 0, TriState.True, TriState.False, TriState.True))
                End If

                ' The check reads memory without collecting. If gRunGCMemoryFC is True, the logged
                ' call first waits for a collection, so the logged figure can be below the one
                ' that picked the MB branch.
                If GC.GetTotalMemory(False) >= 1048576 Then
                    dMB = Math.Round(GC.GetTotalMemory(gRunGCMemoryFC) / 1048576.0, 2)
                    jnHouseKeeping.jnDumpToTaskList("GC total memory: " & dMB & " MB")
                Else
                    jnHouseKeeping.jnDumpToTaskList("GC total memory: " & _
                                                    FormatNumber(GC.GetTotalMemory(gRunGCMemoryFC), 0, TriState.True, TriState.False, TriState.True))
                End If

                If gShowGCMaxGens Then
                    ' The highest generation number the runtime supports, usually 2.
                    iGCMaxGen = GC.MaxGeneration
                    jnHouseKeeping.jnDumpToTaskList("iGCMaxGen: " & iGCMaxGen)
                End If

                jnHouseKeeping.jnDumpToTaskList("Performing GC notify - NOT COMPLETE")
            End If
        Catch ex As Exception
            jnHouseKeeping.jnDumpToTaskList("Error trying to execute GC - NOT COMPLETE - " & ex.Message)
        End Try

        '   Test the GC
        Try
            ' WaitForPendingFinalizers lets finalizers run, so objects freed by them can be
            ' reclaimed in a later collection.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            If gProductShortName <> "RRUN" Then
                jnHouseKeeping.jnDumpToTaskList("Starting test GC")
            End If

        Catch ex As Exception
            jnHouseKeeping.jnDumpToTaskList("Error trying to DUMP Event Bursting CycleProcess TO FILE " & ex.Message)
        End Try

        '   Collect garbage again if RunGCTwice is set,
        '   Or ---- If the batch reqts are huge;
        '   Or ---- This is a parameter burst
        '-----------------------------------------------------------------------------------
        If gRunGCTwice Or jnRRBatchBurstingGroupValuesArrayList.Count > 25 Or bIsAParameterBurst Then
            ' The condition uses Or rather than OrElse, so all three operands are evaluated before
            ' this block is chosen.
            Try
                jnHouseKeeping.jnDumpToTaskList("About to DO GC.Collect")
                ' Pauses one second before the heavy collections start.
                System.Threading.Thread.Sleep(1000)
                jnHouseKeeping.jnDumpToTaskList("About to DO GC.Collect A")
                ' CompactOnce tells the next blocking full collection to compact the large object
                ' heap. The runtime then sets the mode back to Default.
                GCSettings.LargeObjectHeapCompactionMode = GCLargeObjectHeapCompactionMode.CompactOnce
                GC.Collect()
                GC.WaitForPendingFinalizers()
                jnHouseKeeping.jnDumpToTaskList("About to DO GC.Collect ""A1""")
                ' Forces a blocking collection of every generation, up to generation 2.
                GC.Collect(2, GCCollectionMode.Forced)
                GC.WaitForPendingFinalizers()
                jnHouseKeeping.jnDumpToTaskList("About to DO GC.Collect A2")
                ' Set again because the earlier collection used up the first CompactOnce, so the
                ' final collection compacts the large object heap once more.
                GCSettings.LargeObjectHeapCompactionMode = GCLargeObjectHeapCompactionMode.CompactOnce
                GC.Collect()
                GC.WaitForPendingFinalizers()
                jnHouseKeeping.jnDumpToTaskList("About to DO GC.Collect B")
            Catch ex As Exception
                jnHouseKeeping.jnDumpToTaskList("Error trying to DUMP Event Bursting CycleProcess TO FILE " & ex.Message)
            End Try

        End If

        ' The after-collection figures follow the same MB-or-bytes rule as the ones logged before.
        Try
            If gProductShortName <> "RRUN" Then
                If GC.GetTotalMemory(False) >= 1048576 Then
                    dMB = Math.Round(GC.GetTotalMemory(gRunGCMemoryFC) / 1048576.0, 2)
                    jnHouseKeeping.jnDumpToTaskList("GC total memory after collect: " & dMB & " MB")
                Else
                    jnHouseKeeping.jnDumpToTaskList("GC total memory after collect: " & _
                                                    FormatNumber(GC.GetTotalMemory(gRunGCMemoryFC), 0, TriState.True, TriState.False, TriState.True))
                End If

                If gShowGCMaxGens Then
                    iGCMaxGen = GC.MaxGeneration
                    jnHouseKeeping.jnDumpToTaskList("iGCMaxGen: " & iGCMaxGen)
                End If

                If CDec(My.Computer.Info.AvailablePhysicalMemory) / 1048576 >= 1 Then
                    ' Unlike the figures logged before collection, these are rounded to two
                    ' decimals, such as 5120.37 MB.
                    dMB = Math.Round(My.Computer.Info.AvailablePhysicalMemory / 1048576.0, 2)
                    jnHouseKeeping.jnDumpToTaskList("Available physical memory after GC: " & dMB & " MB")
                Else
                    jnHouseKeeping.jnDumpToTaskList("Available physical memory after GC: " & _
                                                    FormatNumber(My.Computer.Info.AvailablePhysicalMemory, 0, TriState.True, TriState.False, TriState.True))
                End If

                If CDec(My.Computer.Info.AvailableVirtualMemory) / 1048576 >= 1 Then
                    dMB = Math.Round(My.Computer.Info.AvailableVirtualMemory / 1048576.0, 2)
                    jnHouseKeeping.jnDumpToTaskList("Available virtual memory after GC: " & dMB & " MB")
                Else
                    jnHouseKeeping.jnDumpToTaskList("Available virtual memory after GC (bytes): " & _
                                                    FormatNumber(My.Computer.Info.AvailableVirtualMemory, 0, TriState.True, TriState.False, TriState.True))
                End If
            End If
        Catch ex As Exception
            jnHouseKeeping.jnDumpToTaskList("Error trying to execute GC - NOT COMPLETE - " & ex.Message)
        End Try

    End Sub

End Module
