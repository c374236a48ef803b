Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelSolareh As System.Windows.Forms.Label
    Friend WithEvents LabelUVeh As System.Windows.Forms.Label
    Friend WithEvents TextUVTime As System.Windows.Forms.TextBox
    Friend WithEvents TextSolarTime As System.Windows.Forms.TextBox
    Friend WithEvents LabelUV As System.Windows.Forms.Label
    Friend WithEvents LabelSolar As System.Windows.Forms.Label
    Friend WithEvents TextUV As System.Windows.Forms.TextBox
    Friend WithEvents TextSolar As System.Windows.Forms.TextBox
    Friend WithEvents LabelCom As System.Windows.Forms.Label
    Friend WithEvents TextData1 As System.Windows.Forms.TextBox
    Friend WithEvents TextDebug1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboTransmitter2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboTransmitter3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboTransmitter4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboTransmitter5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboTransmitter6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboTransmitter7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboTransmitter8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboRFModus As System.Windows.Forms.ComboBox
    Friend WithEvents TimerSend As System.Timers.Timer
    Friend WithEvents LabelRRate As System.Windows.Forms.Label
    Friend WithEvents TextRRate As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAWfastlink As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAWpass As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAWUser As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxSave As System.Windows.Forms.PictureBox
    Friend WithEvents LabelSave As System.Windows.Forms.Label
    Friend WithEvents PictureBoxAWfastlinkstat As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxAWpassstatus As System.Windows.Forms.PictureBox
    Friend WithEvents TimerUhrzeit As System.Timers.Timer
    Friend WithEvents CheckBoxDebug As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonVerzeichnis As System.Windows.Forms.Button
    Friend WithEvents TextBoxDebugPath As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

    Friend WithEvents WSWIN As System.Windows.Forms.TabPage

    Friend WithEvents LabelWSWINSensor3 As System.Windows.Forms.Label
    Friend WithEvents LabelWSWINSensor4 As System.Windows.Forms.Label
    Friend WithEvents LabelWSWINSensor5 As System.Windows.Forms.Label
    Friend WithEvents LabelWSWINSensor6 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxWSWIN2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxWSWIN3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxWSWIN4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxWSWIN5 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelWSWINSensor2 As System.Windows.Forms.Label
    Friend WithEvents LabelWSWINSensorHead As System.Windows.Forms.Label
    Friend WithEvents LabelWSWINIdHeader As System.Windows.Forms.Label
    Friend WithEvents LabelWSWINTemp5 As System.Windows.Forms.Label
    Friend WithEvents LabelWSWINTemp4 As System.Windows.Forms.Label
    Friend WithEvents LabelWSWINTemp3 As System.Windows.Forms.Label
    Friend WithEvents LabelWSWINTemp2 As System.Windows.Forms.Label
    Friend WithEvents LabelWSWINTempA As System.Windows.Forms.Label

    Friend WithEvents ComboBoxWSWIN1 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelWSWINSensor13 As System.Windows.Forms.Label

End Class
