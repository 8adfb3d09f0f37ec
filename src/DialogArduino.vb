' Windows Forms dialog that reads, edits, stores and writes back a set of parameters held by a
' device on a serial port. All handlers share one SerialPort, MSComm. Search_COMPorts probes the
' ports. ButtonConnect opens the chosen port at 9600 8N1 and asks for the firmware string with
' ":GV#". UpdateButtons enables reading and writing only while the port is open. GetAllData sends
' one ":?" query per parameter and fills the text boxes; ButtonWrite sends every box back with
' lowercase ids and then reads everything again. LoadDatei and SaveDatei keep the same values in a
' sectioned key=value text file, and UpdateF0 derives a frequency and a ratio from three of the
' fields after every load, read and relevant edit.
Imports System.IO
Imports System.IO.Ports

Public Class DialogArduino
    '****************************************************************************
    '*                                                                          *
    '* Anzahl der maximal abzufragenden Ports                                   *
    '*                                                                          *
    '****************************************************************************
    Dim MAX_COM_PORTS As Short = 20
    '****************************************************************************
    '*                                                                          *
    '* Gespeicherte Arduino-Datei inkl. Pfad                                    *
    '*                                                                          *
    '****************************************************************************
    Dim _sFileName As String = ""
    '****************************************************************************
    '*                                                                          *
    '* F0 des Teleskops für Maximaldauer Goto                                   *
    '*                                                                          *
    '****************************************************************************
    Dim _dF0 As Double = 0

    ''' <summary>
    ''' The port list is built before UpdateButtons, so the combo box already has a selection. The
    ''' fields are then emptied, and _sFileName starts as the current directory so the first file
    ''' dialog opens there. A file named on the command line replaces that path and is loaded.
    ''' UpdateF0 runs last so the F0 and ratio labels match whatever the fields now hold.
    ''' </summary>
    Private Sub DialogArduino_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '-----------------------------------------------------------------
        '--- COM-Port suchen
        '-----------------------------------------------------------------
        Search_COMPorts()
        '-----------------------------------------------------------------
        '--- Buttons aktualisieren
        '-----------------------------------------------------------------
        UpdateButtons()
        '-----------------------------------------------------------------
        '--- Pfad wechseln und INI-Datei lesen
        '-----------------------------------------------------------------
        _sFileName = My.Computer.FileSystem.CurrentDirectory
        ' ClearAllData runs before any file is read, so a missing command-line file still leaves
        ' every field blank and _dF0 at 0.
        ClearAllData()
        '-----------------------------------------------------------------
        '--- Titel setzen
        '-----------------------------------------------------------------
        Dim nAnzahl As Int16
        ' sCommand has upper bound 4, so it has five slots, 0 to 4, matching the limit 4 passed to
        ' Comline.
        Dim sCommand(4) As String
        Me.Text = My.Application.Info.AssemblyName & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
        ' Comline fills nAnzahl and sCommand; only sCommand(1) is used, and only when nAnzahl is
        ' at least 1.
        Call Comline(nAnzahl, sCommand, 4)
        ' The comment box is emptied here because ClearAllData does not touch it.
        TextBoxKommentar.Text = ""
        If nAnzahl >= 1 Then
            _sFileName = sCommand(1)
            ' LoadDatei returns without changes if the path does not exist, so a wrong argument
            ' leaves the blank form, while _sFileName still holds the argument and seeds the next
            ' file dialog.
            LoadDatei(_sFileName)
        End If
        '-----------------------------------------------------------------
        '--- Update F0
        '-----------------------------------------------------------------
        UpdateF0()
    End Sub

    ''' <summary>
    ''' Closing the port when the form closes releases it for other programs; the button update
    ''' afterwards only affects the closing form.
    ''' </summary>
    Private Sub DialogArduino_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        '-----------------------------------------------------------------
        '--- wenn Port noch geöffnet ist, dann schließen und weg
        '-----------------------------------------------------------------
        If (MSComm.IsOpen = True) Then
            '-----------------------------------------------------------------
            '--- COM-Port schließen und Button aktualisieren
            '-----------------------------------------------------------------
            MSComm.Close()
        End If
        '-----------------------------------------------------------------
        '--- Buttons aktualisieren
        '-----------------------------------------------------------------
        UpdateButtons()
    End Sub

    ''' <summary>
    ''' Lists every serial port name the system reports and probes each by opening and closing
    ''' MSComm. A port that opens is listed by its plain name; one that throws is listed as "(x) "
    ''' plus the name, e.g. "(x) COM3". Setting PortName is outside the Try, so this must run while
    ''' MSComm is closed; Load calls it before any connect, and UpdateButtons disables
    ''' ButtonCOMRefresh while the port is open.
    ''' </summary>
    Sub Search_COMPorts()
        ' iAktPort counts all probed ports, free and busy alike, so it only decides whether there
        ' is an entry to select.
        Dim iAktPort As Short = 0
        '-----------------------------------------------------------------
        '--- vorhandene COM-Ports löschen
        '-----------------------------------------------------------------
        ComboBoxPort.Items.Clear()
        '-----------------------------------------------------------------
        '--- Alle vorhandenen COM-Ports checken
        '-----------------------------------------------------------------
        For Each sComAkt As String In My.Computer.Ports.SerialPortNames
            MSComm.PortName = sComAkt
            Try
                ' Opening is the only test of whether a port is free: any exception from Open,
                ' whatever its cause, marks the port as busy.
                MSComm.Open()
                '-------------------------------------------------------------
                '--- bei Erfolg ist der Port frei und kann in die Tabelle
                '--- aufgenommen werden
                '-------------------------------------------------------------
                ComboBoxPort.Items.Add(sComAkt)
                ' Closing straight after the probe leaves MSComm closed for the next port and for
                ' ButtonConnect.
                MSComm.Close()
            Catch ex As Exception
                '-------------------------------------------------------------
                '--- bei Misserfolg ist der Port belegt und wird in die
                '--- Tabelle mit x aufgenommen
                '-------------------------------------------------------------
                ComboBoxPort.Items.Add("(x) " & sComAkt)
            End Try
            ' The count rises for both outcomes, after the Try block.
            iAktPort += 1
        Next
        '-----------------------------------------------------------------
        '--- Vorhandener COM-Port anklicken
        '-----------------------------------------------------------------
        If iAktPort > 0 Then
            ' The first entry is selected even if it is marked busy; with no ports the combo text
            ' stays empty, which ButtonConnect reports.
            ComboBoxPort.SelectedIndex = 0
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Process.Start hands the label's text to the shell, which opens it with the associated
        ' program.
        Process.Start(LinkLabel1.Text)
    End Sub

    ''' <summary>
    ''' Opens the selected port and reads the firmware string. Connect is greyed out first, so a
    ''' second click cannot start another attempt while this one waits. Every failure path calls
    ''' ButtonClose_Click as a reset: it closes the port if it is open, blanks LabelFirmware and
    ''' re-enables Connect through UpdateButtons.
    ''' </summary>
    Private Sub ButtonConnect_Click(sender As Object, e As EventArgs) Handles ButtonConnect.Click
        Dim strRead As String = ""
        '-----------------------------------------------------------------
        '--- wenn der Port bereits geöffnet ist, nichts tun, nur Buttons
        '--- aktualisieren
        '-----------------------------------------------------------------
        If MSComm.IsOpen = True Then
            ' Already open: there is nothing to connect, so the buttons are only brought in line
            ' with the open state.
            UpdateButtons()
            Exit Sub
        End If
        '-----------------------------------------------------------------
        '--- Connect-Button abschalten
        '-----------------------------------------------------------------
        ButtonConnect.Enabled = False
        ButtonConnect.BackColor = Color.Gainsboro
        '-----------------------------------------------------------------
        '--- wenn der eingestellte Port belegt ist, dann Fehlermeldung
        '-----------------------------------------------------------------
        If InStr(ComboBoxPort.Text, "x") > 0 Then
            ' This catches entries marked "(x) " by Search_COMPorts; the test looks for a
            ' lowercase "x" anywhere in the text.
            MsgBox("COM-Port ist besetzt, bitte anderen wählen!", MsgBoxStyle.Exclamation)
            ' ButtonClose_Click is called directly with ButtonConnect as sender; it uses neither
            ' sender nor e.
            ButtonClose_Click(ButtonConnect, New System.EventArgs)
            Exit Sub
        End If
        '-----------------------------------------------------------------
        '--- wenn kein Port vorhanden, dann Fehlermeldung
        '-----------------------------------------------------------------
        If (ComboBoxPort.Text = "") Then
            MsgBox("Kein COM-Port vorhanden.", MsgBoxStyle.Exclamation)
            ButtonClose_Click(ButtonConnect, New System.EventArgs)
            Exit Sub
        End If
        '-----------------------------------------------------------------
        '--- COM-Port-Einstellungen setzen
        '-----------------------------------------------------------------
        MSComm.PortName = ComboBoxPort.Text
        ' Framing is 9600 baud, 8 data bits, no parity, one stop bit and no handshake, with DTR
        ' and RTS raised; the device side must use the same settings.
        MSComm.BaudRate = 9600
        MSComm.Parity = IO.Ports.Parity.None
        MSComm.StopBits = IO.Ports.StopBits.One
        MSComm.DataBits = 8
        MSComm.Handshake = IO.Ports.Handshake.None
        MSComm.DtrEnable = True
        MSComm.RtsEnable = True
        MSComm.RtsEnable = True
        '-----------------------------------------------------------------
        '--- COM-Port öffnen
        '-----------------------------------------------------------------
        Try
            ' If Open throws, the same busy message as for an "(x)" entry is shown and the state
            ' is reset.
            MSComm.Open()
            '-----------------------------------------------------------------------
            '--- Readtimeout auf 500 ms setzen, weil sonst die die Reaktion auf
            '--- das Go-to und Akku-Low etwas träge ist.
            '-----------------------------------------------------------------------
            MSComm.ReadTimeout = 500
            MSComm.WriteTimeout = 500
        Catch ex As Exception
            MsgBox("COM-Port ist besetzt, bitte anderen wählen!", MsgBoxStyle.Exclamation)
            ButtonClose_Click(ButtonConnect, New System.EventArgs)
            Exit Sub
        End Try

        Dim i As Short
        If MSComm.IsOpen = True Then
            '-------------------------------------------------------------------
            '--- 500 ms warten, nach dem Öffnen des ComPorts wird sonst keine
            '--- Antwort empfangen
            '-------------------------------------------------------------------
            Wait(500, True)
            ' Up to five attempts: i starts at 0 and rises after each try, so the loop ends at i =
            ' 5 or at the first non-empty reply. Each attempt sends ":GV#", waits 500 ms and
            ' reads. With the initial wait, a silent device holds the dialog for roughly three
            ' seconds, and DoEvents keeps the form repainting meanwhile.
            Do
                Application.DoEvents()
                FuncWriteCOM(MSComm, ":GV#")
                Application.DoEvents()
                Wait(500, True)
                SubReadCOM(MSComm, strRead)
                If strRead <> "" Then
                    ' Every "#" is removed from the reply before display, e.g. "1.23#" becomes
                    ' "1.23".
                    LabelFirmware.Text = strRead.Replace("#", "")
                End If
                i += 1
            Loop Until (strRead <> "") Or (i > 4)
        End If
        '-----------------------------------------------------------------
        '--- Buttons aktualisieren
        '-----------------------------------------------------------------
        UpdateButtons()
    End Sub

    ''' <summary>
    ''' Also serves as the reset for ButtonConnect's error paths, where the port may not be open
    ''' yet; the IsOpen check makes it work in both cases.
    ''' </summary>
    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        '-----------------------------------------------------------------
        '--- COM-Port schließen und Button aktualisieren
        '-----------------------------------------------------------------
        If MSComm.IsOpen = True Then
            MSComm.Close()
        End If
        ' Blanking the firmware label shows that no device is connected; the parameter boxes keep
        ' their values, so they can still be saved.
        LabelFirmware.Text = ""
        '-----------------------------------------------------------------
        '--- Buttons aktualisieren
        '-----------------------------------------------------------------
        UpdateButtons()
    End Sub

    ''' <summary>
    ''' parsepath fills the shared parsed structure. Its FileNameExt is appended in angle brackets
    ''' to the same "name Major.Minor" title that Load builds.
    ''' </summary>
    Sub SetTitle(sFile As String)
        parsepath(sFile)
        Me.Text = My.Application.Info.AssemblyName & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " <" & parsed.FileNameExt & ">"
    End Sub

    ''' <summary>
    ''' Ties the button state to MSComm.IsOpen. When open, Close, GetData and Write are enabled, and
    ''' Connect and COMRefresh are disabled; when closed it is the reverse. Gainsboro marks a
    ''' disabled button and a colour marks an active one. It must be called after every open or
    ''' close.
    ''' </summary>
    Sub UpdateButtons()
        If MSComm.IsOpen = True Then
            ButtonCOMRefresh.Enabled = False
            ButtonConnect.Enabled = False
            ButtonConnect.BackColor = Color.Gainsboro
            ButtonClose.Enabled = True
            ButtonClose.BackColor = Color.Tomato
            ButtonGetData.Enabled = True
            ButtonGetData.BackColor = Color.Yellow
            ButtonWrite.Enabled = True
            ButtonWrite.BackColor = Color.Orange
        Else
            ButtonCOMRefresh.Enabled = True
            ButtonConnect.Enabled = True
            ButtonConnect.BackColor = Color.LawnGreen
            ButtonClose.Enabled = False
            ButtonClose.BackColor = Color.Gainsboro
            ButtonGetData.Enabled = False
            ButtonGetData.BackColor = Color.Gainsboro
            ButtonWrite.Enabled = False
            ButtonWrite.BackColor = Color.Gainsboro
        End If
    End Sub

    ''' <summary>
    ''' Reads every parameter from the device into the form, but only while the port is open. For
    ''' each value it sends ":?" plus an id, reads the reply, and fills the box only when the reply
    ''' is non-empty. Because ClearAllData emptied all boxes first, a parameter that gave no answer
    ''' stays blank. Unlike the firmware query, these reads follow their writes without a Wait, so
    ''' the reply timing rests on SubReadCOM and the 500 ms timeouts set on connect. The comma step,
    ''' UpdateF0 and Refresh at the end run even when the port is closed.
    ''' </summary>
    Sub GetAllData()
        Dim strRead As String = ""
        '-----------------------------------------------------------------
        '--- wenn der Port bereits geöffnet ist, nur Werte lesen
        '-----------------------------------------------------------------
        If MSComm.IsOpen = True Then
            '-----------------------------------------------------------------
            '--- ALle Boxen leer
            '-----------------------------------------------------------------
            ClearAllData()
            '-----------------------------------------------------------------
            '--- Versionsnummer auslesen
            '-----------------------------------------------------------------
            strRead = "" : SubReadCOM(MSComm, strRead)
            ' This read first discards any bytes still waiting, so the reply to :GV# is not
            ' mixed with earlier input.
            FuncWriteCOM(MSComm, ":GV#")
            '-------------------------------------------------------------------
            '--- 500 ms warten, nach dem Öffnen des ComPorts wird sonst keine
            '--- Antwort empfangen
            '-------------------------------------------------------------------
            Wait(500, True)
            ' This is the reply to ":GV#" after the wait; "#" is removed as in ButtonConnect.
            strRead = "" : SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                LabelFirmware.Text = strRead.Replace("#", "")
            End If
            '-----------------------------------------------------------------
            '--- Alle Variablen lesen
            '-----------------------------------------------------------------
            strRead = "" : SubReadCOM(MSComm, strRead)
            ' The read just before this query drains leftover input, so the reply to ":?S1#" is
            ' not mixed with earlier bytes.
            FuncWriteCOM(MSComm, ":?S1#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                ' Val reads the leading number and stops at the first character it cannot use,
                ' e.g. "12.5abc" gives 12.5. The box shows that number's ToString, not the raw
                ' reply.
                TextBoxMaxGoto.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?S2#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxRASteps.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?S3#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDESteps.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?S4#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxRAGearReduction.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?S5#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDEGearReduction.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?S6#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                ' ToString follows the current culture, so a fraction can appear with a comma
                ' here; the comma step at the end of this method turns it into a period.
                TextBoxGuide.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?S7#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxNunchuck.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?Sa#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxRAAcc.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?Sb#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxRADec.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?Sc#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDEAcc.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?Sd#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDEDec.Text = (Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?Se#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                ' The reply is scaled by 0.0001: 12345 shows as 1.2345, or 1,2345 under a
                ' comma-decimal culture until the comma step. ButtonWrite later sends this scaled
                ' text unchanged with ":?se".
                TextBoxTics.Text = (0.0001 * Val(strRead)).ToString
            End If
            FuncWriteCOM(MSComm, ":?Sf#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxMaxManuel.Text = (Val(strRead)).ToString
            End If

            FuncWriteCOM(MSComm, ":?R1#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                ' Register values are shown as "0x" plus Hex2 of the number. ButtonWrite sends
                ' this text untouched, prefix included, and ValHex reads the same form back, e.g.
                ' "0x1F" gives 31.
                TextBoxRAKVAL_HOLD.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?R2#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxRAKVAL_RUN.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?R3#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxRAKVAL_ACC.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?R4#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxRAKVAL_DEC.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?R5#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                ' INT_SPD uses Hex4, while the other register fields use Hex2.
                TextBoxRAINT_SPD.Text = "0x" & Hex4(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?R6#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxRAST_SLP.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?R7#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxRAFN_SLP_ACC.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?R8#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxRAFN_SLP_DEC.Text = "0x" & Hex2(Val(strRead))
            End If

            FuncWriteCOM(MSComm, ":?D1#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                ' The DE block repeats the R block with ":?D" ids and the same formatting.
                TextBoxDEKVAL_HOLD.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?D2#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDEKVAL_RUN.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?D3#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDEKVAL_ACC.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?D4#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDEKVAL_DEC.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?D5#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDEINT_SPD.Text = "0x" & Hex4(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?D6#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDEST_SLP.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?D7#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDEFN_SLP_ACC.Text = "0x" & Hex2(Val(strRead))
            End If
            FuncWriteCOM(MSComm, ":?D8#")
            SubReadCOM(MSComm, strRead)
            If strRead <> "" Then
                TextBoxDEFN_SLP_DEC.Text = "0x" & Hex2(Val(strRead))
            End If
        End If
        ' Val accepts only a period as the decimal separator, and ButtonWrite sends the text as it
        ' stands, so commas produced by a comma-decimal culture become periods here.
        TextBoxGuide.Text = TextBoxGuide.Text.Replace(",", ".")
        TextBoxTics.Text = TextBoxTics.Text.Replace(",", ".")
        '---------------------------------------------------
        '--- Update F0
        '---------------------------------------------------
        UpdateF0()
        ' Refresh repaints at once, because this also runs inside ButtonWrite_Click before control
        ' returns to the message loop.
        Me.Refresh()
    End Sub

    Private Sub ButtonGetData_Click(sender As Object, e As EventArgs) Handles ButtonGetData.Click
        GetAllData()
    End Sub

    ''' <summary>
    ''' Empties every parameter box, the firmware label and both derived labels, and resets _dF0 to
    ''' 0; the comment box is left alone. It runs before a device read, so unanswered parameters
    ''' show blank, and on form load.
    ''' </summary>
    Sub ClearAllData()
        LabelFirmware.Text = ""
        TextBoxRASteps.Text = ""
        TextBoxRAGearReduction.Text = ""
        TextBoxRAAcc.Text = ""
        TextBoxRADec.Text = ""
        TextBoxDESteps.Text = ""
        TextBoxDEGearReduction.Text = ""
        TextBoxDEAcc.Text = ""
        TextBoxDEDec.Text = ""
        TextBoxMaxGoto.Text = ""
        TextBoxMaxManuel.Text = ""
        TextBoxGuide.Text = ""
        TextBoxNunchuck.Text = ""
        TextBoxTics.Text = ""
        TextBoxRAKVAL_ACC.Text = ""
        TextBoxRAKVAL_DEC.Text = ""
        TextBoxRAKVAL_HOLD.Text = ""
        TextBoxRAKVAL_RUN.Text = ""
        TextBoxRAFN_SLP_ACC.Text = ""
        TextBoxRAFN_SLP_DEC.Text = ""
        TextBoxRAINT_SPD.Text = ""
        TextBoxRAST_SLP.Text = ""
        TextBoxDEKVAL_ACC.Text = ""
        TextBoxDEKVAL_DEC.Text = ""
        TextBoxDEKVAL_HOLD.Text = ""
        TextBoxDEKVAL_RUN.Text = ""
        TextBoxDEFN_SLP_ACC.Text = ""
        TextBoxDEFN_SLP_DEC.Text = ""
        TextBoxDEINT_SPD.Text = ""
        TextBoxDEST_SLP.Text = ""
        _dF0 = 0
        LabelF0.Text = ""
        LabelMaxGoto.Text = ""
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Opens the load dialog at the folder and file name that parsepath takes from _sFileName.
    ''' CheckFileExists is off, so a name that does not exist can be confirmed; _sFileName still
    ''' takes it, and LoadDatei then returns without changing the form.
    ''' </summary>
    Private Sub ButtonLoad_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click
        parsepath(_sFileName)
        '-----------------------------------------------------------------
        '--- Datei laden
        '-----------------------------------------------------------------
        With OpenFileDialog
            .Title = "Arduino-Datei auswählen"
            .DefaultExt = "ard"
            .InitialDirectory = parsed.FilePath
            .FileName = parsed.FileNameExt
            .Filter = "Arduino-Datei (*.ardu)|*.ardu|Alle Dateien (*.*)|*.*"
            .FilterIndex = 1
            ' This case sets the same index as the default, so the first filter is selected for
            ' every file type.
            Select Case LCase(parsed.FileType)
                Case ".ardu" : .FilterIndex = 1
            End Select
            .CheckPathExists = False
            .CheckFileExists = False
            If (.ShowDialog = Windows.Forms.DialogResult.OK) Then
                _sFileName = .FileName
                LoadDatei(_sFileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The dialog's own overwrite prompt is off and is replaced by a MessageBox after the dialog
    ''' closes. _sFileName takes the chosen name before that question, so after Cancel nothing is
    ''' written but later dialogs start from the new name.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        parsepath(_sFileName)
        '-----------------------------------------------------------------
        '--- Datei speichern
        '-----------------------------------------------------------------
        With SaveFileDialog
            .Title = "Arduino-Datei auswählen"
            .DefaultExt = "ard"
            .InitialDirectory = parsed.FilePath
            .FileName = parsed.FileNameExt
            .Filter = "Arduino-Datei (*.ardu)|*.ardu|Alle Dateien (*.*)|*.*"
            .FilterIndex = 1
            Select Case LCase(parsed.FileType)
                Case ".ardu" : .FilterIndex = 1
            End Select
            .CreatePrompt = False
            .CheckPathExists = False
            .CheckFileExists = False
            .OverwritePrompt = False
            If (.ShowDialog = Windows.Forms.DialogResult.OK) Then
                _sFileName = .FileName
                ' For an existing file, writing happens only after OK in the MessageBox.
                If System.IO.File.Exists(_sFileName) Then
                    If MessageBox.Show("Überschreiben der vorhandenen Datei?", "Datei existiert", MessageBoxButtons.OKCancel) = DialogResult.OK Then
                        SaveDatei(_sFileName)
                    End If
                Else
                    SaveDatei(_sFileName)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the fields as "Key=Value" lines under [SystemSetup], [RA], [DE] and [Allgemein]. Each
    ''' value is written exactly as shown, so register fields keep their "0x" prefix. The writer is
    ''' opened with append False, so an existing file is replaced. The title is set before writing.
    ''' </summary>
    Sub SaveDatei(FileName As String)
        '-----------------------------------------------------------------
        '--- Bahndaten schreiben
        '-----------------------------------------------------------------
        SetTitle(FileName)
        Dim _swFile As New System.IO.StreamWriter(FileName, False)
        _swFile.WriteLine("[SystemSetup]")
        _swFile.WriteLine("RASteps=" & TextBoxRASteps.Text)
        _swFile.WriteLine("RAGearReduction=" & TextBoxRAGearReduction.Text)
        _swFile.WriteLine("RAAcc=" & TextBoxRAAcc.Text)
        _swFile.WriteLine("RADec=" & TextBoxRADec.Text)
        _swFile.WriteLine("DESteps=" & TextBoxDESteps.Text)
        _swFile.WriteLine("DEGearReduction=" & TextBoxDEGearReduction.Text)
        _swFile.WriteLine("DEAcc=" & TextBoxDEAcc.Text)
        _swFile.WriteLine("DEDec=" & TextBoxDEDec.Text)
        _swFile.WriteLine("MaxGoto=" & TextBoxMaxGoto.Text)
        _swFile.WriteLine("MaxManuel=" & TextBoxMaxManuel.Text)
        _swFile.WriteLine("Guide=" & TextBoxGuide.Text)
        _swFile.WriteLine("Nunchuck=" & TextBoxNunchuck.Text)
        _swFile.WriteLine("Tics=" & TextBoxTics.Text)
        _swFile.WriteLine("")

        _swFile.WriteLine("[RA]")
        _swFile.WriteLine("RAKVAL_HOLD=" & TextBoxRAKVAL_HOLD.Text)
        _swFile.WriteLine("RAKVAL_RUN=" & TextBoxRAKVAL_RUN.Text)
        _swFile.WriteLine("RAKVAL_ACC=" & TextBoxRAKVAL_ACC.Text)
        _swFile.WriteLine("RAKVAL_DEC=" & TextBoxRAKVAL_DEC.Text)
        _swFile.WriteLine("RAINT_SPD=" & TextBoxRAINT_SPD.Text)
        _swFile.WriteLine("RAST_SLP=" & TextBoxRAST_SLP.Text)
        _swFile.WriteLine("RAFN_SLP_ACC=" & TextBoxRAFN_SLP_ACC.Text)
        _swFile.WriteLine("RAFN_SLP_DEC=" & TextBoxRAFN_SLP_DEC.Text)
        _swFile.WriteLine("")

        _swFile.WriteLine("[DE]")
        _swFile.WriteLine("DEKVAL_HOLD=" & TextBoxDEKVAL_HOLD.Text)
        _swFile.WriteLine("DEKVAL_RUN=" & TextBoxDEKVAL_RUN.Text)
        _swFile.WriteLine("DEKVAL_ACC=" & TextBoxDEKVAL_ACC.Text)
        _swFile.WriteLine("DEKVAL_DEC=" & TextBoxDEKVAL_DEC.Text)
        _swFile.WriteLine("DEINT_SPD=" & TextBoxDEINT_SPD.Text)
        _swFile.WriteLine("DEST_SLP=" & TextBoxDEST_SLP.Text)
        _swFile.WriteLine("DEFN_SLP_ACC=" & TextBoxDEFN_SLP_ACC.Text)
        _swFile.WriteLine("DEFN_SLP_DEC=" & TextBoxDEFN_SLP_DEC.Text)
        _swFile.WriteLine("")

        _swFile.WriteLine("[Allgemein]")
        Dim sKommentar As String = TextBoxKommentar.Text
        ' A line break would split the key=value line, so each CRLF becomes "%%": "a", CRLF, "b"
        ' is written as "Kommentar=a%%b". LoadDatei turns "%%" back into CRLF, so a typed "%%"
        ' also comes back as a line break.
        sKommentar = sKommentar.Replace(vbCrLf, "%%")
        _swFile.WriteLine("Kommentar=" & sKommentar)
        _swFile.WriteLine("")

        _swFile.Close()
    End Sub

    ''' <summary>
    ''' Derives F0 = RASteps × RAGearReduction / 86400 and the ratio MaxGoto / F0. For example, 400
    ''' steps and a reduction of 432 give 2.000 Hz, and MaxGoto 1000 then shows "500.0 x". The ratio
    ''' is shown only for _dF0 &gt; 0, which also keeps it from dividing by zero.
    ''' </summary>
    Sub UpdateF0()
        '---------------------------------------------------
        '--- Update F0
        '---------------------------------------------------
        If (TextBoxRASteps.Text <> "") And (TextBoxRAGearReduction.Text <> "") Then
            ' Val gives 0 for text that is not numeric, so "abc" in either box still shows "F0=
            ' 0.000 Hz" while the ratio label stays blank.
            _dF0 = (Val(TextBoxRASteps.Text) * Val(TextBoxRAGearReduction.Text)) / 86400
            LabelF0.Text = "F0= " & _dF0.ToString("F3") & " Hz"
        Else
            _dF0 = 0
            LabelF0.Text = ""
        End If
        ' The labels are repainted at once because this runs from Leave handlers and at the end of
        ' loads and reads.
        LabelF0.Refresh()
        If (TextBoxMaxGoto.Text <> "") And (_dF0 > 0) Then
            LabelMaxGoto.Text = (Val(TextBoxMaxGoto.Text) / _dF0).ToString("F1") & " x"
        Else
            LabelMaxGoto.Text = ""
        End If
        LabelMaxGoto.Refresh()
    End Sub

    ''' <summary>
    ''' Fills the form from a file in SaveDatei's format, and a missing file changes nothing. The
    ''' boxes are not cleared first, so a field whose key is absent keeps its old text; only the
    ''' comment box is emptied. Afterwards two fields have commas turned into periods, "%%" turns
    ''' back into line breaks, and the title and F0 labels are updated.
    ''' </summary>
    Sub LoadDatei(FileName As String)
        If System.IO.File.Exists(FileName) = False Then
            Exit Sub
        End If
        TextBoxKommentar.Text = ""
        Dim _srFile As New System.IO.StreamReader(FileName)
        ' The loop tests EndOfStream after the body, so the first ReadLine runs even for an empty
        ' file.
        Do
            Dim buffer As String = _srFile.ReadLine
            ' Each line is split at its first "="; the rest of the line, any "=" included, is the
            ' value. A matching key with no "=" at all has no sArray(1) and throws. Blank lines
            ' and section headers such as "[RA]" match no key and are skipped. Keys are compared
            ' case-sensitively; for a duplicate key the last one wins.
            Dim sArray() As String = Split(buffer, "=", 2)
            If sArray(0) = "RASteps" Then
                TextBoxRASteps.Text = sArray(1)
            End If
            If sArray(0) = "RAGearReduction" Then
                TextBoxRAGearReduction.Text = sArray(1) : End If
            If sArray(0) = "RAAcc" Then
                TextBoxRAAcc.Text = sArray(1) : End If
            If sArray(0) = "RADec" Then
                TextBoxRADec.Text = sArray(1)
            End If
            If sArray(0) = "DESteps" Then
                TextBoxDESteps.Text = sArray(1) : End If
            If sArray(0) = "DEGearReduction" Then
                TextBoxDEGearReduction.Text = sArray(1) : End If
            If sArray(0) = "DEAcc" Then
                TextBoxDEAcc.Text = sArray(1) : End If
            If sArray(0) = "DEDec" Then
                TextBoxDEDec.Text = sArray(1)
            End If
            If sArray(0) = "MaxGoto" Then
                TextBoxMaxGoto.Text = sArray(1) : End If
            If sArray(0) = "MaxManuel" Then
                TextBoxMaxManuel.Text = sArray(1) : End If
            If sArray(0) = "Guide" Then
                TextBoxGuide.Text = sArray(1) : End If
            If sArray(0) = "Nunchuck" Then
                TextBoxNunchuck.Text = sArray(1) : End If
            If sArray(0) = "Tics" Then
                TextBoxTics.Text = sArray(1)
            End If

            If sArray(0) = "RAKVAL_ACC" Then
                TextBoxRAKVAL_ACC.Text = sArray(1) : End If
            If sArray(0) = "RAKVAL_DEC" Then
                TextBoxRAKVAL_DEC.Text = sArray(1) : End If
            If sArray(0) = "RAKVAL_HOLD" Then
                TextBoxRAKVAL_HOLD.Text = sArray(1) : End If
            If sArray(0) = "RAKVAL_RUN" Then
                TextBoxRAKVAL_RUN.Text = sArray(1) : End If
            If sArray(0) = "RAFN_SLP_ACC" Then
                TextBoxRAFN_SLP_ACC.Text = sArray(1) : End If
            If sArray(0) = "RAFN_SLP_DEC" Then
                TextBoxRAFN_SLP_DEC.Text = sArray(1) : End If
            If sArray(0) = "RAINT_SPD" Then
                TextBoxRAINT_SPD.Text = sArray(1) : End If
            If sArray(0) = "RAST_SLP" Then
                TextBoxRAST_SLP.Text = sArray(1)
            End If

            If sArray(0) = "DEKVAL_ACC" Then
                TextBoxDEKVAL_ACC.Text = sArray(1) : End If
            If sArray(0) = "DEKVAL_DEC" Then
                TextBoxDEKVAL_DEC.Text = sArray(1) : End If
            If sArray(0) = "DEKVAL_HOLD" Then
                TextBoxDEKVAL_HOLD.Text = sArray(1) : End If
            If sArray(0) = "DEKVAL_RUN" Then
                TextBoxDEKVAL_RUN.Text = sArray(1) : End If
            If sArray(0) = "DEFN_SLP_ACC" Then
                TextBoxDEFN_SLP_ACC.Text = sArray(1) : End If
            If sArray(0) = "DEFN_SLP_DEC" Then
                TextBoxDEFN_SLP_DEC.Text = sArray(1) : End If
            If sArray(0) = "DEINT_SPD" Then
                TextBoxDEINT_SPD.Text = sArray(1) : End If
            If sArray(0) = "DEST_SLP" Then
                TextBoxDEST_SLP.Text = sArray(1)
            End If

            If sArray(0) = "Kommentar" Then
                TextBoxKommentar.Text = sArray(1)
            End If

        Loop Until (_srFile.EndOfStream = True)
        _srFile.Close()
        ' Commas in these two fields become periods, the form that Val and the device commands
        ' accept.
        TextBoxDEGearReduction.Text = TextBoxDEGearReduction.Text.Replace(",", ".")
        TextBoxTics.Text = TextBoxTics.Text.Replace(",", ".")
        ' This undoes the "%%" encoding of line breaks written by SaveDatei.
        TextBoxKommentar.Text = TextBoxKommentar.Text.Replace("%%", vbCrLf)
        SetTitle(FileName)
        '---------------------------------------------------
        '--- Update F0
        '---------------------------------------------------
        UpdateF0()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Sends every field to the device with lowercase ids that mirror GetAllData's queries: ":?S1#"
    ''' reads and ":?s1&lt;value&gt;#" writes. For example, Guide "0,5" goes out as ":?s60.5#" after
    ''' the comma step. Numeric fields are trimmed; register fields go out as typed, including "0x".
    ''' Write is greyed out during the run, and the closing GetAllData replaces the boxes with what
    ''' the device then reports, so values it did not accept show at once. The port state is not
    ''' checked here; UpdateButtons enables the button only while the port is open.
    ''' </summary>
    Private Sub ButtonWrite_Click(sender As Object, e As EventArgs) Handles ButtonWrite.Click
        '-----------------------------------------------------------------
        '--- Write-Button abschalten
        '-----------------------------------------------------------------
        ButtonWrite.Enabled = False
        ButtonWrite.BackColor = Color.Gainsboro
        TextBoxGuide.Text = TextBoxGuide.Text.Replace(",", ".")
        TextBoxTics.Text = TextBoxTics.Text.Replace(",", ".")


        '-----------------------------------------------------------
        '--- Daten schreiben
        '-----------------------------------------------------------
        FuncWriteCOM(MSComm, ":?s1" & Trim(TextBoxMaxGoto.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?s2" & Trim(TextBoxRASteps.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?s3" & Trim(TextBoxDESteps.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?s4" & Trim(TextBoxRAGearReduction.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?s5" & Trim(TextBoxDEGearReduction.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?s6" & Trim(TextBoxGuide.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?s7" & Trim(TextBoxNunchuck.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?sa" & Trim(TextBoxRAAcc.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?sb" & Trim(TextBoxRADec.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?sc" & Trim(TextBoxDEAcc.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?sd" & Trim(TextBoxDEDec.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?se" & Trim(TextBoxTics.Text) & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?sf" & Trim(TextBoxMaxManuel.Text) & "#")
        Wait(10, True)

        ' Register fields are not trimmed, so any surrounding spaces are sent to the device.
        FuncWriteCOM(MSComm, ":?r1" & TextBoxRAKVAL_HOLD.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?r2" & TextBoxRAKVAL_RUN.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?r3" & TextBoxRAKVAL_ACC.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?r4" & TextBoxRAKVAL_DEC.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?r5" & TextBoxRAINT_SPD.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?r6" & TextBoxRAST_SLP.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?r7" & TextBoxRAFN_SLP_ACC.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?r8" & TextBoxRAFN_SLP_DEC.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?d1" & TextBoxDEKVAL_HOLD.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?d2" & TextBoxDEKVAL_RUN.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?d3" & TextBoxDEKVAL_ACC.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?d4" & TextBoxDEKVAL_DEC.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?d5" & TextBoxDEINT_SPD.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?d6" & TextBoxDEST_SLP.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?d7" & TextBoxDEFN_SLP_ACC.Text & "#")
        Wait(10, True)

        FuncWriteCOM(MSComm, ":?d8" & TextBoxDEFN_SLP_DEC.Text & "#")
        Wait(10, True)

        '-----------------------------------------------------------
        '--- Daten lesen
        '-----------------------------------------------------------
        GetAllData()

        ' Write gets its active colour back here, because GetAllData does not call UpdateButtons.
        ButtonWrite.Enabled = True
        ButtonWrite.BackColor = Color.Orange
    End Sub
    ''' <summary>
    ''' Parses a field in the "0x" form produced by GetAllData: after trimming, text that starts
    ''' with "0x" is read as base 16, e.g. "0x1F" gives 31. Any other text, such as "1F" or "",
    ''' returns 0. Characters after "0x" that are not hex digits make Convert.ToInt64 throw.
    ''' </summary>
    Function ValHex(ByVal sIn As String) As Long
        Dim iRet As Long = 0
        Dim sHexPart As String
        sIn = Trim(sIn)
        If sLeft(sIn, 2) = "0x" Then
            sHexPart = Mid(sIn, 3)
            iRet = Convert.ToInt64(sHexPart, 16)
        End If
        ValHex = iRet
    End Function

    ''' <summary>
    ''' Copies only the eight driver register fields from RA to DE, as text; the steps, gear and
    ''' ramp fields are untouched. ButtonCopyDec2RA does the same in the other direction.
    ''' </summary>
    Private Sub ButtonRA2DEC_Click(sender As Object, e As EventArgs) Handles ButtonRA2DEC.Click
        TextBoxDEKVAL_HOLD.Text = TextBoxRAKVAL_HOLD.Text
        TextBoxDEKVAL_RUN.Text = TextBoxRAKVAL_RUN.Text
        TextBoxDEKVAL_ACC.Text = TextBoxRAKVAL_ACC.Text
        TextBoxDEKVAL_DEC.Text = TextBoxRAKVAL_DEC.Text
        TextBoxDEINT_SPD.Text = TextBoxRAINT_SPD.Text
        TextBoxDEST_SLP.Text = TextBoxRAST_SLP.Text
        TextBoxDEFN_SLP_ACC.Text = TextBoxRAFN_SLP_ACC.Text
        TextBoxDEFN_SLP_DEC.Text = TextBoxRAFN_SLP_DEC.Text
        Me.Refresh()
    End Sub

    Private Sub ButtonCopyDec2RA_Click(sender As Object, e As EventArgs) Handles ButtonCopyDec2RA.Click
        TextBoxRAKVAL_HOLD.Text = TextBoxDEKVAL_HOLD.Text
        TextBoxRAKVAL_RUN.Text = TextBoxDEKVAL_RUN.Text
        TextBoxRAKVAL_ACC.Text = TextBoxDEKVAL_ACC.Text
        TextBoxRAKVAL_DEC.Text = TextBoxDEKVAL_DEC.Text
        TextBoxRAINT_SPD.Text = TextBoxDEINT_SPD.Text
        TextBoxRAST_SLP.Text = TextBoxDEST_SLP.Text
        TextBoxRAFN_SLP_ACC.Text = TextBoxDEFN_SLP_ACC.Text
        TextBoxRAFN_SLP_DEC.Text = TextBoxDEFN_SLP_DEC.Text
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds the port list. The button is enabled only while the port is closed, which
    ''' Search_COMPorts needs because it reassigns MSComm.PortName.
    ''' </summary>
    Private Sub ButtonCOMRefresh_Click(sender As Object, e As EventArgs) Handles ButtonCOMRefresh.Click
        Search_COMPorts()
        UpdateButtons()
    End Sub

    ''' <summary>
    ''' F0 and the ratio are recomputed when focus leaves the box, so the labels follow edits
    ''' without recalculating on every key.
    ''' </summary>
    Private Sub TextBoxRASteps_Leave(sender As Object, e As EventArgs) Handles TextBoxRASteps.Leave
        UpdateF0()
    End Sub

    Private Sub TextBoxRAGearReduction_Leave(sender As Object, e As EventArgs) Handles TextBoxRAGearReduction.Leave
        UpdateF0()
    End Sub

    Private Sub TextBoxMaxGoto_Leave(sender As Object, e As EventArgs) Handles TextBoxMaxGoto.Leave
        UpdateF0()
    End Sub

    Private Sub TextBoxMaxManuel_Leave(sender As Object, e As EventArgs) Handles TextBoxMaxManuel.Leave
        UpdateF0()
    End Sub
End Class
