Imports System.IO
Imports Xunit

Public Class FileTests
    <Fact>
    Public Sub Probe()
        Using f As New DialogArduino()
            Console.WriteLine("ARGS: " & String.Join(" | ", Environment.GetCommandLineArgs()))
            f.LoadDatei("/tmp/t.ardu")
            Console.WriteLine("TITLE: " & f.Text)
            Assert.Equal("200", f.TextBoxRASteps.Text)
        End Using
    End Sub
End Class
