' Stand-in for the Windows multimedia timer (Multimedia.Timer, winmm.dll): Tick every Period ms on a
' background thread, paced by a Stopwatch, firing every tick that is due.
Imports System.Threading

Namespace Global.Multimedia

    Public Enum TimerMode
        Periodic
    End Enum

    Public Class Timer
        Public Property Period As Integer = 1
        Public Property Resolution As Integer = 1
        Public Property Mode As TimerMode = TimerMode.Periodic
        Public Event Tick As EventHandler

        Public Sub Start()
            Dim worker As New Thread(AddressOf Run) With {.IsBackground = True, .Priority = ThreadPriority.Highest}
            worker.Start()
        End Sub

        Private Sub Run()
            Dim clock = Stopwatch.StartNew
            Dim fired As Long = 0
            Do
                Do While fired < clock.ElapsedMilliseconds \ Period
                    fired += 1
                    RaiseEvent Tick(Me, EventArgs.Empty)
                Loop
                Thread.Sleep(1)
            Loop
        End Sub
    End Class

End Namespace
