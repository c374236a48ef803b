Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim LabelRFModus As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim LabelDubug As System.Windows.Forms.Label
        Dim LabelWSWINWxportpfad As System.Windows.Forms.Label
        Dim LabelWSWINactive As System.Windows.Forms.Label
        Dim LabelWSWINaktu As System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Info = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelSerialNo = New System.Windows.Forms.Label()
        Me.LabelMeteostickVersionNr = New System.Windows.Forms.Label()
        Me.LabelInfoCopyright = New System.Windows.Forms.Label()
        Me.LinkLabelInfo1 = New System.Windows.Forms.LinkLabel()
        Me.LabelInfoVersion = New System.Windows.Forms.Label()
        Me.LabelInfoHead = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Daten = New System.Windows.Forms.TabPage()
        Me.LabelRRate = New System.Windows.Forms.Label()
        Me.TextRRate = New System.Windows.Forms.TextBox()
        Me.TextDebug1 = New System.Windows.Forms.TextBox()
        Me.TextData1 = New System.Windows.Forms.TextBox()
        Me.LabelDBUV = New System.Windows.Forms.Label()
        Me.LabelDBSolar = New System.Windows.Forms.Label()
        Me.TextRFSolar = New System.Windows.Forms.TextBox()
        Me.TextRFUV = New System.Windows.Forms.TextBox()
        Me.LabelSolareh = New System.Windows.Forms.Label()
        Me.LabelUVeh = New System.Windows.Forms.Label()
        Me.TextUVTime = New System.Windows.Forms.TextBox()
        Me.TextSolarTime = New System.Windows.Forms.TextBox()
        Me.LabelUV = New System.Windows.Forms.Label()
        Me.LabelSolar = New System.Windows.Forms.Label()
        Me.TextUV = New System.Windows.Forms.TextBox()
        Me.TextSolar = New System.Windows.Forms.TextBox()
        Me.LabelDBWind = New System.Windows.Forms.Label()
        Me.LabelDBRegen = New System.Windows.Forms.Label()
        Me.LabelDBAussen = New System.Windows.Forms.Label()
        Me.TextRFRegen = New System.Windows.Forms.TextBox()
        Me.LabelLufdRel = New System.Windows.Forms.Label()
        Me.TextLuftdRel = New System.Windows.Forms.TextBox()
        Me.TextRFWind = New System.Windows.Forms.TextBox()
        Me.TextRFAussen = New System.Windows.Forms.TextBox()
        Me.LabelGustdireh = New System.Windows.Forms.Label()
        Me.LabelGusteh = New System.Windows.Forms.Label()
        Me.TextGustTime = New System.Windows.Forms.TextBox()
        Me.TextBoxGust = New System.Windows.Forms.TextBox()
        Me.TextBoxGustdir = New System.Windows.Forms.TextBox()
        Me.LabelGust = New System.Windows.Forms.Label()
        Me.LabelLuftfeh = New System.Windows.Forms.Label()
        Me.LabelWindReh = New System.Windows.Forms.Label()
        Me.LabelLuftdeh = New System.Windows.Forms.Label()
        Me.LabelRegeneh = New System.Windows.Forms.Label()
        Me.LabelWindeh = New System.Windows.Forms.Label()
        Me.LabelTempAeh = New System.Windows.Forms.Label()
        Me.LabelTempIeh = New System.Windows.Forms.Label()
        Me.LabelOK = New System.Windows.Forms.Label()
        Me.TextOK = New System.Windows.Forms.TextBox()
        Me.TextRegenTime = New System.Windows.Forms.TextBox()
        Me.LabelRegen = New System.Windows.Forms.Label()
        Me.LabelWind = New System.Windows.Forms.Label()
        Me.TextWindTime = New System.Windows.Forms.TextBox()
        Me.LabelTempI = New System.Windows.Forms.Label()
        Me.TextTempITime = New System.Windows.Forms.TextBox()
        Me.TextTempATime = New System.Windows.Forms.TextBox()
        Me.LabelTempA = New System.Windows.Forms.Label()
        Me.TextRegen = New System.Windows.Forms.TextBox()
        Me.TextTempA = New System.Windows.Forms.TextBox()
        Me.TextHumA = New System.Windows.Forms.TextBox()
        Me.TextLuftd = New System.Windows.Forms.TextBox()
        Me.TextWind = New System.Windows.Forms.TextBox()
        Me.TextRicht = New System.Windows.Forms.TextBox()
        Me.TextTempI = New System.Windows.Forms.TextBox()
        Me.Zusatzsensoren = New System.Windows.Forms.TabPage()
        Me.Einstellungen = New System.Windows.Forms.TabPage()
        Me.ComboBoxAWBodens = New System.Windows.Forms.ComboBox()
        Me.LabelAWBodens = New System.Windows.Forms.Label()
        Me.LabelTempkorreh = New System.Windows.Forms.Label()
        Me.TextBoxTempkorr = New System.Windows.Forms.TextBox()
        Me.LabelTempKorr = New System.Windows.Forms.Label()
        Me.ButtonVerzeichnis = New System.Windows.Forms.Button()
        Me.TextBoxDebugPath = New System.Windows.Forms.TextBox()
        Me.CheckBoxDebug = New System.Windows.Forms.CheckBox()
        Me.LabelSave = New System.Windows.Forms.Label()
        Me.TextBoxAWfastlink = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxAWpass = New System.Windows.Forms.TextBox()
        Me.TextBoxAWUser = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboRFModus = New System.Windows.Forms.ComboBox()
        Me.ComboTransmitter2 = New System.Windows.Forms.ComboBox()
        Me.ComboTransmitter3 = New System.Windows.Forms.ComboBox()
        Me.ComboTransmitter4 = New System.Windows.Forms.ComboBox()
        Me.ComboTransmitter5 = New System.Windows.Forms.ComboBox()
        Me.ComboTransmitter6 = New System.Windows.Forms.ComboBox()
        Me.ComboTransmitter7 = New System.Windows.Forms.ComboBox()
        Me.ComboTransmitter8 = New System.Windows.Forms.ComboBox()
        Me.LabelCom = New System.Windows.Forms.Label()
        Me.ComboTransmitter1 = New System.Windows.Forms.ComboBox()
        Me.LabelTransmitter2 = New System.Windows.Forms.Label()
        Me.LabelTransmitter3 = New System.Windows.Forms.Label()
        Me.LabelTransmitter4 = New System.Windows.Forms.Label()
        Me.LabelTransmitter5 = New System.Windows.Forms.Label()
        Me.LabelTransmitter6 = New System.Windows.Forms.Label()
        Me.LabelTransmitter7 = New System.Windows.Forms.Label()
        Me.LabelTransmitter8 = New System.Windows.Forms.Label()
        Me.LabelTransmitter1 = New System.Windows.Forms.Label()
        Me.ComboRFEmpf = New System.Windows.Forms.ComboBox()
        Me.LabelRFEmpf = New System.Windows.Forms.Label()
        Me.LabelLuftdkorreh = New System.Windows.Forms.Label()
        Me.LabelStathoeheeh = New System.Windows.Forms.Label()
        Me.TextBoxLufdkorr = New System.Windows.Forms.TextBox()
        Me.TextBoxStatHoehe = New System.Windows.Forms.TextBox()
        Me.LabelLuftdkorr = New System.Windows.Forms.Label()
        Me.LabelStathoehe = New System.Windows.Forms.Label()
        Me.ComboFunkBB = New System.Windows.Forms.ComboBox()
        Me.LabelFunkBB = New System.Windows.Forms.Label()
        Me.ComboCOM = New System.Windows.Forms.ComboBox()
        Me.PictureBoxAWpassstatus = New System.Windows.Forms.PictureBox()
        Me.PictureBoxAWfastlinkstat = New System.Windows.Forms.PictureBox()
        Me.PictureBoxSave = New System.Windows.Forms.PictureBox()
        Me.WSWIN = New System.Windows.Forms.TabPage()
        Me.TextBoxWSWINaktudate = New System.Windows.Forms.TextBox()
        Me.LabelWSWINSensor18 = New System.Windows.Forms.Label()
        Me.LabelWSWINHumOut = New System.Windows.Forms.Label()
        Me.ComboBoxWSWIN10 = New System.Windows.Forms.ComboBox()
        Me.LabelWSWINSensor30 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor31 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor32 = New System.Windows.Forms.Label()
        Me.ComboBoxWSWIN16 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN17 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN18 = New System.Windows.Forms.ComboBox()
        Me.LabelWSWINSoilM4 = New System.Windows.Forms.Label()
        Me.LabelWSWINSoilM3 = New System.Windows.Forms.Label()
        Me.LabelWSWINSoilM2 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor26 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor27 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor28 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor29 = New System.Windows.Forms.Label()
        Me.ComboBoxWSWIN12 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN13 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN14 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN15 = New System.Windows.Forms.ComboBox()
        Me.LabelWSWINSensor25 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.LabelWSWINSoilM1 = New System.Windows.Forms.Label()
        Me.LabelWSWINLeaf4 = New System.Windows.Forms.Label()
        Me.LabelWSWINLeaf3 = New System.Windows.Forms.Label()
        Me.LabelWSWINLeaf2 = New System.Windows.Forms.Label()
        Me.LabelWSWINLeaf1 = New System.Windows.Forms.Label()
        Me.ComboBoxWSWIN11 = New System.Windows.Forms.ComboBox()
        Me.ButtonWSWINExportpfad = New System.Windows.Forms.Button()
        Me.TextBoxWSWINExportpfad = New System.Windows.Forms.TextBox()
        Me.CheckBoxWSWINactive = New System.Windows.Forms.CheckBox()
        Me.LabelWSWINSensor13 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor14 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor15 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor16 = New System.Windows.Forms.Label()
        Me.ComboBoxWSWIN6 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN7 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN8 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN9 = New System.Windows.Forms.ComboBox()
        Me.LabelWSWINTempSoil4 = New System.Windows.Forms.Label()
        Me.LabelWSWINTempSoil3 = New System.Windows.Forms.Label()
        Me.LabelWSWINTempSoil2 = New System.Windows.Forms.Label()
        Me.LabelWSWINTempSoil1 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor3 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor4 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor5 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensor6 = New System.Windows.Forms.Label()
        Me.ComboBoxWSWIN2 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN3 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN4 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxWSWIN5 = New System.Windows.Forms.ComboBox()
        Me.LabelWSWINSensor2 = New System.Windows.Forms.Label()
        Me.LabelWSWINSensorHead = New System.Windows.Forms.Label()
        Me.LabelWSWINIdHeader = New System.Windows.Forms.Label()
        Me.LabelWSWINTemp5 = New System.Windows.Forms.Label()
        Me.LabelWSWINTemp4 = New System.Windows.Forms.Label()
        Me.LabelWSWINTemp3 = New System.Windows.Forms.Label()
        Me.LabelWSWINTemp2 = New System.Windows.Forms.Label()
        Me.LabelWSWINTempA = New System.Windows.Forms.Label()
        Me.ComboBoxWSWIN1 = New System.Windows.Forms.ComboBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerInit = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSend = New System.Timers.Timer()
        Me.TimerUhrzeit = New System.Timers.Timer()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TimerWSWIN = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWatchDog = New System.Windows.Forms.Timer(Me.components)
        LabelRFModus = New System.Windows.Forms.Label()
        LabelDubug = New System.Windows.Forms.Label()
        LabelWSWINWxportpfad = New System.Windows.Forms.Label()
        LabelWSWINactive = New System.Windows.Forms.Label()
        LabelWSWINaktu = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.Info.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Daten.SuspendLayout()
        Me.Einstellungen.SuspendLayout()
        CType(Me.PictureBoxAWpassstatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxAWfastlinkstat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WSWIN.SuspendLayout()
        CType(Me.TimerSend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerUhrzeit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelRFModus
        '
        resources.ApplyResources(LabelRFModus, "LabelRFModus")
        LabelRFModus.Name = "LabelRFModus"
        '
        'LabelDubug
        '
        resources.ApplyResources(LabelDubug, "LabelDubug")
        LabelDubug.Name = "LabelDubug"
        '
        'LabelWSWINWxportpfad
        '
        resources.ApplyResources(LabelWSWINWxportpfad, "LabelWSWINWxportpfad")
        LabelWSWINWxportpfad.Name = "LabelWSWINWxportpfad"
        '
        'LabelWSWINactive
        '
        resources.ApplyResources(LabelWSWINactive, "LabelWSWINactive")
        LabelWSWINactive.Name = "LabelWSWINactive"
        '
        'LabelWSWINaktu
        '
        resources.ApplyResources(LabelWSWINaktu, "LabelWSWINaktu")
        LabelWSWINaktu.Name = "LabelWSWINaktu"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Info)
        Me.TabControl1.Controls.Add(Me.Daten)
        Me.TabControl1.Controls.Add(Me.Zusatzsensoren)
        Me.TabControl1.Controls.Add(Me.Einstellungen)
        Me.TabControl1.Controls.Add(Me.WSWIN)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'Info
        '
        Me.Info.BackColor = System.Drawing.Color.Azure
        Me.Info.Controls.Add(Me.Panel1)
        Me.Info.Controls.Add(Me.LinkLabelInfo1)
        Me.Info.Controls.Add(Me.LabelInfoVersion)
        Me.Info.Controls.Add(Me.LabelInfoHead)
        Me.Info.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.Info, "Info")
        Me.Info.Name = "Info"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.OldLace
        Me.Panel1.Controls.Add(Me.LabelSerialNo)
        Me.Panel1.Controls.Add(Me.LabelMeteostickVersionNr)
        Me.Panel1.Controls.Add(Me.LabelInfoCopyright)
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'LabelSerialNo
        '
        resources.ApplyResources(Me.LabelSerialNo, "LabelSerialNo")
        Me.LabelSerialNo.ForeColor = System.Drawing.Color.Black
        Me.LabelSerialNo.Name = "LabelSerialNo"
        '
        'LabelMeteostickVersionNr
        '
        resources.ApplyResources(Me.LabelMeteostickVersionNr, "LabelMeteostickVersionNr")
        Me.LabelMeteostickVersionNr.ForeColor = System.Drawing.Color.Black
        Me.LabelMeteostickVersionNr.Name = "LabelMeteostickVersionNr"
        '
        'LabelInfoCopyright
        '
        resources.ApplyResources(Me.LabelInfoCopyright, "LabelInfoCopyright")
        Me.LabelInfoCopyright.ForeColor = System.Drawing.Color.DarkBlue
        Me.LabelInfoCopyright.Name = "LabelInfoCopyright"
        '
        'LinkLabelInfo1
        '
        resources.ApplyResources(Me.LinkLabelInfo1, "LinkLabelInfo1")
        Me.LinkLabelInfo1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelInfo1.LinkColor = System.Drawing.Color.RoyalBlue
        Me.LinkLabelInfo1.Name = "LinkLabelInfo1"
        Me.LinkLabelInfo1.TabStop = True
        '
        'LabelInfoVersion
        '
        resources.ApplyResources(Me.LabelInfoVersion, "LabelInfoVersion")
        Me.LabelInfoVersion.Name = "LabelInfoVersion"
        '
        'LabelInfoHead
        '
        resources.ApplyResources(Me.LabelInfoHead, "LabelInfoHead")
        Me.LabelInfoHead.Name = "LabelInfoHead"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.awekas_logo_neu
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Daten
        '
        Me.Daten.BackColor = System.Drawing.Color.Azure
        Me.Daten.Controls.Add(Me.LabelRRate)
        Me.Daten.Controls.Add(Me.TextRRate)
        Me.Daten.Controls.Add(Me.TextDebug1)
        Me.Daten.Controls.Add(Me.TextData1)
        Me.Daten.Controls.Add(Me.LabelDBUV)
        Me.Daten.Controls.Add(Me.LabelDBSolar)
        Me.Daten.Controls.Add(Me.TextRFSolar)
        Me.Daten.Controls.Add(Me.TextRFUV)
        Me.Daten.Controls.Add(Me.LabelSolareh)
        Me.Daten.Controls.Add(Me.LabelUVeh)
        Me.Daten.Controls.Add(Me.TextUVTime)
        Me.Daten.Controls.Add(Me.TextSolarTime)
        Me.Daten.Controls.Add(Me.LabelUV)
        Me.Daten.Controls.Add(Me.LabelSolar)
        Me.Daten.Controls.Add(Me.TextUV)
        Me.Daten.Controls.Add(Me.TextSolar)
        Me.Daten.Controls.Add(Me.LabelDBWind)
        Me.Daten.Controls.Add(Me.LabelDBRegen)
        Me.Daten.Controls.Add(Me.LabelDBAussen)
        Me.Daten.Controls.Add(Me.TextRFRegen)
        Me.Daten.Controls.Add(Me.LabelLufdRel)
        Me.Daten.Controls.Add(Me.TextLuftdRel)
        Me.Daten.Controls.Add(Me.TextRFWind)
        Me.Daten.Controls.Add(Me.TextRFAussen)
        Me.Daten.Controls.Add(Me.LabelGustdireh)
        Me.Daten.Controls.Add(Me.LabelGusteh)
        Me.Daten.Controls.Add(Me.TextGustTime)
        Me.Daten.Controls.Add(Me.TextBoxGust)
        Me.Daten.Controls.Add(Me.TextBoxGustdir)
        Me.Daten.Controls.Add(Me.LabelGust)
        Me.Daten.Controls.Add(Me.LabelLuftfeh)
        Me.Daten.Controls.Add(Me.LabelWindReh)
        Me.Daten.Controls.Add(Me.LabelLuftdeh)
        Me.Daten.Controls.Add(Me.LabelRegeneh)
        Me.Daten.Controls.Add(Me.LabelWindeh)
        Me.Daten.Controls.Add(Me.LabelTempAeh)
        Me.Daten.Controls.Add(Me.LabelTempIeh)
        Me.Daten.Controls.Add(Me.LabelOK)
        Me.Daten.Controls.Add(Me.TextOK)
        Me.Daten.Controls.Add(Me.TextRegenTime)
        Me.Daten.Controls.Add(Me.LabelRegen)
        Me.Daten.Controls.Add(Me.LabelWind)
        Me.Daten.Controls.Add(Me.TextWindTime)
        Me.Daten.Controls.Add(Me.LabelTempI)
        Me.Daten.Controls.Add(Me.TextTempITime)
        Me.Daten.Controls.Add(Me.TextTempATime)
        Me.Daten.Controls.Add(Me.LabelTempA)
        Me.Daten.Controls.Add(Me.TextRegen)
        Me.Daten.Controls.Add(Me.TextTempA)
        Me.Daten.Controls.Add(Me.TextHumA)
        Me.Daten.Controls.Add(Me.TextLuftd)
        Me.Daten.Controls.Add(Me.TextWind)
        Me.Daten.Controls.Add(Me.TextRicht)
        Me.Daten.Controls.Add(Me.TextTempI)
        resources.ApplyResources(Me.Daten, "Daten")
        Me.Daten.Name = "Daten"
        '
        'LabelRRate
        '
        resources.ApplyResources(Me.LabelRRate, "LabelRRate")
        Me.LabelRRate.Name = "LabelRRate"
        '
        'TextRRate
        '
        resources.ApplyResources(Me.TextRRate, "TextRRate")
        Me.TextRRate.Name = "TextRRate"
        Me.TextRRate.ReadOnly = True
        '
        'TextDebug1
        '
        resources.ApplyResources(Me.TextDebug1, "TextDebug1")
        Me.TextDebug1.Name = "TextDebug1"
        Me.TextDebug1.ReadOnly = True
        '
        'TextData1
        '
        resources.ApplyResources(Me.TextData1, "TextData1")
        Me.TextData1.Name = "TextData1"
        Me.TextData1.ReadOnly = True
        '
        'LabelDBUV
        '
        resources.ApplyResources(Me.LabelDBUV, "LabelDBUV")
        Me.LabelDBUV.Name = "LabelDBUV"
        '
        'LabelDBSolar
        '
        resources.ApplyResources(Me.LabelDBSolar, "LabelDBSolar")
        Me.LabelDBSolar.Name = "LabelDBSolar"
        '
        'TextRFSolar
        '
        resources.ApplyResources(Me.TextRFSolar, "TextRFSolar")
        Me.TextRFSolar.Name = "TextRFSolar"
        Me.TextRFSolar.ReadOnly = True
        '
        'TextRFUV
        '
        resources.ApplyResources(Me.TextRFUV, "TextRFUV")
        Me.TextRFUV.Name = "TextRFUV"
        Me.TextRFUV.ReadOnly = True
        '
        'LabelSolareh
        '
        resources.ApplyResources(Me.LabelSolareh, "LabelSolareh")
        Me.LabelSolareh.Name = "LabelSolareh"
        '
        'LabelUVeh
        '
        resources.ApplyResources(Me.LabelUVeh, "LabelUVeh")
        Me.LabelUVeh.Name = "LabelUVeh"
        '
        'TextUVTime
        '
        resources.ApplyResources(Me.TextUVTime, "TextUVTime")
        Me.TextUVTime.Name = "TextUVTime"
        Me.TextUVTime.ReadOnly = True
        '
        'TextSolarTime
        '
        resources.ApplyResources(Me.TextSolarTime, "TextSolarTime")
        Me.TextSolarTime.Name = "TextSolarTime"
        Me.TextSolarTime.ReadOnly = True
        '
        'LabelUV
        '
        resources.ApplyResources(Me.LabelUV, "LabelUV")
        Me.LabelUV.Name = "LabelUV"
        '
        'LabelSolar
        '
        resources.ApplyResources(Me.LabelSolar, "LabelSolar")
        Me.LabelSolar.Name = "LabelSolar"
        '
        'TextUV
        '
        resources.ApplyResources(Me.TextUV, "TextUV")
        Me.TextUV.Name = "TextUV"
        Me.TextUV.ReadOnly = True
        '
        'TextSolar
        '
        resources.ApplyResources(Me.TextSolar, "TextSolar")
        Me.TextSolar.Name = "TextSolar"
        Me.TextSolar.ReadOnly = True
        '
        'LabelDBWind
        '
        resources.ApplyResources(Me.LabelDBWind, "LabelDBWind")
        Me.LabelDBWind.Name = "LabelDBWind"
        '
        'LabelDBRegen
        '
        resources.ApplyResources(Me.LabelDBRegen, "LabelDBRegen")
        Me.LabelDBRegen.Name = "LabelDBRegen"
        '
        'LabelDBAussen
        '
        resources.ApplyResources(Me.LabelDBAussen, "LabelDBAussen")
        Me.LabelDBAussen.Name = "LabelDBAussen"
        '
        'TextRFRegen
        '
        resources.ApplyResources(Me.TextRFRegen, "TextRFRegen")
        Me.TextRFRegen.Name = "TextRFRegen"
        Me.TextRFRegen.ReadOnly = True
        '
        'LabelLufdRel
        '
        resources.ApplyResources(Me.LabelLufdRel, "LabelLufdRel")
        Me.LabelLufdRel.Name = "LabelLufdRel"
        '
        'TextLuftdRel
        '
        resources.ApplyResources(Me.TextLuftdRel, "TextLuftdRel")
        Me.TextLuftdRel.Name = "TextLuftdRel"
        Me.TextLuftdRel.ReadOnly = True
        '
        'TextRFWind
        '
        resources.ApplyResources(Me.TextRFWind, "TextRFWind")
        Me.TextRFWind.Name = "TextRFWind"
        Me.TextRFWind.ReadOnly = True
        '
        'TextRFAussen
        '
        resources.ApplyResources(Me.TextRFAussen, "TextRFAussen")
        Me.TextRFAussen.Name = "TextRFAussen"
        Me.TextRFAussen.ReadOnly = True
        '
        'LabelGustdireh
        '
        resources.ApplyResources(Me.LabelGustdireh, "LabelGustdireh")
        Me.LabelGustdireh.Name = "LabelGustdireh"
        '
        'LabelGusteh
        '
        resources.ApplyResources(Me.LabelGusteh, "LabelGusteh")
        Me.LabelGusteh.Name = "LabelGusteh"
        '
        'TextGustTime
        '
        resources.ApplyResources(Me.TextGustTime, "TextGustTime")
        Me.TextGustTime.Name = "TextGustTime"
        Me.TextGustTime.ReadOnly = True
        '
        'TextBoxGust
        '
        resources.ApplyResources(Me.TextBoxGust, "TextBoxGust")
        Me.TextBoxGust.Name = "TextBoxGust"
        Me.TextBoxGust.ReadOnly = True
        '
        'TextBoxGustdir
        '
        resources.ApplyResources(Me.TextBoxGustdir, "TextBoxGustdir")
        Me.TextBoxGustdir.Name = "TextBoxGustdir"
        Me.TextBoxGustdir.ReadOnly = True
        '
        'LabelGust
        '
        resources.ApplyResources(Me.LabelGust, "LabelGust")
        Me.LabelGust.Name = "LabelGust"
        '
        'LabelLuftfeh
        '
        resources.ApplyResources(Me.LabelLuftfeh, "LabelLuftfeh")
        Me.LabelLuftfeh.Name = "LabelLuftfeh"
        '
        'LabelWindReh
        '
        resources.ApplyResources(Me.LabelWindReh, "LabelWindReh")
        Me.LabelWindReh.Name = "LabelWindReh"
        '
        'LabelLuftdeh
        '
        resources.ApplyResources(Me.LabelLuftdeh, "LabelLuftdeh")
        Me.LabelLuftdeh.Name = "LabelLuftdeh"
        '
        'LabelRegeneh
        '
        resources.ApplyResources(Me.LabelRegeneh, "LabelRegeneh")
        Me.LabelRegeneh.Name = "LabelRegeneh"
        '
        'LabelWindeh
        '
        resources.ApplyResources(Me.LabelWindeh, "LabelWindeh")
        Me.LabelWindeh.Name = "LabelWindeh"
        '
        'LabelTempAeh
        '
        resources.ApplyResources(Me.LabelTempAeh, "LabelTempAeh")
        Me.LabelTempAeh.Name = "LabelTempAeh"
        '
        'LabelTempIeh
        '
        resources.ApplyResources(Me.LabelTempIeh, "LabelTempIeh")
        Me.LabelTempIeh.Name = "LabelTempIeh"
        '
        'LabelOK
        '
        resources.ApplyResources(Me.LabelOK, "LabelOK")
        Me.LabelOK.Name = "LabelOK"
        '
        'TextOK
        '
        resources.ApplyResources(Me.TextOK, "TextOK")
        Me.TextOK.Name = "TextOK"
        Me.TextOK.ReadOnly = True
        '
        'TextRegenTime
        '
        resources.ApplyResources(Me.TextRegenTime, "TextRegenTime")
        Me.TextRegenTime.Name = "TextRegenTime"
        Me.TextRegenTime.ReadOnly = True
        '
        'LabelRegen
        '
        resources.ApplyResources(Me.LabelRegen, "LabelRegen")
        Me.LabelRegen.Name = "LabelRegen"
        '
        'LabelWind
        '
        resources.ApplyResources(Me.LabelWind, "LabelWind")
        Me.LabelWind.Name = "LabelWind"
        '
        'TextWindTime
        '
        resources.ApplyResources(Me.TextWindTime, "TextWindTime")
        Me.TextWindTime.Name = "TextWindTime"
        Me.TextWindTime.ReadOnly = True
        '
        'LabelTempI
        '
        resources.ApplyResources(Me.LabelTempI, "LabelTempI")
        Me.LabelTempI.Name = "LabelTempI"
        '
        'TextTempITime
        '
        resources.ApplyResources(Me.TextTempITime, "TextTempITime")
        Me.TextTempITime.Name = "TextTempITime"
        Me.TextTempITime.ReadOnly = True
        '
        'TextTempATime
        '
        resources.ApplyResources(Me.TextTempATime, "TextTempATime")
        Me.TextTempATime.Name = "TextTempATime"
        Me.TextTempATime.ReadOnly = True
        '
        'LabelTempA
        '
        resources.ApplyResources(Me.LabelTempA, "LabelTempA")
        Me.LabelTempA.Name = "LabelTempA"
        '
        'TextRegen
        '
        resources.ApplyResources(Me.TextRegen, "TextRegen")
        Me.TextRegen.Name = "TextRegen"
        '
        'TextTempA
        '
        resources.ApplyResources(Me.TextTempA, "TextTempA")
        Me.TextTempA.Name = "TextTempA"
        Me.TextTempA.ReadOnly = True
        '
        'TextHumA
        '
        resources.ApplyResources(Me.TextHumA, "TextHumA")
        Me.TextHumA.Name = "TextHumA"
        Me.TextHumA.ReadOnly = True
        '
        'TextLuftd
        '
        resources.ApplyResources(Me.TextLuftd, "TextLuftd")
        Me.TextLuftd.Name = "TextLuftd"
        Me.TextLuftd.ReadOnly = True
        '
        'TextWind
        '
        resources.ApplyResources(Me.TextWind, "TextWind")
        Me.TextWind.Name = "TextWind"
        Me.TextWind.ReadOnly = True
        '
        'TextRicht
        '
        resources.ApplyResources(Me.TextRicht, "TextRicht")
        Me.TextRicht.Name = "TextRicht"
        Me.TextRicht.ReadOnly = True
        '
        'TextTempI
        '
        resources.ApplyResources(Me.TextTempI, "TextTempI")
        Me.TextTempI.Name = "TextTempI"
        Me.TextTempI.ReadOnly = True
        '
        'Zusatzsensoren
        '
        Me.Zusatzsensoren.BackColor = System.Drawing.Color.Azure
        resources.ApplyResources(Me.Zusatzsensoren, "Zusatzsensoren")
        Me.Zusatzsensoren.Name = "Zusatzsensoren"
        '
        'Einstellungen
        '
        Me.Einstellungen.BackColor = System.Drawing.Color.Azure
        Me.Einstellungen.Controls.Add(Me.ComboBoxAWBodens)
        Me.Einstellungen.Controls.Add(Me.LabelAWBodens)
        Me.Einstellungen.Controls.Add(Me.LabelTempkorreh)
        Me.Einstellungen.Controls.Add(Me.TextBoxTempkorr)
        Me.Einstellungen.Controls.Add(Me.LabelTempKorr)
        Me.Einstellungen.Controls.Add(Me.ButtonVerzeichnis)
        Me.Einstellungen.Controls.Add(Me.TextBoxDebugPath)
        Me.Einstellungen.Controls.Add(Me.CheckBoxDebug)
        Me.Einstellungen.Controls.Add(LabelDubug)
        Me.Einstellungen.Controls.Add(Me.LabelSave)
        Me.Einstellungen.Controls.Add(Me.TextBoxAWfastlink)
        Me.Einstellungen.Controls.Add(Me.Label1)
        Me.Einstellungen.Controls.Add(Me.TextBoxAWpass)
        Me.Einstellungen.Controls.Add(Me.TextBoxAWUser)
        Me.Einstellungen.Controls.Add(Me.Label3)
        Me.Einstellungen.Controls.Add(Me.Label4)
        Me.Einstellungen.Controls.Add(Me.ComboRFModus)
        Me.Einstellungen.Controls.Add(LabelRFModus)
        Me.Einstellungen.Controls.Add(Me.ComboTransmitter2)
        Me.Einstellungen.Controls.Add(Me.ComboTransmitter3)
        Me.Einstellungen.Controls.Add(Me.ComboTransmitter4)
        Me.Einstellungen.Controls.Add(Me.ComboTransmitter5)
        Me.Einstellungen.Controls.Add(Me.ComboTransmitter6)
        Me.Einstellungen.Controls.Add(Me.ComboTransmitter7)
        Me.Einstellungen.Controls.Add(Me.ComboTransmitter8)
        Me.Einstellungen.Controls.Add(Me.LabelCom)
        Me.Einstellungen.Controls.Add(Me.ComboTransmitter1)
        Me.Einstellungen.Controls.Add(Me.LabelTransmitter2)
        Me.Einstellungen.Controls.Add(Me.LabelTransmitter3)
        Me.Einstellungen.Controls.Add(Me.LabelTransmitter4)
        Me.Einstellungen.Controls.Add(Me.LabelTransmitter5)
        Me.Einstellungen.Controls.Add(Me.LabelTransmitter6)
        Me.Einstellungen.Controls.Add(Me.LabelTransmitter7)
        Me.Einstellungen.Controls.Add(Me.LabelTransmitter8)
        Me.Einstellungen.Controls.Add(Me.LabelTransmitter1)
        Me.Einstellungen.Controls.Add(Me.ComboRFEmpf)
        Me.Einstellungen.Controls.Add(Me.LabelRFEmpf)
        Me.Einstellungen.Controls.Add(Me.LabelLuftdkorreh)
        Me.Einstellungen.Controls.Add(Me.LabelStathoeheeh)
        Me.Einstellungen.Controls.Add(Me.TextBoxLufdkorr)
        Me.Einstellungen.Controls.Add(Me.TextBoxStatHoehe)
        Me.Einstellungen.Controls.Add(Me.LabelLuftdkorr)
        Me.Einstellungen.Controls.Add(Me.LabelStathoehe)
        Me.Einstellungen.Controls.Add(Me.ComboFunkBB)
        Me.Einstellungen.Controls.Add(Me.LabelFunkBB)
        Me.Einstellungen.Controls.Add(Me.ComboCOM)
        Me.Einstellungen.Controls.Add(Me.PictureBoxAWpassstatus)
        Me.Einstellungen.Controls.Add(Me.PictureBoxAWfastlinkstat)
        Me.Einstellungen.Controls.Add(Me.PictureBoxSave)
        resources.ApplyResources(Me.Einstellungen, "Einstellungen")
        Me.Einstellungen.Name = "Einstellungen"
        '
        'ComboBoxAWBodens
        '
        Me.ComboBoxAWBodens.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxAWBodens, "ComboBoxAWBodens")
        Me.ComboBoxAWBodens.Name = "ComboBoxAWBodens"
        '
        'LabelAWBodens
        '
        resources.ApplyResources(Me.LabelAWBodens, "LabelAWBodens")
        Me.LabelAWBodens.Name = "LabelAWBodens"
        '
        'LabelTempkorreh
        '
        resources.ApplyResources(Me.LabelTempkorreh, "LabelTempkorreh")
        Me.LabelTempkorreh.Name = "LabelTempkorreh"
        '
        'TextBoxTempkorr
        '
        resources.ApplyResources(Me.TextBoxTempkorr, "TextBoxTempkorr")
        Me.TextBoxTempkorr.Name = "TextBoxTempkorr"
        '
        'LabelTempKorr
        '
        resources.ApplyResources(Me.LabelTempKorr, "LabelTempKorr")
        Me.LabelTempKorr.Name = "LabelTempKorr"
        '
        'ButtonVerzeichnis
        '
        resources.ApplyResources(Me.ButtonVerzeichnis, "ButtonVerzeichnis")
        Me.ButtonVerzeichnis.Name = "ButtonVerzeichnis"
        Me.ButtonVerzeichnis.UseVisualStyleBackColor = True
        '
        'TextBoxDebugPath
        '
        resources.ApplyResources(Me.TextBoxDebugPath, "TextBoxDebugPath")
        Me.TextBoxDebugPath.Name = "TextBoxDebugPath"
        '
        'CheckBoxDebug
        '
        resources.ApplyResources(Me.CheckBoxDebug, "CheckBoxDebug")
        Me.CheckBoxDebug.Name = "CheckBoxDebug"
        Me.CheckBoxDebug.UseVisualStyleBackColor = True
        '
        'LabelSave
        '
        resources.ApplyResources(Me.LabelSave, "LabelSave")
        Me.LabelSave.Name = "LabelSave"
        '
        'TextBoxAWfastlink
        '
        resources.ApplyResources(Me.TextBoxAWfastlink, "TextBoxAWfastlink")
        Me.TextBoxAWfastlink.Name = "TextBoxAWfastlink"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TextBoxAWpass
        '
        resources.ApplyResources(Me.TextBoxAWpass, "TextBoxAWpass")
        Me.TextBoxAWpass.Name = "TextBoxAWpass"
        '
        'TextBoxAWUser
        '
        resources.ApplyResources(Me.TextBoxAWUser, "TextBoxAWUser")
        Me.TextBoxAWUser.Name = "TextBoxAWUser"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'ComboRFModus
        '
        Me.ComboRFModus.FormattingEnabled = True
        Me.ComboRFModus.Items.AddRange(New Object() {resources.GetString("ComboRFModus.Items"), resources.GetString("ComboRFModus.Items1"), resources.GetString("ComboRFModus.Items2")})
        resources.ApplyResources(Me.ComboRFModus, "ComboRFModus")
        Me.ComboRFModus.Name = "ComboRFModus"
        '
        'ComboTransmitter2
        '
        Me.ComboTransmitter2.FormattingEnabled = True
        Me.ComboTransmitter2.Items.AddRange(New Object() {resources.GetString("ComboTransmitter2.Items"), resources.GetString("ComboTransmitter2.Items1"), resources.GetString("ComboTransmitter2.Items2"), resources.GetString("ComboTransmitter2.Items3"), resources.GetString("ComboTransmitter2.Items4"), resources.GetString("ComboTransmitter2.Items5"), resources.GetString("ComboTransmitter2.Items6"), resources.GetString("ComboTransmitter2.Items7"), resources.GetString("ComboTransmitter2.Items8")})
        resources.ApplyResources(Me.ComboTransmitter2, "ComboTransmitter2")
        Me.ComboTransmitter2.Name = "ComboTransmitter2"
        '
        'ComboTransmitter3
        '
        Me.ComboTransmitter3.FormattingEnabled = True
        Me.ComboTransmitter3.Items.AddRange(New Object() {resources.GetString("ComboTransmitter3.Items"), resources.GetString("ComboTransmitter3.Items1"), resources.GetString("ComboTransmitter3.Items2"), resources.GetString("ComboTransmitter3.Items3"), resources.GetString("ComboTransmitter3.Items4"), resources.GetString("ComboTransmitter3.Items5"), resources.GetString("ComboTransmitter3.Items6"), resources.GetString("ComboTransmitter3.Items7"), resources.GetString("ComboTransmitter3.Items8")})
        resources.ApplyResources(Me.ComboTransmitter3, "ComboTransmitter3")
        Me.ComboTransmitter3.Name = "ComboTransmitter3"
        '
        'ComboTransmitter4
        '
        Me.ComboTransmitter4.FormattingEnabled = True
        Me.ComboTransmitter4.Items.AddRange(New Object() {resources.GetString("ComboTransmitter4.Items"), resources.GetString("ComboTransmitter4.Items1"), resources.GetString("ComboTransmitter4.Items2"), resources.GetString("ComboTransmitter4.Items3"), resources.GetString("ComboTransmitter4.Items4"), resources.GetString("ComboTransmitter4.Items5"), resources.GetString("ComboTransmitter4.Items6"), resources.GetString("ComboTransmitter4.Items7"), resources.GetString("ComboTransmitter4.Items8")})
        resources.ApplyResources(Me.ComboTransmitter4, "ComboTransmitter4")
        Me.ComboTransmitter4.Name = "ComboTransmitter4"
        '
        'ComboTransmitter5
        '
        Me.ComboTransmitter5.FormattingEnabled = True
        Me.ComboTransmitter5.Items.AddRange(New Object() {resources.GetString("ComboTransmitter5.Items"), resources.GetString("ComboTransmitter5.Items1"), resources.GetString("ComboTransmitter5.Items2"), resources.GetString("ComboTransmitter5.Items3"), resources.GetString("ComboTransmitter5.Items4"), resources.GetString("ComboTransmitter5.Items5"), resources.GetString("ComboTransmitter5.Items6"), resources.GetString("ComboTransmitter5.Items7"), resources.GetString("ComboTransmitter5.Items8")})
        resources.ApplyResources(Me.ComboTransmitter5, "ComboTransmitter5")
        Me.ComboTransmitter5.Name = "ComboTransmitter5"
        '
        'ComboTransmitter6
        '
        Me.ComboTransmitter6.FormattingEnabled = True
        Me.ComboTransmitter6.Items.AddRange(New Object() {resources.GetString("ComboTransmitter6.Items"), resources.GetString("ComboTransmitter6.Items1"), resources.GetString("ComboTransmitter6.Items2"), resources.GetString("ComboTransmitter6.Items3"), resources.GetString("ComboTransmitter6.Items4"), resources.GetString("ComboTransmitter6.Items5"), resources.GetString("ComboTransmitter6.Items6"), resources.GetString("ComboTransmitter6.Items7"), resources.GetString("ComboTransmitter6.Items8")})
        resources.ApplyResources(Me.ComboTransmitter6, "ComboTransmitter6")
        Me.ComboTransmitter6.Name = "ComboTransmitter6"
        '
        'ComboTransmitter7
        '
        Me.ComboTransmitter7.FormattingEnabled = True
        Me.ComboTransmitter7.Items.AddRange(New Object() {resources.GetString("ComboTransmitter7.Items"), resources.GetString("ComboTransmitter7.Items1"), resources.GetString("ComboTransmitter7.Items2"), resources.GetString("ComboTransmitter7.Items3"), resources.GetString("ComboTransmitter7.Items4"), resources.GetString("ComboTransmitter7.Items5"), resources.GetString("ComboTransmitter7.Items6"), resources.GetString("ComboTransmitter7.Items7"), resources.GetString("ComboTransmitter7.Items8")})
        resources.ApplyResources(Me.ComboTransmitter7, "ComboTransmitter7")
        Me.ComboTransmitter7.Name = "ComboTransmitter7"
        '
        'ComboTransmitter8
        '
        Me.ComboTransmitter8.FormattingEnabled = True
        Me.ComboTransmitter8.Items.AddRange(New Object() {resources.GetString("ComboTransmitter8.Items"), resources.GetString("ComboTransmitter8.Items1"), resources.GetString("ComboTransmitter8.Items2"), resources.GetString("ComboTransmitter8.Items3"), resources.GetString("ComboTransmitter8.Items4"), resources.GetString("ComboTransmitter8.Items5"), resources.GetString("ComboTransmitter8.Items6"), resources.GetString("ComboTransmitter8.Items7"), resources.GetString("ComboTransmitter8.Items8")})
        resources.ApplyResources(Me.ComboTransmitter8, "ComboTransmitter8")
        Me.ComboTransmitter8.Name = "ComboTransmitter8"
        '
        'LabelCom
        '
        resources.ApplyResources(Me.LabelCom, "LabelCom")
        Me.LabelCom.Name = "LabelCom"
        '
        'ComboTransmitter1
        '
        Me.ComboTransmitter1.FormattingEnabled = True
        Me.ComboTransmitter1.Items.AddRange(New Object() {resources.GetString("ComboTransmitter1.Items"), resources.GetString("ComboTransmitter1.Items1"), resources.GetString("ComboTransmitter1.Items2"), resources.GetString("ComboTransmitter1.Items3"), resources.GetString("ComboTransmitter1.Items4"), resources.GetString("ComboTransmitter1.Items5"), resources.GetString("ComboTransmitter1.Items6"), resources.GetString("ComboTransmitter1.Items7"), resources.GetString("ComboTransmitter1.Items8")})
        resources.ApplyResources(Me.ComboTransmitter1, "ComboTransmitter1")
        Me.ComboTransmitter1.Name = "ComboTransmitter1"
        '
        'LabelTransmitter2
        '
        resources.ApplyResources(Me.LabelTransmitter2, "LabelTransmitter2")
        Me.LabelTransmitter2.Name = "LabelTransmitter2"
        '
        'LabelTransmitter3
        '
        resources.ApplyResources(Me.LabelTransmitter3, "LabelTransmitter3")
        Me.LabelTransmitter3.Name = "LabelTransmitter3"
        '
        'LabelTransmitter4
        '
        resources.ApplyResources(Me.LabelTransmitter4, "LabelTransmitter4")
        Me.LabelTransmitter4.Name = "LabelTransmitter4"
        '
        'LabelTransmitter5
        '
        resources.ApplyResources(Me.LabelTransmitter5, "LabelTransmitter5")
        Me.LabelTransmitter5.Name = "LabelTransmitter5"
        '
        'LabelTransmitter6
        '
        resources.ApplyResources(Me.LabelTransmitter6, "LabelTransmitter6")
        Me.LabelTransmitter6.Name = "LabelTransmitter6"
        '
        'LabelTransmitter7
        '
        resources.ApplyResources(Me.LabelTransmitter7, "LabelTransmitter7")
        Me.LabelTransmitter7.Name = "LabelTransmitter7"
        '
        'LabelTransmitter8
        '
        resources.ApplyResources(Me.LabelTransmitter8, "LabelTransmitter8")
        Me.LabelTransmitter8.Name = "LabelTransmitter8"
        '
        'LabelTransmitter1
        '
        resources.ApplyResources(Me.LabelTransmitter1, "LabelTransmitter1")
        Me.LabelTransmitter1.Name = "LabelTransmitter1"
        '
        'ComboRFEmpf
        '
        Me.ComboRFEmpf.FormattingEnabled = True
        Me.ComboRFEmpf.Items.AddRange(New Object() {resources.GetString("ComboRFEmpf.Items"), resources.GetString("ComboRFEmpf.Items1"), resources.GetString("ComboRFEmpf.Items2"), resources.GetString("ComboRFEmpf.Items3"), resources.GetString("ComboRFEmpf.Items4"), resources.GetString("ComboRFEmpf.Items5"), resources.GetString("ComboRFEmpf.Items6"), resources.GetString("ComboRFEmpf.Items7"), resources.GetString("ComboRFEmpf.Items8"), resources.GetString("ComboRFEmpf.Items9"), resources.GetString("ComboRFEmpf.Items10"), resources.GetString("ComboRFEmpf.Items11"), resources.GetString("ComboRFEmpf.Items12"), resources.GetString("ComboRFEmpf.Items13"), resources.GetString("ComboRFEmpf.Items14"), resources.GetString("ComboRFEmpf.Items15")})
        resources.ApplyResources(Me.ComboRFEmpf, "ComboRFEmpf")
        Me.ComboRFEmpf.Name = "ComboRFEmpf"
        '
        'LabelRFEmpf
        '
        resources.ApplyResources(Me.LabelRFEmpf, "LabelRFEmpf")
        Me.LabelRFEmpf.Name = "LabelRFEmpf"
        '
        'LabelLuftdkorreh
        '
        resources.ApplyResources(Me.LabelLuftdkorreh, "LabelLuftdkorreh")
        Me.LabelLuftdkorreh.Name = "LabelLuftdkorreh"
        '
        'LabelStathoeheeh
        '
        resources.ApplyResources(Me.LabelStathoeheeh, "LabelStathoeheeh")
        Me.LabelStathoeheeh.Name = "LabelStathoeheeh"
        '
        'TextBoxLufdkorr
        '
        resources.ApplyResources(Me.TextBoxLufdkorr, "TextBoxLufdkorr")
        Me.TextBoxLufdkorr.Name = "TextBoxLufdkorr"
        '
        'TextBoxStatHoehe
        '
        resources.ApplyResources(Me.TextBoxStatHoehe, "TextBoxStatHoehe")
        Me.TextBoxStatHoehe.Name = "TextBoxStatHoehe"
        '
        'LabelLuftdkorr
        '
        resources.ApplyResources(Me.LabelLuftdkorr, "LabelLuftdkorr")
        Me.LabelLuftdkorr.Name = "LabelLuftdkorr"
        '
        'LabelStathoehe
        '
        resources.ApplyResources(Me.LabelStathoehe, "LabelStathoehe")
        Me.LabelStathoehe.Name = "LabelStathoehe"
        '
        'ComboFunkBB
        '
        Me.ComboFunkBB.FormattingEnabled = True
        Me.ComboFunkBB.Items.AddRange(New Object() {resources.GetString("ComboFunkBB.Items"), resources.GetString("ComboFunkBB.Items1"), resources.GetString("ComboFunkBB.Items2")})
        resources.ApplyResources(Me.ComboFunkBB, "ComboFunkBB")
        Me.ComboFunkBB.Name = "ComboFunkBB"
        '
        'LabelFunkBB
        '
        resources.ApplyResources(Me.LabelFunkBB, "LabelFunkBB")
        Me.LabelFunkBB.Name = "LabelFunkBB"
        '
        'ComboCOM
        '
        Me.ComboCOM.FormattingEnabled = True
        resources.ApplyResources(Me.ComboCOM, "ComboCOM")
        Me.ComboCOM.Name = "ComboCOM"
        '
        'PictureBoxAWpassstatus
        '
        Me.PictureBoxAWpassstatus.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxAWpassstatus, "PictureBoxAWpassstatus")
        Me.PictureBoxAWpassstatus.Name = "PictureBoxAWpassstatus"
        Me.PictureBoxAWpassstatus.TabStop = False
        '
        'PictureBoxAWfastlinkstat
        '
        Me.PictureBoxAWfastlinkstat.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxAWfastlinkstat, "PictureBoxAWfastlinkstat")
        Me.PictureBoxAWfastlinkstat.Name = "PictureBoxAWfastlinkstat"
        Me.PictureBoxAWfastlinkstat.TabStop = False
        '
        'PictureBoxSave
        '
        Me.PictureBoxSave.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxSave, "PictureBoxSave")
        Me.PictureBoxSave.Name = "PictureBoxSave"
        Me.PictureBoxSave.TabStop = False
        '
        'WSWIN
        '
        Me.WSWIN.BackColor = System.Drawing.Color.Azure
        Me.WSWIN.Controls.Add(Me.TextBoxWSWINaktudate)
        Me.WSWIN.Controls.Add(LabelWSWINaktu)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor18)
        Me.WSWIN.Controls.Add(Me.LabelWSWINHumOut)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN10)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor30)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor31)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor32)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN16)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN17)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN18)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSoilM4)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSoilM3)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSoilM2)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor26)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor27)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor28)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor29)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN12)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN13)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN14)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN15)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor25)
        Me.WSWIN.Controls.Add(Me.Label17)
        Me.WSWIN.Controls.Add(Me.Label18)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSoilM1)
        Me.WSWIN.Controls.Add(Me.LabelWSWINLeaf4)
        Me.WSWIN.Controls.Add(Me.LabelWSWINLeaf3)
        Me.WSWIN.Controls.Add(Me.LabelWSWINLeaf2)
        Me.WSWIN.Controls.Add(Me.LabelWSWINLeaf1)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN11)
        Me.WSWIN.Controls.Add(LabelWSWINactive)
        Me.WSWIN.Controls.Add(Me.ButtonWSWINExportpfad)
        Me.WSWIN.Controls.Add(Me.TextBoxWSWINExportpfad)
        Me.WSWIN.Controls.Add(Me.CheckBoxWSWINactive)
        Me.WSWIN.Controls.Add(LabelWSWINWxportpfad)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor13)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor14)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor15)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor16)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN6)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN7)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN8)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN9)
        Me.WSWIN.Controls.Add(Me.LabelWSWINTempSoil4)
        Me.WSWIN.Controls.Add(Me.LabelWSWINTempSoil3)
        Me.WSWIN.Controls.Add(Me.LabelWSWINTempSoil2)
        Me.WSWIN.Controls.Add(Me.LabelWSWINTempSoil1)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor3)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor4)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor5)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor6)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN2)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN3)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN4)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN5)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensor2)
        Me.WSWIN.Controls.Add(Me.LabelWSWINSensorHead)
        Me.WSWIN.Controls.Add(Me.LabelWSWINIdHeader)
        Me.WSWIN.Controls.Add(Me.LabelWSWINTemp5)
        Me.WSWIN.Controls.Add(Me.LabelWSWINTemp4)
        Me.WSWIN.Controls.Add(Me.LabelWSWINTemp3)
        Me.WSWIN.Controls.Add(Me.LabelWSWINTemp2)
        Me.WSWIN.Controls.Add(Me.LabelWSWINTempA)
        Me.WSWIN.Controls.Add(Me.ComboBoxWSWIN1)
        resources.ApplyResources(Me.WSWIN, "WSWIN")
        Me.WSWIN.Name = "WSWIN"
        '
        'TextBoxWSWINaktudate
        '
        Me.TextBoxWSWINaktudate.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxWSWINaktudate.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.TextBoxWSWINaktudate, "TextBoxWSWINaktudate")
        Me.TextBoxWSWINaktudate.Name = "TextBoxWSWINaktudate"
        Me.TextBoxWSWINaktudate.ReadOnly = True
        '
        'LabelWSWINSensor18
        '
        resources.ApplyResources(Me.LabelWSWINSensor18, "LabelWSWINSensor18")
        Me.LabelWSWINSensor18.Name = "LabelWSWINSensor18"
        '
        'LabelWSWINHumOut
        '
        resources.ApplyResources(Me.LabelWSWINHumOut, "LabelWSWINHumOut")
        Me.LabelWSWINHumOut.Name = "LabelWSWINHumOut"
        '
        'ComboBoxWSWIN10
        '
        Me.ComboBoxWSWIN10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN10.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN10, "ComboBoxWSWIN10")
        Me.ComboBoxWSWIN10.Name = "ComboBoxWSWIN10"
        '
        'LabelWSWINSensor30
        '
        resources.ApplyResources(Me.LabelWSWINSensor30, "LabelWSWINSensor30")
        Me.LabelWSWINSensor30.Name = "LabelWSWINSensor30"
        '
        'LabelWSWINSensor31
        '
        resources.ApplyResources(Me.LabelWSWINSensor31, "LabelWSWINSensor31")
        Me.LabelWSWINSensor31.Name = "LabelWSWINSensor31"
        '
        'LabelWSWINSensor32
        '
        resources.ApplyResources(Me.LabelWSWINSensor32, "LabelWSWINSensor32")
        Me.LabelWSWINSensor32.Name = "LabelWSWINSensor32"
        '
        'ComboBoxWSWIN16
        '
        Me.ComboBoxWSWIN16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN16.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN16, "ComboBoxWSWIN16")
        Me.ComboBoxWSWIN16.Name = "ComboBoxWSWIN16"
        '
        'ComboBoxWSWIN17
        '
        Me.ComboBoxWSWIN17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN17.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN17, "ComboBoxWSWIN17")
        Me.ComboBoxWSWIN17.Name = "ComboBoxWSWIN17"
        '
        'ComboBoxWSWIN18
        '
        Me.ComboBoxWSWIN18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN18.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN18, "ComboBoxWSWIN18")
        Me.ComboBoxWSWIN18.Name = "ComboBoxWSWIN18"
        '
        'LabelWSWINSoilM4
        '
        resources.ApplyResources(Me.LabelWSWINSoilM4, "LabelWSWINSoilM4")
        Me.LabelWSWINSoilM4.Name = "LabelWSWINSoilM4"
        '
        'LabelWSWINSoilM3
        '
        resources.ApplyResources(Me.LabelWSWINSoilM3, "LabelWSWINSoilM3")
        Me.LabelWSWINSoilM3.Name = "LabelWSWINSoilM3"
        '
        'LabelWSWINSoilM2
        '
        resources.ApplyResources(Me.LabelWSWINSoilM2, "LabelWSWINSoilM2")
        Me.LabelWSWINSoilM2.Name = "LabelWSWINSoilM2"
        '
        'LabelWSWINSensor26
        '
        resources.ApplyResources(Me.LabelWSWINSensor26, "LabelWSWINSensor26")
        Me.LabelWSWINSensor26.Name = "LabelWSWINSensor26"
        '
        'LabelWSWINSensor27
        '
        resources.ApplyResources(Me.LabelWSWINSensor27, "LabelWSWINSensor27")
        Me.LabelWSWINSensor27.Name = "LabelWSWINSensor27"
        '
        'LabelWSWINSensor28
        '
        resources.ApplyResources(Me.LabelWSWINSensor28, "LabelWSWINSensor28")
        Me.LabelWSWINSensor28.Name = "LabelWSWINSensor28"
        '
        'LabelWSWINSensor29
        '
        resources.ApplyResources(Me.LabelWSWINSensor29, "LabelWSWINSensor29")
        Me.LabelWSWINSensor29.Name = "LabelWSWINSensor29"
        '
        'ComboBoxWSWIN12
        '
        Me.ComboBoxWSWIN12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN12.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN12, "ComboBoxWSWIN12")
        Me.ComboBoxWSWIN12.Name = "ComboBoxWSWIN12"
        '
        'ComboBoxWSWIN13
        '
        Me.ComboBoxWSWIN13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN13.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN13, "ComboBoxWSWIN13")
        Me.ComboBoxWSWIN13.Name = "ComboBoxWSWIN13"
        '
        'ComboBoxWSWIN14
        '
        Me.ComboBoxWSWIN14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN14.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN14, "ComboBoxWSWIN14")
        Me.ComboBoxWSWIN14.Name = "ComboBoxWSWIN14"
        '
        'ComboBoxWSWIN15
        '
        Me.ComboBoxWSWIN15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN15.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN15, "ComboBoxWSWIN15")
        Me.ComboBoxWSWIN15.Name = "ComboBoxWSWIN15"
        '
        'LabelWSWINSensor25
        '
        resources.ApplyResources(Me.LabelWSWINSensor25, "LabelWSWINSensor25")
        Me.LabelWSWINSensor25.Name = "LabelWSWINSensor25"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'LabelWSWINSoilM1
        '
        resources.ApplyResources(Me.LabelWSWINSoilM1, "LabelWSWINSoilM1")
        Me.LabelWSWINSoilM1.Name = "LabelWSWINSoilM1"
        '
        'LabelWSWINLeaf4
        '
        resources.ApplyResources(Me.LabelWSWINLeaf4, "LabelWSWINLeaf4")
        Me.LabelWSWINLeaf4.Name = "LabelWSWINLeaf4"
        '
        'LabelWSWINLeaf3
        '
        resources.ApplyResources(Me.LabelWSWINLeaf3, "LabelWSWINLeaf3")
        Me.LabelWSWINLeaf3.Name = "LabelWSWINLeaf3"
        '
        'LabelWSWINLeaf2
        '
        resources.ApplyResources(Me.LabelWSWINLeaf2, "LabelWSWINLeaf2")
        Me.LabelWSWINLeaf2.Name = "LabelWSWINLeaf2"
        '
        'LabelWSWINLeaf1
        '
        resources.ApplyResources(Me.LabelWSWINLeaf1, "LabelWSWINLeaf1")
        Me.LabelWSWINLeaf1.Name = "LabelWSWINLeaf1"
        '
        'ComboBoxWSWIN11
        '
        Me.ComboBoxWSWIN11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN11.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN11, "ComboBoxWSWIN11")
        Me.ComboBoxWSWIN11.Name = "ComboBoxWSWIN11"
        '
        'ButtonWSWINExportpfad
        '
        resources.ApplyResources(Me.ButtonWSWINExportpfad, "ButtonWSWINExportpfad")
        Me.ButtonWSWINExportpfad.Name = "ButtonWSWINExportpfad"
        Me.ButtonWSWINExportpfad.UseVisualStyleBackColor = True
        '
        'TextBoxWSWINExportpfad
        '
        resources.ApplyResources(Me.TextBoxWSWINExportpfad, "TextBoxWSWINExportpfad")
        Me.TextBoxWSWINExportpfad.Name = "TextBoxWSWINExportpfad"
        '
        'CheckBoxWSWINactive
        '
        resources.ApplyResources(Me.CheckBoxWSWINactive, "CheckBoxWSWINactive")
        Me.CheckBoxWSWINactive.Name = "CheckBoxWSWINactive"
        Me.CheckBoxWSWINactive.UseVisualStyleBackColor = True
        '
        'LabelWSWINSensor13
        '
        resources.ApplyResources(Me.LabelWSWINSensor13, "LabelWSWINSensor13")
        Me.LabelWSWINSensor13.Name = "LabelWSWINSensor13"
        '
        'LabelWSWINSensor14
        '
        resources.ApplyResources(Me.LabelWSWINSensor14, "LabelWSWINSensor14")
        Me.LabelWSWINSensor14.Name = "LabelWSWINSensor14"
        '
        'LabelWSWINSensor15
        '
        resources.ApplyResources(Me.LabelWSWINSensor15, "LabelWSWINSensor15")
        Me.LabelWSWINSensor15.Name = "LabelWSWINSensor15"
        '
        'LabelWSWINSensor16
        '
        resources.ApplyResources(Me.LabelWSWINSensor16, "LabelWSWINSensor16")
        Me.LabelWSWINSensor16.Name = "LabelWSWINSensor16"
        '
        'ComboBoxWSWIN6
        '
        Me.ComboBoxWSWIN6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN6.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN6, "ComboBoxWSWIN6")
        Me.ComboBoxWSWIN6.Name = "ComboBoxWSWIN6"
        '
        'ComboBoxWSWIN7
        '
        Me.ComboBoxWSWIN7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN7.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN7, "ComboBoxWSWIN7")
        Me.ComboBoxWSWIN7.Name = "ComboBoxWSWIN7"
        '
        'ComboBoxWSWIN8
        '
        Me.ComboBoxWSWIN8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN8.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN8, "ComboBoxWSWIN8")
        Me.ComboBoxWSWIN8.Name = "ComboBoxWSWIN8"
        '
        'ComboBoxWSWIN9
        '
        Me.ComboBoxWSWIN9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN9.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN9, "ComboBoxWSWIN9")
        Me.ComboBoxWSWIN9.Name = "ComboBoxWSWIN9"
        '
        'LabelWSWINTempSoil4
        '
        resources.ApplyResources(Me.LabelWSWINTempSoil4, "LabelWSWINTempSoil4")
        Me.LabelWSWINTempSoil4.Name = "LabelWSWINTempSoil4"
        '
        'LabelWSWINTempSoil3
        '
        resources.ApplyResources(Me.LabelWSWINTempSoil3, "LabelWSWINTempSoil3")
        Me.LabelWSWINTempSoil3.Name = "LabelWSWINTempSoil3"
        '
        'LabelWSWINTempSoil2
        '
        resources.ApplyResources(Me.LabelWSWINTempSoil2, "LabelWSWINTempSoil2")
        Me.LabelWSWINTempSoil2.Name = "LabelWSWINTempSoil2"
        '
        'LabelWSWINTempSoil1
        '
        resources.ApplyResources(Me.LabelWSWINTempSoil1, "LabelWSWINTempSoil1")
        Me.LabelWSWINTempSoil1.Name = "LabelWSWINTempSoil1"
        '
        'LabelWSWINSensor3
        '
        resources.ApplyResources(Me.LabelWSWINSensor3, "LabelWSWINSensor3")
        Me.LabelWSWINSensor3.Name = "LabelWSWINSensor3"
        '
        'LabelWSWINSensor4
        '
        resources.ApplyResources(Me.LabelWSWINSensor4, "LabelWSWINSensor4")
        Me.LabelWSWINSensor4.Name = "LabelWSWINSensor4"
        '
        'LabelWSWINSensor5
        '
        resources.ApplyResources(Me.LabelWSWINSensor5, "LabelWSWINSensor5")
        Me.LabelWSWINSensor5.Name = "LabelWSWINSensor5"
        '
        'LabelWSWINSensor6
        '
        resources.ApplyResources(Me.LabelWSWINSensor6, "LabelWSWINSensor6")
        Me.LabelWSWINSensor6.Name = "LabelWSWINSensor6"
        '
        'ComboBoxWSWIN2
        '
        Me.ComboBoxWSWIN2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN2.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN2, "ComboBoxWSWIN2")
        Me.ComboBoxWSWIN2.Name = "ComboBoxWSWIN2"
        '
        'ComboBoxWSWIN3
        '
        Me.ComboBoxWSWIN3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN3.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN3, "ComboBoxWSWIN3")
        Me.ComboBoxWSWIN3.Name = "ComboBoxWSWIN3"
        '
        'ComboBoxWSWIN4
        '
        Me.ComboBoxWSWIN4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN4.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN4, "ComboBoxWSWIN4")
        Me.ComboBoxWSWIN4.Name = "ComboBoxWSWIN4"
        '
        'ComboBoxWSWIN5
        '
        Me.ComboBoxWSWIN5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN5.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN5, "ComboBoxWSWIN5")
        Me.ComboBoxWSWIN5.Name = "ComboBoxWSWIN5"
        '
        'LabelWSWINSensor2
        '
        resources.ApplyResources(Me.LabelWSWINSensor2, "LabelWSWINSensor2")
        Me.LabelWSWINSensor2.Name = "LabelWSWINSensor2"
        '
        'LabelWSWINSensorHead
        '
        resources.ApplyResources(Me.LabelWSWINSensorHead, "LabelWSWINSensorHead")
        Me.LabelWSWINSensorHead.Name = "LabelWSWINSensorHead"
        '
        'LabelWSWINIdHeader
        '
        resources.ApplyResources(Me.LabelWSWINIdHeader, "LabelWSWINIdHeader")
        Me.LabelWSWINIdHeader.Name = "LabelWSWINIdHeader"
        '
        'LabelWSWINTemp5
        '
        resources.ApplyResources(Me.LabelWSWINTemp5, "LabelWSWINTemp5")
        Me.LabelWSWINTemp5.Name = "LabelWSWINTemp5"
        '
        'LabelWSWINTemp4
        '
        resources.ApplyResources(Me.LabelWSWINTemp4, "LabelWSWINTemp4")
        Me.LabelWSWINTemp4.Name = "LabelWSWINTemp4"
        '
        'LabelWSWINTemp3
        '
        resources.ApplyResources(Me.LabelWSWINTemp3, "LabelWSWINTemp3")
        Me.LabelWSWINTemp3.Name = "LabelWSWINTemp3"
        '
        'LabelWSWINTemp2
        '
        resources.ApplyResources(Me.LabelWSWINTemp2, "LabelWSWINTemp2")
        Me.LabelWSWINTemp2.Name = "LabelWSWINTemp2"
        '
        'LabelWSWINTempA
        '
        resources.ApplyResources(Me.LabelWSWINTempA, "LabelWSWINTempA")
        Me.LabelWSWINTempA.Name = "LabelWSWINTempA"
        '
        'ComboBoxWSWIN1
        '
        Me.ComboBoxWSWIN1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWSWIN1.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxWSWIN1, "ComboBoxWSWIN1")
        Me.ComboBoxWSWIN1.Name = "ComboBoxWSWIN1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'TimerInit
        '
        Me.TimerInit.Interval = 5000
        '
        'TimerSend
        '
        Me.TimerSend.Interval = 300000.0R
        Me.TimerSend.SynchronizingObject = Me
        '
        'TimerUhrzeit
        '
        Me.TimerUhrzeit.Interval = 500.0R
        Me.TimerUhrzeit.SynchronizingObject = Me
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'FolderBrowserDialog2
        '
        Me.FolderBrowserDialog2.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'TimerWSWIN
        '
        Me.TimerWSWIN.Interval = 60000
        '
        'TimerWatchDog
        '
        Me.TimerWatchDog.Interval = 600000
        '
        'MainForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.TabControl1.ResumeLayout(False)
        Me.Info.ResumeLayout(False)
        Me.Info.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Daten.ResumeLayout(False)
        Me.Daten.PerformLayout()
        Me.Einstellungen.ResumeLayout(False)
        Me.Einstellungen.PerformLayout()
        CType(Me.PictureBoxAWpassstatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxAWfastlinkstat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WSWIN.ResumeLayout(False)
        Me.WSWIN.PerformLayout()
        CType(Me.TimerSend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerUhrzeit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
