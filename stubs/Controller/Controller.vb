' Stand-in for the Arduino telescope mount controller that ArduinoSetup sets up (a device, not
' rebuilt here). It speaks the program's serial protocol on standard input and output, which socat
' joins to a pseudo-terminal: it holds the firmware text and the 29 setup and register values,
' answers each read (:GV#, :?S<k>#, :?R<k>#, :?D<k>#) from them and applies each write
' (:?s<k><value>#, :?r<k><value>#, :?d<k><value>#).
Imports System.Collections.Generic
Imports System.Globalization

Module Controller
    Const Firmware As String = "Stand-in controller 1.0"
    ' Setup values under "S" and their keys: Fmax Goto, R.A./DEC steps, R.A./DEC reduction, Guide,
    ' Nunchuck, R.A./DEC acceleration and braking, Tics (ten thousand times the shown value), Manuel.
    ' Registers under "R" (R.A.) and "D" (DEC) 1 to 8: KVAL_HOLD, RUN, ACC, DEC, INT_SPD, ST_SLP,
    ' FN_SLP_ACC, FN_SLP_DEC.
    Private ReadOnly Values As New Dictionary(Of String, Double)

    Sub Main()
        Dim setupKeys As String = "1234567abcdef"
        Dim setup() As Double = {500, 200, 200, 432, 432, 0.5, 1, 100, 100, 100, 100, 654950, 300}
        Dim registers() As Double = {&H29, &H29, &H29, &H29, &H408, &H19, &H29, &H29}
        For i As Integer = 0 To setup.Length - 1
            Values("S" & setupKeys(i)) = setup(i)
        Next
        For i As Integer = 0 To registers.Length - 1
            Values("R" & (i + 1)) = registers(i)
            Values("D" & (i + 1)) = registers(i)
        Next

        Dim input As IO.Stream = Console.OpenStandardInput()
        Dim output As IO.Stream = Console.OpenStandardOutput()
        Dim command As New Text.StringBuilder
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Exit Do ' the line was closed
            If b = AscW(":") Then
                command.Clear()
            ElseIf b = AscW("#") Then
                Dim reply As String = Answer(command.ToString())
                If reply IsNot Nothing Then
                    Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(reply & "#")
                    output.Write(bytes, 0, bytes.Length)
                    output.Flush()
                End If
                command.Clear()
            Else
                command.Append(ChrW(b))
            End If
        Loop
    End Sub

    ''' <summary>Returns the reply to a read, or Nothing after a write or an unknown command.</summary>
    Function Answer(command As String) As String
        If command = "GV" Then Return Firmware
        If command.Length < 3 OrElse command(0) <> "?"c Then Return Nothing
        Dim key As String = Char.ToUpper(command(1)) & command(2)
        If Not Values.ContainsKey(key) Then Return Nothing
        If Char.IsUpper(command(1)) Then Return Values(key).ToString(CultureInfo.InvariantCulture)
        Dim text As String = command.Substring(3)
        If key = "Se" Then
            Values(key) = Math.Round(Val(text) * 10000)
        ElseIf key(0) <> "S"c AndAlso text.StartsWith("0x") Then
            Values(key) = Val("&H" & text.Substring(2))
        Else
            Values(key) = Val(text)
        End If
        Return Nothing
    End Function
End Module
