<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogArduino
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogArduino))
        Me.ComboBoxPort = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonConnect = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.MSComm = New System.IO.Ports.SerialPort(Me.components)
        Me.ButtonGetData = New System.Windows.Forms.Button()
        Me.TextBoxRASteps = New System.Windows.Forms.TextBox()
        Me.TextBoxDESteps = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxDEGearReduction = New System.Windows.Forms.TextBox()
        Me.TextBoxRAGearReduction = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxDEDec = New System.Windows.Forms.TextBox()
        Me.TextBoxRADec = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxDEAcc = New System.Windows.Forms.TextBox()
        Me.TextBoxRAAcc = New System.Windows.Forms.TextBox()
        Me.TextBoxMaxGoto = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxGuide = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxNunchuck = New System.Windows.Forms.TextBox()
        Me.TextBoxTics = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ButtonLoad = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ButtonWrite = New System.Windows.Forms.Button()
        Me.LabelFirmware = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxDEKVAL_ACC = New System.Windows.Forms.TextBox()
        Me.TextBoxRAKVAL_ACC = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxDEKVAL_DEC = New System.Windows.Forms.TextBox()
        Me.TextBoxRAKVAL_DEC = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBoxDEKVAL_RUN = New System.Windows.Forms.TextBox()
        Me.TextBoxRAKVAL_RUN = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBoxDEKVAL_HOLD = New System.Windows.Forms.TextBox()
        Me.TextBoxRAKVAL_HOLD = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBoxDEFN_SLP_ACC = New System.Windows.Forms.TextBox()
        Me.TextBoxRAFN_SLP_ACC = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBoxDEFN_SLP_DEC = New System.Windows.Forms.TextBox()
        Me.TextBoxRAFN_SLP_DEC = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBoxDEST_SLP = New System.Windows.Forms.TextBox()
        Me.TextBoxRAST_SLP = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBoxDEINT_SPD = New System.Windows.Forms.TextBox()
        Me.TextBoxRAINT_SPD = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBoxKommentar = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBoxMaxManuel = New System.Windows.Forms.TextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ButtonRA2DEC = New System.Windows.Forms.Button()
        Me.ButtonCopyDec2RA = New System.Windows.Forms.Button()
        Me.ButtonCOMRefresh = New System.Windows.Forms.Button()
        Me.LabelF0 = New System.Windows.Forms.Label()
        Me.LabelMaxGoto = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxPort
        '
        Me.ComboBoxPort.FormattingEnabled = True
        Me.ComboBoxPort.Location = New System.Drawing.Point(92, 11)
        Me.ComboBoxPort.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxPort.Name = "ComboBoxPort"
        Me.ComboBoxPort.Size = New System.Drawing.Size(136, 24)
        Me.ComboBoxPort.Sorted = True
        Me.ComboBoxPort.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(33, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 26)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Port:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonConnect
        '
        Me.ButtonConnect.BackColor = System.Drawing.Color.LawnGreen
        Me.ButtonConnect.Location = New System.Drawing.Point(280, 6)
        Me.ButtonConnect.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonConnect.Name = "ButtonConnect"
        Me.ButtonConnect.Size = New System.Drawing.Size(100, 31)
        Me.ButtonConnect.TabIndex = 1
        Me.ButtonConnect.Text = "Connect"
        Me.ButtonConnect.UseVisualStyleBackColor = False
        '
        'ButtonClose
        '
        Me.ButtonClose.BackColor = System.Drawing.Color.Tomato
        Me.ButtonClose.Location = New System.Drawing.Point(408, 6)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(100, 31)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = False
        '
        'ButtonGetData
        '
        Me.ButtonGetData.BackColor = System.Drawing.Color.Yellow
        Me.ButtonGetData.Location = New System.Drawing.Point(40, 64)
        Me.ButtonGetData.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonGetData.Name = "ButtonGetData"
        Me.ButtonGetData.Size = New System.Drawing.Size(100, 31)
        Me.ButtonGetData.TabIndex = 3
        Me.ButtonGetData.Text = "Get Data"
        Me.ButtonGetData.UseVisualStyleBackColor = False
        '
        'TextBoxRASteps
        '
        Me.TextBoxRASteps.Location = New System.Drawing.Point(147, 143)
        Me.TextBoxRASteps.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRASteps.Name = "TextBoxRASteps"
        Me.TextBoxRASteps.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRASteps.TabIndex = 7
        '
        'TextBoxDESteps
        '
        Me.TextBoxDESteps.Location = New System.Drawing.Point(397, 143)
        Me.TextBoxDESteps.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDESteps.Name = "TextBoxDESteps"
        Me.TextBoxDESteps.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDESteps.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(195, 106)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 29)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "R.A."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(433, 106)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 29)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "DEC"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(21, 141)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 22)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Schritte:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(21, 164)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(119, 22)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Untersetzung:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEGearReduction
        '
        Me.TextBoxDEGearReduction.Location = New System.Drawing.Point(397, 165)
        Me.TextBoxDEGearReduction.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEGearReduction.Name = "TextBoxDEGearReduction"
        Me.TextBoxDEGearReduction.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEGearReduction.TabIndex = 20
        '
        'TextBoxRAGearReduction
        '
        Me.TextBoxRAGearReduction.Location = New System.Drawing.Point(147, 165)
        Me.TextBoxRAGearReduction.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRAGearReduction.Name = "TextBoxRAGearReduction"
        Me.TextBoxRAGearReduction.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRAGearReduction.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(21, 208)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 22)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Abbremsen:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEDec
        '
        Me.TextBoxDEDec.Location = New System.Drawing.Point(397, 209)
        Me.TextBoxDEDec.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEDec.Name = "TextBoxDEDec"
        Me.TextBoxDEDec.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEDec.TabIndex = 22
        '
        'TextBoxRADec
        '
        Me.TextBoxRADec.Location = New System.Drawing.Point(147, 209)
        Me.TextBoxRADec.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRADec.Name = "TextBoxRADec"
        Me.TextBoxRADec.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRADec.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(17, 186)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 22)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Beschleunigung:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEAcc
        '
        Me.TextBoxDEAcc.Location = New System.Drawing.Point(397, 187)
        Me.TextBoxDEAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEAcc.Name = "TextBoxDEAcc"
        Me.TextBoxDEAcc.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEAcc.TabIndex = 21
        '
        'TextBoxRAAcc
        '
        Me.TextBoxRAAcc.Location = New System.Drawing.Point(147, 187)
        Me.TextBoxRAAcc.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRAAcc.Name = "TextBoxRAAcc"
        Me.TextBoxRAAcc.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRAAcc.TabIndex = 9
        '
        'TextBoxMaxGoto
        '
        Me.TextBoxMaxGoto.Location = New System.Drawing.Point(147, 465)
        Me.TextBoxMaxGoto.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxMaxGoto.Name = "TextBoxMaxGoto"
        Me.TextBoxMaxGoto.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxMaxGoto.TabIndex = 31
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(21, 464)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(119, 22)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Fmax Goto:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(21, 509)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(119, 22)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Guide:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxGuide
        '
        Me.TextBoxGuide.Location = New System.Drawing.Point(147, 510)
        Me.TextBoxGuide.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxGuide.Name = "TextBoxGuide"
        Me.TextBoxGuide.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxGuide.TabIndex = 33
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(21, 530)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 22)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Nunchuck:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxNunchuck
        '
        Me.TextBoxNunchuck.Location = New System.Drawing.Point(147, 532)
        Me.TextBoxNunchuck.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxNunchuck.Name = "TextBoxNunchuck"
        Me.TextBoxNunchuck.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxNunchuck.TabIndex = 35
        '
        'TextBoxTics
        '
        Me.TextBoxTics.Location = New System.Drawing.Point(397, 510)
        Me.TextBoxTics.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxTics.Name = "TextBoxTics"
        Me.TextBoxTics.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxTics.TabIndex = 34
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(348, 509)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 22)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Tics:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(544, 513)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 17)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "(65.495)"
        '
        'ButtonLoad
        '
        Me.ButtonLoad.BackColor = System.Drawing.Color.LightSkyBlue
        Me.ButtonLoad.Location = New System.Drawing.Point(281, 64)
        Me.ButtonLoad.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonLoad.Name = "ButtonLoad"
        Me.ButtonLoad.Size = New System.Drawing.Size(100, 31)
        Me.ButtonLoad.TabIndex = 5
        Me.ButtonLoad.Text = "Load"
        Me.ButtonLoad.UseVisualStyleBackColor = False
        '
        'ButtonSave
        '
        Me.ButtonSave.BackColor = System.Drawing.Color.Wheat
        Me.ButtonSave.Location = New System.Drawing.Point(409, 64)
        Me.ButtonSave.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(100, 31)
        Me.ButtonSave.TabIndex = 6
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'ButtonWrite
        '
        Me.ButtonWrite.BackColor = System.Drawing.Color.Orange
        Me.ButtonWrite.Location = New System.Drawing.Point(161, 64)
        Me.ButtonWrite.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonWrite.Name = "ButtonWrite"
        Me.ButtonWrite.Size = New System.Drawing.Size(100, 31)
        Me.ButtonWrite.TabIndex = 4
        Me.ButtonWrite.Text = "Write Data"
        Me.ButtonWrite.UseVisualStyleBackColor = False
        '
        'LabelFirmware
        '
        Me.LabelFirmware.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFirmware.Location = New System.Drawing.Point(33, 40)
        Me.LabelFirmware.Name = "LabelFirmware"
        Me.LabelFirmware.Size = New System.Drawing.Size(348, 23)
        Me.LabelFirmware.TabIndex = 29
        Me.LabelFirmware.Text = "Firmware"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(17, 275)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(123, 22)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "KVAL_ACC::"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEKVAL_ACC
        '
        Me.TextBoxDEKVAL_ACC.Location = New System.Drawing.Point(397, 277)
        Me.TextBoxDEKVAL_ACC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEKVAL_ACC.Name = "TextBoxDEKVAL_ACC"
        Me.TextBoxDEKVAL_ACC.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEKVAL_ACC.TabIndex = 24
        '
        'TextBoxRAKVAL_ACC
        '
        Me.TextBoxRAKVAL_ACC.Location = New System.Drawing.Point(147, 277)
        Me.TextBoxRAKVAL_ACC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRAKVAL_ACC.Name = "TextBoxRAKVAL_ACC"
        Me.TextBoxRAKVAL_ACC.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRAKVAL_ACC.TabIndex = 12
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(21, 298)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(119, 22)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "KVAL_DEC:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEKVAL_DEC
        '
        Me.TextBoxDEKVAL_DEC.Location = New System.Drawing.Point(397, 299)
        Me.TextBoxDEKVAL_DEC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEKVAL_DEC.Name = "TextBoxDEKVAL_DEC"
        Me.TextBoxDEKVAL_DEC.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEKVAL_DEC.TabIndex = 25
        '
        'TextBoxRAKVAL_DEC
        '
        Me.TextBoxRAKVAL_DEC.Location = New System.Drawing.Point(147, 299)
        Me.TextBoxRAKVAL_DEC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRAKVAL_DEC.Name = "TextBoxRAKVAL_DEC"
        Me.TextBoxRAKVAL_DEC.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRAKVAL_DEC.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(21, 320)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(119, 22)
        Me.Label15.TabIndex = 38
        Me.Label15.Text = "KVAL_RUN:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEKVAL_RUN
        '
        Me.TextBoxDEKVAL_RUN.Location = New System.Drawing.Point(397, 321)
        Me.TextBoxDEKVAL_RUN.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEKVAL_RUN.Name = "TextBoxDEKVAL_RUN"
        Me.TextBoxDEKVAL_RUN.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEKVAL_RUN.TabIndex = 26
        '
        'TextBoxRAKVAL_RUN
        '
        Me.TextBoxRAKVAL_RUN.Location = New System.Drawing.Point(147, 321)
        Me.TextBoxRAKVAL_RUN.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRAKVAL_RUN.Name = "TextBoxRAKVAL_RUN"
        Me.TextBoxRAKVAL_RUN.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRAKVAL_RUN.TabIndex = 14
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(21, 254)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(119, 22)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "KVAL_HOLD:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEKVAL_HOLD
        '
        Me.TextBoxDEKVAL_HOLD.Location = New System.Drawing.Point(397, 255)
        Me.TextBoxDEKVAL_HOLD.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEKVAL_HOLD.Name = "TextBoxDEKVAL_HOLD"
        Me.TextBoxDEKVAL_HOLD.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEKVAL_HOLD.TabIndex = 23
        '
        'TextBoxRAKVAL_HOLD
        '
        Me.TextBoxRAKVAL_HOLD.Location = New System.Drawing.Point(147, 255)
        Me.TextBoxRAKVAL_HOLD.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRAKVAL_HOLD.Name = "TextBoxRAKVAL_HOLD"
        Me.TextBoxRAKVAL_HOLD.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRAKVAL_HOLD.TabIndex = 11
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(17, 385)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(123, 22)
        Me.Label17.TabIndex = 53
        Me.Label17.Text = "FN_SLP_ACC:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEFN_SLP_ACC
        '
        Me.TextBoxDEFN_SLP_ACC.Location = New System.Drawing.Point(397, 387)
        Me.TextBoxDEFN_SLP_ACC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEFN_SLP_ACC.Name = "TextBoxDEFN_SLP_ACC"
        Me.TextBoxDEFN_SLP_ACC.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEFN_SLP_ACC.TabIndex = 29
        '
        'TextBoxRAFN_SLP_ACC
        '
        Me.TextBoxRAFN_SLP_ACC.Location = New System.Drawing.Point(147, 387)
        Me.TextBoxRAFN_SLP_ACC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRAFN_SLP_ACC.Name = "TextBoxRAFN_SLP_ACC"
        Me.TextBoxRAFN_SLP_ACC.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRAFN_SLP_ACC.TabIndex = 17
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(21, 408)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(119, 22)
        Me.Label18.TabIndex = 52
        Me.Label18.Text = "FN_SLP_DEC:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEFN_SLP_DEC
        '
        Me.TextBoxDEFN_SLP_DEC.Location = New System.Drawing.Point(397, 409)
        Me.TextBoxDEFN_SLP_DEC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEFN_SLP_DEC.Name = "TextBoxDEFN_SLP_DEC"
        Me.TextBoxDEFN_SLP_DEC.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEFN_SLP_DEC.TabIndex = 30
        '
        'TextBoxRAFN_SLP_DEC
        '
        Me.TextBoxRAFN_SLP_DEC.Location = New System.Drawing.Point(147, 409)
        Me.TextBoxRAFN_SLP_DEC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRAFN_SLP_DEC.Name = "TextBoxRAFN_SLP_DEC"
        Me.TextBoxRAFN_SLP_DEC.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRAFN_SLP_DEC.TabIndex = 18
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(21, 342)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(119, 22)
        Me.Label19.TabIndex = 50
        Me.Label19.Text = "ST_SLP:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEST_SLP
        '
        Me.TextBoxDEST_SLP.Location = New System.Drawing.Point(397, 343)
        Me.TextBoxDEST_SLP.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEST_SLP.Name = "TextBoxDEST_SLP"
        Me.TextBoxDEST_SLP.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEST_SLP.TabIndex = 27
        '
        'TextBoxRAST_SLP
        '
        Me.TextBoxRAST_SLP.Location = New System.Drawing.Point(147, 343)
        Me.TextBoxRAST_SLP.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRAST_SLP.Name = "TextBoxRAST_SLP"
        Me.TextBoxRAST_SLP.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRAST_SLP.TabIndex = 15
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(21, 364)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(119, 22)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "INT_SPD:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDEINT_SPD
        '
        Me.TextBoxDEINT_SPD.Location = New System.Drawing.Point(397, 365)
        Me.TextBoxDEINT_SPD.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEINT_SPD.Name = "TextBoxDEINT_SPD"
        Me.TextBoxDEINT_SPD.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxDEINT_SPD.TabIndex = 28
        '
        'TextBoxRAINT_SPD
        '
        Me.TextBoxRAINT_SPD.Location = New System.Drawing.Point(147, 365)
        Me.TextBoxRAINT_SPD.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxRAINT_SPD.Name = "TextBoxRAINT_SPD"
        Me.TextBoxRAINT_SPD.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxRAINT_SPD.TabIndex = 16
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.DarkGray
        Me.PictureBox1.Location = New System.Drawing.Point(21, 448)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(580, 2)
        Me.PictureBox1.TabIndex = 54
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.DarkGray
        Me.PictureBox2.Location = New System.Drawing.Point(344, 115)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(3, 335)
        Me.PictureBox2.TabIndex = 55
        Me.PictureBox2.TabStop = False
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(294, 513)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 20)
        Me.Label21.TabIndex = 56
        Me.Label21.Text = "(<1.0)"
        '
        'TextBoxKommentar
        '
        Me.TextBoxKommentar.Location = New System.Drawing.Point(92, 565)
        Me.TextBoxKommentar.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TextBoxKommentar.Multiline = True
        Me.TextBoxKommentar.Name = "TextBoxKommentar"
        Me.TextBoxKommentar.Size = New System.Drawing.Size(505, 46)
        Me.TextBoxKommentar.TabIndex = 36
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(5, 565)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(87, 22)
        Me.Label22.TabIndex = 58
        Me.Label22.Text = "Kommentar:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(297, 464)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(102, 22)
        Me.Label23.TabIndex = 59
        Me.Label23.Text = "Manuel:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxMaxManuel
        '
        Me.TextBoxMaxManuel.Location = New System.Drawing.Point(397, 465)
        Me.TextBoxMaxManuel.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxMaxManuel.Name = "TextBoxMaxManuel"
        Me.TextBoxMaxManuel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TextBoxMaxManuel.Size = New System.Drawing.Size(148, 22)
        Me.TextBoxMaxManuel.TabIndex = 32
        '
        'LinkLabel1
        '
        Me.LinkLabel1.LinkVisited = True
        Me.LinkLabel1.Location = New System.Drawing.Point(306, 617)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(302, 18)
        Me.LinkLabel1.TabIndex = 60
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://www.telescope-owner.example/teleskop.html"
        '
        'ButtonRA2DEC
        '
        Me.ButtonRA2DEC.BackColor = System.Drawing.Color.Wheat
        Me.ButtonRA2DEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRA2DEC.Location = New System.Drawing.Point(305, 294)
        Me.ButtonRA2DEC.Name = "ButtonRA2DEC"
        Me.ButtonRA2DEC.Size = New System.Drawing.Size(81, 29)
        Me.ButtonRA2DEC.TabIndex = 61
        Me.ButtonRA2DEC.Text = "---->"
        Me.ButtonRA2DEC.UseVisualStyleBackColor = False
        '
        'ButtonCopyDec2RA
        '
        Me.ButtonCopyDec2RA.BackColor = System.Drawing.Color.Wheat
        Me.ButtonCopyDec2RA.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCopyDec2RA.Location = New System.Drawing.Point(305, 362)
        Me.ButtonCopyDec2RA.Name = "ButtonCopyDec2RA"
        Me.ButtonCopyDec2RA.Size = New System.Drawing.Size(81, 29)
        Me.ButtonCopyDec2RA.TabIndex = 62
        Me.ButtonCopyDec2RA.Text = "<----"
        Me.ButtonCopyDec2RA.UseVisualStyleBackColor = False
        '
        'ButtonCOMRefresh
        '
        Me.ButtonCOMRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCOMRefresh.Location = New System.Drawing.Point(230, 10)
        Me.ButtonCOMRefresh.Name = "ButtonCOMRefresh"
        Me.ButtonCOMRefresh.Size = New System.Drawing.Size(31, 28)
        Me.ButtonCOMRefresh.TabIndex = 63
        Me.ButtonCOMRefresh.Text = "?"
        Me.ButtonCOMRefresh.UseVisualStyleBackColor = True
        '
        'LabelF0
        '
        Me.LabelF0.Location = New System.Drawing.Point(159, 235)
        Me.LabelF0.Name = "LabelF0"
        Me.LabelF0.Size = New System.Drawing.Size(136, 16)
        Me.LabelF0.TabIndex = 64
        Me.LabelF0.Text = "F0="
        '
        'LabelMaxGoto
        '
        Me.LabelMaxGoto.Location = New System.Drawing.Point(160, 491)
        Me.LabelMaxGoto.Name = "LabelMaxGoto"
        Me.LabelMaxGoto.Size = New System.Drawing.Size(135, 16)
        Me.LabelMaxGoto.TabIndex = 65
        Me.LabelMaxGoto.Text = "Goto x"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(549, 467)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(14, 17)
        Me.Label24.TabIndex = 66
        Me.Label24.Text = "x"
        '
        'DialogArduino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(613, 641)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.LabelMaxGoto)
        Me.Controls.Add(Me.LabelF0)
        Me.Controls.Add(Me.ButtonCOMRefresh)
        Me.Controls.Add(Me.ButtonCopyDec2RA)
        Me.Controls.Add(Me.ButtonRA2DEC)
        Me.Controls.Add(Me.TextBoxGuide)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.TextBoxTics)
        Me.Controls.Add(Me.TextBoxMaxManuel)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TextBoxKommentar)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TextBoxDEFN_SLP_ACC)
        Me.Controls.Add(Me.TextBoxRAFN_SLP_ACC)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.TextBoxDEFN_SLP_DEC)
        Me.Controls.Add(Me.TextBoxRAFN_SLP_DEC)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TextBoxDEST_SLP)
        Me.Controls.Add(Me.TextBoxRAST_SLP)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBoxDEINT_SPD)
        Me.Controls.Add(Me.TextBoxRAINT_SPD)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBoxDEKVAL_ACC)
        Me.Controls.Add(Me.TextBoxRAKVAL_ACC)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBoxDEKVAL_DEC)
        Me.Controls.Add(Me.TextBoxRAKVAL_DEC)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBoxDEKVAL_RUN)
        Me.Controls.Add(Me.TextBoxRAKVAL_RUN)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBoxDEKVAL_HOLD)
        Me.Controls.Add(Me.TextBoxRAKVAL_HOLD)
        Me.Controls.Add(Me.LabelFirmware)
        Me.Controls.Add(Me.ButtonWrite)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonLoad)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBoxNunchuck)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxMaxGoto)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxDEAcc)
        Me.Controls.Add(Me.TextBoxRAAcc)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxDEDec)
        Me.Controls.Add(Me.TextBoxRADec)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBoxDEGearReduction)
        Me.Controls.Add(Me.TextBoxRAGearReduction)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxDESteps)
        Me.Controls.Add(Me.TextBoxRASteps)
        Me.Controls.Add(Me.ButtonGetData)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonConnect)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxPort)
        Me.Controls.Add(Me.Label11)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "DialogArduino"
        Me.Text = "ArduinoSetup"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBoxPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonConnect As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents MSComm As System.IO.Ports.SerialPort
    Friend WithEvents ButtonGetData As System.Windows.Forms.Button
    Friend WithEvents TextBoxRASteps As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDESteps As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEGearReduction As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRAGearReduction As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEDec As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRADec As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEAcc As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRAAcc As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMaxGoto As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBoxGuide As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBoxNunchuck As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTics As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ButtonLoad As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ButtonWrite As System.Windows.Forms.Button
    Friend WithEvents LabelFirmware As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEKVAL_ACC As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRAKVAL_ACC As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEKVAL_DEC As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRAKVAL_DEC As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEKVAL_RUN As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRAKVAL_RUN As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEKVAL_HOLD As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRAKVAL_HOLD As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEFN_SLP_ACC As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRAFN_SLP_ACC As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEFN_SLP_DEC As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRAFN_SLP_DEC As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEST_SLP As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRAST_SLP As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDEINT_SPD As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRAINT_SPD As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBoxKommentar As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMaxManuel As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonRA2DEC As System.Windows.Forms.Button
    Friend WithEvents ButtonCopyDec2RA As System.Windows.Forms.Button
    Friend WithEvents ButtonCOMRefresh As System.Windows.Forms.Button
    Friend WithEvents LabelF0 As System.Windows.Forms.Label
    Friend WithEvents LabelMaxGoto As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
End Class
