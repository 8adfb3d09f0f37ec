Imports System.IO
Imports Xunit

''' <summary>
''' Each test builds DialogArduino in-process and never shows it, so it drives LoadDatei, SaveDatei
''' and UpdateF0 directly and fires control events through the Helpers module's Raise and Click.
''' </summary>
Public Class FormTests
    ''' <summary>
    ''' The file always gets the same name in the temp folder, so each run overwrites the previous
    ''' run's copy; the full path is returned for the form to load.
    ''' </summary>
    Private Shared Function TempFile(name As String, ParamArray lines() As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), name)
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ''' <summary>
    ''' Only controls placed directly on the form are returned, since Controls holds just the form's
    ''' own children.
    ''' </summary>
    Private Shared Function TextBoxes(form As DialogArduino) As IEnumerable(Of TextBox)
        Return form.Controls.OfType(Of TextBox)()
    End Function

    <Fact>
    Public Sub StartWithAFileOpensAWindowTitledWithIt()
        Dim file As String = TempFile("start.ardu", "RASteps=200")
        ' Unlike the other tests, this one starts the built program in its own mono process with
        ' the file as its argument, so the program itself turns the argument into the title. Both
        ' paths are quoted so spaces in them survive.
        Dim program As Process = Process.Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ArduinoSetup.exe") & """ """ & file & """")
        Try
            Dim title As String = ""
            WaitUntil(Function()
                          ' The window name is matched against a regular expression, with the dot
                          ' escaped. Empty output means no window has that name yet, so the search
                          ' is repeated for up to 30 s. If no window ever matches, title stays
                          ' empty and the assertion below fails.
                          Dim xdotool As Process = Process.Start(New ProcessStartInfo("xdotool", "search --name ""^ArduinoSetup 1\.0 <"" getwindowname %@") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                          title = xdotool.StandardOutput.ReadToEnd().Trim()
                          xdotool.WaitForExit()
                          Return title <> ""
                      End Function, 30)
            Assert.StartsWith("ArduinoSetup 1.0 <", title)
            Assert.EndsWith("start.ardu>", title)
        Finally
            ' The program is killed whether the assertions pass or fail, so no window is left
            ' behind.
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub LoadFillsTheBoxesAndAMissingFileChangesNothing()
        ' The file mixes comma decimals, a blank line, hex registers, and a comment with %% in it.
        ' The assertions show that commas become dots (144,5 reads back as 144.5), that hex keeps
        ' the digits as written (0x0408), and that %% becomes a line break.
        Dim file As String = TempFile("load.ardu", "[SystemSetup]", "RASteps=200", "RAGearReduction=432", "DEGearReduction=144,5",
                                      "MaxGoto=500", "Tics=65,495", "", "[RA]", "RAKVAL_HOLD=0x29", "[DE]", "DEINT_SPD=0x0408",
                                      "[Allgemein]", "Kommentar=first%%second")
        Using form As New DialogArduino()
            form.LoadDatei(file)
            Assert.Equal("200", form.TextBoxRASteps.Text)
            Assert.Equal("432", form.TextBoxRAGearReduction.Text)
            Assert.Equal("144.5", form.TextBoxDEGearReduction.Text)
            Assert.Equal("500", form.TextBoxMaxGoto.Text)
            Assert.Equal("65.495", form.TextBoxTics.Text)
            Assert.Equal("0x29", form.TextBoxRAKVAL_HOLD.Text)
            Assert.Equal("0x0408", form.TextBoxDEINT_SPD.Text)
            Assert.Equal("first" & vbCrLf & "second", form.TextBoxKommentar.Text)
            Assert.EndsWith("load.ardu>", form.Text)
            ' LoadDatei also refreshes both labels from the loaded steps, reduction and MaxGoto,
            ' with no separate UpdateF0 call.
            Assert.Equal("F0= 1.000 Hz", form.LabelF0.Text)
            Assert.Equal("500.0 x", form.LabelMaxGoto.Text)

            Dim title As String = form.Text
            ' A missing file must leave the title and every box exactly as the last load set them.
            form.LoadDatei(Path.Combine(Path.GetTempPath(), "missing.ardu"))
            Assert.Equal(title, form.Text)
            Assert.Equal("200", form.TextBoxRASteps.Text)
            Assert.Equal("first" & vbCrLf & "second", form.TextBoxKommentar.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesEveryKeyAndLoadGivesTheBoxesBack()
        Dim file As String = Path.Combine(Path.GetTempPath(), "save.ardu")
        Using form As New DialogArduino()
            For Each box As TextBox In TextBoxes(form)
                ' The texts come from TabIndex, so boxes with different tab indexes get different
                ' texts, and a value saved under another box's key would not match.
                box.Text = "v" & box.TabIndex
            Next
            form.TextBoxKommentar.Text = "first" & vbCrLf & "second"
            form.SaveDatei(file)
            Dim lines() As String = IO.File.ReadAllLines(file)
            For Each box As TextBox In TextBoxes(form)
                ' Each key is the box name without its "TextBox" prefix, and line breaks are
                ' stored as %%, the reverse of what LoadDatei does.
                Assert.Contains(box.Name.Substring("TextBox".Length) & "=" & box.Text.Replace(vbCrLf, "%%"), lines)
            Next
            Assert.EndsWith("save.ardu>", form.Text)

            Using loaded As New DialogArduino()
                loaded.LoadDatei(file)
                ' This is a round trip: a fresh form loading the saved file must show the same
                ' texts, in the same control order.
                Assert.Equal(TextBoxes(form).Select(Function(box) box.Text), TextBoxes(loaded).Select(Function(box) box.Text))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub UpdateF0ShowsStepRateAndGotoFactorOrBlanks()
        Using form As New DialogArduino()
            ' The helper sets steps and MaxGoto, recalculates, then checks both labels.
            Dim shows As Action(Of String, String, String, String) =
                Sub(steps, maxGoto, f0, factor)
                    form.TextBoxRASteps.Text = steps
                    form.TextBoxMaxGoto.Text = maxGoto
                    form.UpdateF0()
                    Assert.Equal(f0, form.LabelF0.Text)
                    Assert.Equal(factor, form.LabelMaxGoto.Text)
                End Sub
            form.TextBoxRAGearReduction.Text = "432"
            ' The reduction stays 432 throughout. An empty MaxGoto blanks only the factor, empty
            ' steps blank both labels, and zero steps still give a frequency, 0.000 Hz, but no
            ' factor.
            shows("200", "500", "F0= 1.000 Hz", "500.0 x")
            shows("200", "", "F0= 1.000 Hz", "")
            shows("", "500", "", "")
            shows("0", "500", "F0= 0.000 Hz", "")
        End Using
    End Sub

    <Fact>
    Public Sub CopyButtonsMoveOnlyTheRegisters()
        Using form As New DialogArduino()
            Dim ra() As TextBox = {form.TextBoxRAKVAL_HOLD, form.TextBoxRAKVAL_RUN, form.TextBoxRAKVAL_ACC, form.TextBoxRAKVAL_DEC,
                                   form.TextBoxRAINT_SPD, form.TextBoxRAST_SLP, form.TextBoxRAFN_SLP_ACC, form.TextBoxRAFN_SLP_DEC}
            Dim dec() As TextBox = {form.TextBoxDEKVAL_HOLD, form.TextBoxDEKVAL_RUN, form.TextBoxDEKVAL_ACC, form.TextBoxDEKVAL_DEC,
                                    form.TextBoxDEINT_SPD, form.TextBoxDEST_SLP, form.TextBoxDEFN_SLP_ACC, form.TextBoxDEFN_SLP_DEC}
            For i As Integer = 0 To 7
                ' Each slot gets its own hex value (0x10 to 0x17 for R.A., 0x20 to 0x27 for DEC),
                ' so a copy shifted by one slot would be caught.
                ra(i).Text = "0x1" & i
                dec(i).Text = "0x2" & i
            Next
            ' The step boxes get different values so the tests can show that the copy buttons
            ' leave non-register boxes alone.
            form.TextBoxRASteps.Text = "400"
            form.TextBoxDESteps.Text = "200"

            Click(form.ButtonRA2DEC)
            Assert.Equal(ra.Select(Function(box) box.Text), dec.Select(Function(box) box.Text))
            Assert.Equal("0x17", form.TextBoxDEFN_SLP_DEC.Text)
            Assert.Equal("200", form.TextBoxDESteps.Text)

            For i As Integer = 0 To 7
                dec(i).Text = "0x3" & i
            Next
            Click(form.ButtonCopyDec2RA)
            Assert.Equal(dec.Select(Function(box) box.Text), ra.Select(Function(box) box.Text))
            Assert.Equal("0x30", form.TextBoxRAKVAL_HOLD.Text)
            Assert.Equal("400", form.TextBoxRASteps.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheLinkHandsItsAddressOnAndTheFormStaysOpen()
        Dim record As String = Path.Combine(Path.GetTempPath(), "link.txt")
        IO.File.Delete(record)
        ' The script writes to a .new file and then renames it, so the record appears complete and
        ' WaitUntil never reads it half-written.
        Dim browser As String = TempFile("browser.sh", "echo ""$1"" > """ & record & ".new"" && mv """ & record & ".new"" """ & record & """")
        ' BROWSER is set for the test process, and the child processes it starts inherit it.
        Environment.SetEnvironmentVariable("BROWSER", "sh " & browser)
        Using form As New DialogArduino()
            Raise(form.LinkLabel1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(form.LinkLabel1.Links(0)))
            WaitUntil(Function() IO.File.Exists(record), 10)
            ' Trim drops the newline that echo adds.
            Assert.Equal(form.LinkLabel1.Text, IO.File.ReadAllText(record).Trim())
            ' The link click must not close or dispose the form.
            Assert.False(form.IsDisposed)
        End Using
    End Sub
End Class
