' The project's wait and window helpers.
Partial Module jnFunctions

    ''' <summary>Waits the given number of seconds, letting window messages run.</summary>
    Friend Sub jnWait(seconds As Double)
        Dim endTime As Date = DateTime.Now.AddSeconds(seconds)
        Do While DateTime.Now < endTime
            Application.DoEvents()
            System.Threading.Thread.Sleep(50)
        Loop
    End Sub

    Friend Sub jnSleep(seconds As Double)
        System.Threading.Thread.Sleep(CInt(seconds * 1000))
    End Sub

    Friend Sub jnDelay(seconds As Double)
        jnWait(seconds)
    End Sub

    ''' <summary>Sets a window's opacity from a percentage (100 = opaque).</summary>
    Friend Sub SetOpacity(form As Form, percent As Double)
        form.Opacity = percent / 100
    End Sub

    Friend Sub SetFormOpacity(form As Form, percent As Double)
        SetOpacity(form, percent)
    End Sub

End Module
