Imports System.IO
Imports System.Reflection

' Forms and serial ports are not shared between threads: one test at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers
    ''' <summary>
    ''' Raises an event through the control's own On... method, as a user's click does, so that the
    ''' form's Handles clauses run. The form is never shown: its Load reads the test host's command
    ''' line, which is longer than Comline takes.
    ''' </summary>
    Sub Raise(target As Control, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    Sub Click(button As Button)
        Raise(button, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Polls done every 100 ms until it holds or the seconds have passed.</summary>
    Sub WaitUntil(done As Func(Of Boolean), seconds As Integer)
        For i As Integer = 1 To seconds * 10
            If done() Then Exit Sub
            Threading.Thread.Sleep(100)
        Next
    End Sub

    ''' <summary>Runs action and closes the message box it shows; returns that box's text, or "".</summary>
    Function AnswerMessageBox(action As Action) As String
        Dim text As String = ""
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each open As Form In Application.OpenForms
                        If open.GetType().Name = "MessageBoxForm" Then
                            text = CStr(open.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(open))
                            open.Close()
                            Exit For
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return text
    End Function
End Module

''' <summary>
''' The stand-in controller (stubs/Controller) joined by socat to a pseudo-terminal linked at a
''' serial port name of its own; the test run preloads the modem-signal shim, so Mono opens it.
''' </summary>
Friend Class StandInController
    Implements IDisposable
    Private Shared _count As Integer
    Public ReadOnly Port As String
    Private ReadOnly _socat As Process

    Public Sub New()
        _count += 1
        Port = "/dev/ttyUSB8" & _count
        _socat = Process.Start("socat", "pty,raw,echo=0,link=" & Port & " EXEC:""mono " & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controller.exe") & """")
        WaitUntil(Function() File.Exists(Port), 5)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _socat.Kill()
        _socat.WaitForExit()
        File.Delete(Port)
    End Sub
End Class
