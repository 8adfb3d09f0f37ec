Imports System.IO.Ports
Imports Xunit

''' <summary>
''' Each test starts its own StandInController on a new port name, then connects to it through the
''' port box and the Connect button, as a user would.
''' </summary>
Public Class SerialTests
    ' The stand-in controller's values when it starts, by box.
    Private Shared ReadOnly StartValues As New Dictionary(Of String, String) From {
        {"MaxGoto", "500"}, {"RASteps", "200"}, {"DESteps", "200"}, {"RAGearReduction", "432"}, {"DEGearReduction", "432"},
        {"Guide", "0.5"}, {"Nunchuck", "1"}, {"RAAcc", "100"}, {"RADec", "100"}, {"DEAcc", "100"}, {"DEDec", "100"},
        {"Tics", "65.495"}, {"MaxManuel", "300"},
        {"RAKVAL_HOLD", "0x29"}, {"RAKVAL_RUN", "0x29"}, {"RAKVAL_ACC", "0x29"}, {"RAKVAL_DEC", "0x29"},
        {"RAINT_SPD", "0x0408"}, {"RAST_SLP", "0x19"}, {"RAFN_SLP_ACC", "0x29"}, {"RAFN_SLP_DEC", "0x29"},
        {"DEKVAL_HOLD", "0x29"}, {"DEKVAL_RUN", "0x29"}, {"DEKVAL_ACC", "0x29"}, {"DEKVAL_DEC", "0x29"},
        {"DEINT_SPD", "0x0408"}, {"DEST_SLP", "0x19"}, {"DEFN_SLP_ACC", "0x29"}, {"DEFN_SLP_DEC", "0x29"}}

    ''' <summary>
    ''' A key with no matching box yields Nothing, and the caller's .Text access then throws.
    ''' </summary>
    Private Shared Function Box(form As DialogArduino, key As String) As TextBox
        Return CType(form.Controls("TextBox" & key), TextBox)
    End Function

    ''' <summary>
    ''' Only the 29 StartValues keys are read, so comparisons cover exactly those boxes.
    ''' </summary>
    Private Shared Function BoxTexts(form As DialogArduino) As Dictionary(Of String, String)
        Return StartValues.ToDictionary(Function(value) value.Key, Function(value) Box(form, value.Key).Text)
    End Function

    ''' <summary>
    ''' AnswerMessageBox returns "" when no message box appears, so any error text from connecting
    ''' fails this assertion.
    ''' </summary>
    Private Shared Sub Connect(form As DialogArduino, controller As StandInController)
        form.ComboBoxPort.Text = controller.Port
        Assert.Equal("", AnswerMessageBox(Sub() Click(form.ButtonConnect)))
    End Sub

    <Fact>
    Public Sub PortRefreshListsTheStandInsPort()
        Using controller As New StandInController(), form As New DialogArduino()
            Click(form.ButtonCOMRefresh)
            Assert.Contains(controller.Port, form.ComboBoxPort.Items.Cast(Of String)())
            ' Refreshing the list must not open the port.
            Assert.False(form.MSComm.IsOpen)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectOpensThePortAndShowsTheFirmware()
        Using controller As New StandInController(), form As New DialogArduino()
            Connect(form, controller)
            Assert.True(form.MSComm.IsOpen)
            Assert.Equal(controller.Port, form.MSComm.PortName)
            ' The connection is 9600 baud, 8 data bits, no parity and one stop bit.
            Assert.Equal(9600, form.MSComm.BaudRate)
            Assert.Equal(8, form.MSComm.DataBits)
            Assert.Equal(Parity.None, form.MSComm.Parity)
            Assert.Equal(StopBits.One, form.MSComm.StopBits)
            Assert.Equal("Stand-in controller 1.0", form.LabelFirmware.Text)
            Assert.True(form.ButtonClose.Enabled And form.ButtonGetData.Enabled And form.ButtonWrite.Enabled)
            Assert.False(form.ButtonConnect.Enabled Or form.ButtonCOMRefresh.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub GetDataFillsEveryBoxFromTheController()
        Using controller As New StandInController(), form As New DialogArduino()
            Connect(form, controller)
            Click(form.ButtonGetData)
            ' The controller holds Tics as 654950, ten thousand times the box value, so the box
            ' shows 65.495. Registers come back as hex with 0x, and INT_SPD is padded to four
            ' digits (0x0408).
            Assert.Equal(StartValues, BoxTexts(form))
            Assert.Equal("Stand-in controller 1.0", form.LabelFirmware.Text)
            Assert.Equal("F0= 1.000 Hz", form.LabelF0.Text)
        End Using
    End Sub

    <Fact>
    Public Sub WriteDataLeavesTheBoxesInTheController()
        Using controller As New StandInController(), form As New DialogArduino()
            Connect(form, controller)
            Click(form.ButtonGetData)
            ' Some values use comma decimals. After writing, the expected texts swap the comma for
            ' a dot, so 0,25 becomes 0.25 and 66,5 becomes 66.5.
            Dim written As New Dictionary(Of String, String) From {
                {"RASteps", "400"}, {"Guide", "0,25"}, {"Tics", "66,5"}, {"RAKVAL_HOLD", "0x30"}, {"DEINT_SPD", "0x0501"}}
            For Each value In written
                Box(form, value.Key).Text = value.Value
            Next
            Click(form.ButtonWrite)

            Dim expected As New Dictionary(Of String, String)(StartValues)
            For Each value In written
                expected(value.Key) = value.Value.Replace(",", ".")
            Next
            Assert.Equal(expected, BoxTexts(form))
            ' Write stays enabled after a write, so it can be repeated.
            Assert.True(form.ButtonWrite.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub CloseAndClosingTheWindowClosePort()
        Using controller As New StandInController(), form As New DialogArduino()
            Connect(form, controller)
            ' Close must close the port, clear the firmware label and restore the button states
            ' from before connecting.
            Click(form.ButtonClose)
            Assert.False(form.MSComm.IsOpen)
            Assert.Equal("", form.LabelFirmware.Text)
            Assert.True(form.ButtonConnect.Enabled And form.ButtonCOMRefresh.Enabled)
            Assert.False(form.ButtonClose.Enabled Or form.ButtonGetData.Enabled Or form.ButtonWrite.Enabled)

            ' The same port must open again after Close, and closing the window must then close it
            ' too.
            Connect(form, controller)
            Assert.True(form.MSComm.IsOpen)
            Raise(form, "OnFormClosed", New FormClosedEventArgs(CloseReason.UserClosing))
            Assert.False(form.MSComm.IsOpen)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectToABusyOrMissingPortSaysSoAndStaysClosed()
        Using form As New DialogArduino()
            ' A name starting with "(x) " must get the busy message and leave the port closed.
            form.ComboBoxPort.Text = "(x) /dev/ttyS0"
            Assert.Equal("COM-Port ist besetzt, bitte anderen wählen!", AnswerMessageBox(Sub() Click(form.ButtonConnect)))
            Assert.False(form.MSComm.IsOpen)
            Assert.True(form.ButtonConnect.Enabled)

            ' An empty port name gets the "no port" message instead.
            form.ComboBoxPort.Text = ""
            Assert.Equal("Kein COM-Port vorhanden.", AnswerMessageBox(Sub() Click(form.ButtonConnect)))
            Assert.False(form.MSComm.IsOpen)
            Assert.True(form.ButtonConnect.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Byte2StringTakesTheWholeArrayOrTheLengthAsked()
        ' The bytes are ASCII A, B and C. With no length the whole array is converted; with a
        ' length, only that many leading bytes are.
        Dim bytes() As Byte = {65, 66, 67}
        Assert.Equal("ABC", Byte2String(bytes))
        Assert.Equal("ABC", Byte2String(bytes, 3))
        Assert.Equal("AB", Byte2String(bytes, 2))
    End Sub
End Class
