' Keeps the form's settings in the current user's registry, forwards some of them to the serial
' device, and writes a periodic comma-separated export plus an optional debug log. Nearly every
' settings control calls saveRegistry from its change or LostFocus handler. saveRegistry rewrites
' the whole set of values each time, but only after MainForm_Shown has set loaded. Radio settings
' become short commands, a code plus carriage return, which are written to com1 when a port
' exists. TimerWSWIN_Tick builds one row from the displayed readings and the extra sensor list
' Zusatz, adding a header first when the file is new, while the watchdog resets the device when
' resetWatchDog has not restarted its timer for a full interval.
Imports System.IO
Imports System.IO.Ports
Imports System.Text

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private RENNOVANStatus As Boolean

    'Wird vom Windows Form-Designer benötigt.

    '#####################################################################
    '# Registry schreiben
    '#####################################################################
    Private Sub saveRegistry()
        ' Writes every setting on each call instead of only the changed one, so any handler can
        ' call it after its own change; all values go under one key in HKEY_CURRENT_USER.
        Dim value As Integer
        Dim valuek As String
        Dim valueZusatz As String
        Dim index As Integer
        ' Any exception ends the save silently at that point, and values after the failing call
        ' are not written in this pass.
        Try
            ' loaded stays False until MainForm_Shown sets it, so change events raised before the
            ' form is shown write nothing.
            If loaded Then
                'Passwort verchiffrieren lassen
                Dim EncryptedPassword As String
                ' The stored password is the result of Crypto.Encrypt with txtPassword, not the
                ' text box content.
                EncryptedPassword = Crypto.Encrypt(TextBoxAWpass.Text, txtPassword)

                ' Anwendungseinstellungen in den Registy schreiben
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "COM", ComboCOM.Text)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Hoehe", TextBoxStatHoehe.Text)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "LdKorr", TextBoxLufdkorr.Text)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "TempKorr", TextBoxTempkorr.Text)
                ' funkBB holds the command code (b0, b1 or b2) set by
                ' ComboFunkBB_SelectedIndexChanged, not the combo text.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "FunkBB", funkBB)
                ' Combo boxes are stored by index as strings; an empty selection stores -1.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "FunkRF", CStr(ComboRFEmpf.SelectedIndex()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "FunkModus", CStr(ComboRFModus.SelectedIndex()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans1", CStr(ComboTransmitter1.SelectedIndex()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans2", CStr(ComboTransmitter2.SelectedIndex()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans3", CStr(ComboTransmitter3.SelectedIndex()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans4", CStr(ComboTransmitter4.SelectedIndex()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans5", CStr(ComboTransmitter5.SelectedIndex()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans6", CStr(ComboTransmitter6.SelectedIndex()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans7", CStr(ComboTransmitter7.SelectedIndex()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans8", CStr(ComboTransmitter8.SelectedIndex()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "AWEKASuser", TextBoxAWUser.Text)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "AWEKASpass", EncryptedPassword)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "AWEKASfastlink", TextBoxAWfastlink.Text)
                ' Check boxes are stored as the Boolean's string form, True or False.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Debug", CStr(CheckBoxDebug.Checked()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "DebugPath", TextBoxDebugPath.Text)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "WSWINactive", CStr(CheckBoxWSWINactive.Checked()))
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "WSWINExportPath", TextBoxWSWINExportpfad.Text)

                ' ComboBoxWSWIN1 to ComboBoxWSWIN18 are found by name anywhere in the control tree
                ' (Find with True searches children), and each SelectedValue is stored under WSWIN
                ' plus its number. If a box cannot be found, the resulting exception ends the save
                ' here.
                For i As Integer = 1 To 18
                    valuek = "WSWIN" & i
                    value = CType(CType(Controls.Find("ComboBoxWSWIN" & i, True).FirstOrDefault, ComboBox).SelectedValue, Integer)
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", valuek, CStr(value))
                Next

                ' Extra sensors go under numbered names ZusatzSensor-0, -1 and so on, in list
                ' order, each as SensorSort and SensorName joined by a semicolon, e.g. sort 7 and
                ' name Garten give 7;Garten.
                index = 0
                ' Write Zusatzsensoren
                For Each s As Sensor In Zusatz
                    valueZusatz = s.SensorSort & ";" & s.SensorName
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "ZusatzSensor-" & index, valueZusatz)
                    index += 1
                Next

                ' Write AWEKAS Bodensensor ID
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "AWEKASBodenSensor", ComboBoxAWBodens.SelectedValue)
            End If

        Catch
        End Try
    End Sub
    Private Sub MainForm_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    End Sub
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The clock timer starts and loaded is set before the port is opened, so from here on
        ' every settings handler saves.
        TimerUhrzeit.Enabled = True
        TimerUhrzeit.Start()
        loaded = True

        ' An empty port name skips opening; CheckInit opens a port later once one is chosen.
        If com <> "" Then
            InitCom()

        End If


    End Sub

    Private Sub TextBoxLufdkorr_LostFocus(sender As Object, e As EventArgs) Handles TextBoxLufdkorr.LostFocus
        ' Decimal dots become the culture's decimal separator, so the value is stored and later
        ' parsed in that form.
        TextBoxLufdkorr.Text = TextBoxLufdkorr.Text.Replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        saveRegistry()

    End Sub

    ''' <summary>
    ''' Replaces dots like the other numeric boxes, then forces the value into -10 to 10: empty,
    ''' non-numeric or out-of-range text becomes 0, e.g. 12.5 becomes 0 while -3.5 is kept. OrElse
    ''' keeps the Double conversion from running on non-numeric text.
    ''' </summary>
    Private Sub TextBoxTempkorr_LostFocus(sender As Object, e As EventArgs) Handles TextBoxTempkorr.LostFocus
        TextBoxTempkorr.Text = TextBoxTempkorr.Text.Replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        If String.IsNullOrEmpty(TextBoxTempkorr.Text) Then
            TextBoxTempkorr.Text = "0"
        ElseIf Not IsNumeric(TextBoxTempkorr.Text) OrElse CType(TextBoxTempkorr.Text, Double) > 10 OrElse CType(TextBoxTempkorr.Text, Double) < -10 Then
            TextBoxTempkorr.Text = "0"
        End If
        saveRegistry()

    End Sub

    ''' <summary>
    ''' Only the separator is adjusted; the height is not range-checked.
    ''' </summary>
    Private Sub TextBoxStatHoehe_LostFocus(sender As Object, e As EventArgs) Handles TextBoxStatHoehe.LostFocus
        TextBoxStatHoehe.Text = TextBoxStatHoehe.Text.Replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        saveRegistry()

    End Sub

    ''' <summary>
    ''' Saves first, then reopens the port with the text now in the combo.
    ''' </summary>
    Private Sub ComboCOM_LostFocus(sender As Object, e As EventArgs) Handles ComboCOM.LostFocus
        saveRegistry()
        CheckInit()

    End Sub
    ''' <summary>
    ''' com is updated before InitCom runs; it is the same field MainForm_Shown checks before its
    ''' own InitCom call.
    ''' </summary>
    Private Sub CheckInit()
        com = ComboCOM.Text
        InitCom()
    End Sub

    Private Sub ComboFunkBB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboFunkBB.SelectedIndexChanged
        Dim BBwert As String = ComboFunkBB.Text

        ' Matched against the displayed text: nah gives b0, breit gives b2, and any other text,
        ' including empty, gives b1.
        Select Case BBwert
            Case "nah"
                funkBB = "b0"
            Case "breit"
                funkBB = "b2"
            Case Else       'normal
                funkBB = "b1"
        End Select

        saveRegistry()
        ' The code is sent with a carriage return only when com1 exists; otherwise it is just kept
        ' in funkBB and saved.
        If com1 IsNot Nothing Then com1.Write(funkBB & vbCr)

    End Sub

    Private Sub ComboRFEmpf_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboRFEmpf.SelectedIndexChanged
        ' The index becomes a receiver distance value by (16 - index) * 10 + 50, so index 0 gives
        ' x210, index 16 gives x50 and no selection (-1) gives x220.
        Dim RFwert As Integer = ComboRFEmpf.SelectedIndex
        Dim MeteoRFwert As Integer
        ' RF Empfangsdistanz eintellen
        MeteoRFwert = (16 - RFwert) * 10 + 50

        ' funkRF keeps the command, while the registry stores the index itself under FunkRF.
        funkRF = "x" & MeteoRFwert
        saveRegistry()
        If com1 IsNot Nothing Then com1.Write("x" & MeteoRFwert & vbCr)

    End Sub

    ''' <summary>
    ''' All eight transmitter handlers do the same: save the full settings, then call
    ''' setTransmitter.
    ''' </summary>
    Private Sub ComboTransmitter1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTransmitter1.SelectedIndexChanged
        saveRegistry()
        setTransmitter()

    End Sub
    Private Sub ComboTransmitter2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTransmitter2.SelectedIndexChanged
        saveRegistry()
        setTransmitter()

    End Sub

    Private Sub ComboTransmitter3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTransmitter3.SelectedIndexChanged
        saveRegistry()
        setTransmitter()

    End Sub

    Private Sub ComboTransmitter4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTransmitter4.SelectedIndexChanged
        saveRegistry()
        setTransmitter()

    End Sub

    Private Sub ComboTransmitter5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTransmitter5.SelectedIndexChanged
        saveRegistry()
        setTransmitter()

    End Sub

    Private Sub ComboTransmitter6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTransmitter6.SelectedIndexChanged
        saveRegistry()
        setTransmitter()

    End Sub

    Private Sub ComboTransmitter7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTransmitter7.SelectedIndexChanged
        saveRegistry()
        setTransmitter()

    End Sub

    Private Sub ComboTransmitter8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTransmitter8.SelectedIndexChanged
        saveRegistry()
        setTransmitter()

    End Sub

    ''' <summary>
    ''' Saves, then applies the mode through setRFModus.
    ''' </summary>
    Private Sub ComboRFModus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboRFModus.SelectedIndexChanged
        saveRegistry()
        setRFModus()

    End Sub

    ''' <summary>
    ''' These four handlers only save; they carry no Handles clause, so they run only where attached
    ''' elsewhere.
    ''' </summary>
    Private Sub LabelExtra1_TextChanged(sender As Object, e As EventArgs)
        saveRegistry()

    End Sub

    Private Sub LabelExtra2_TextChanged(sender As Object, e As EventArgs)
        saveRegistry()

    End Sub

    Private Sub LabelExtra3_TextChanged(sender As Object, e As EventArgs)
        saveRegistry()

    End Sub

    Private Sub LabelExtra4_TextChanged(sender As Object, e As EventArgs)
        saveRegistry()

    End Sub

    Private Sub TextRegen_TextChanged(sender As Object, e As EventArgs) Handles TextRegen.TextChanged
        ' Setting a changed Text here raises TextChanged once more; the second pass leaves Text
        ' unchanged and stops. If the text does not parse, regen keeps its previous value.
        TextRegen.Text = TextRegen.Text.Replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        Try
            regen = CType(TextRegen.Text, Double)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub PictureBoxSave_Click(sender As Object, e As EventArgs) Handles PictureBoxSave.Click
        saveRegistry()

    End Sub

    ''' <summary>
    ''' check_account runs before saving, for each of the three account fields.
    ''' </summary>
    Private Sub TextBoxAWUser_LostFocus(sender As Object, e As EventArgs) Handles TextBoxAWUser.LostFocus
        check_account()
        saveRegistry()
    End Sub

    Private Sub TextBoxAWfastlink_LostFocus(sender As Object, e As EventArgs) Handles TextBoxAWfastlink.LostFocus
        check_account()
        saveRegistry()
    End Sub

    Private Sub TextBoxAWpass_LostFocus(sender As Object, e As EventArgs) Handles TextBoxAWpass.LostFocus
        check_account()
        saveRegistry()
    End Sub
    Private Sub CheckBoxDebug_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDebug.CheckedChanged
        ' The same five debug controls are shown or hidden together, and the setting is saved
        ' either way.
        If CheckBoxDebug.Checked Then
            LabelOK.Visible = True
            TextOK.Visible = True
            TextData1.Visible = True
            TextBoxDebugPath.Visible = True
            ButtonVerzeichnis.Visible = True
        Else
            LabelOK.Visible = False
            TextOK.Visible = False
            TextData1.Visible = False
            TextBoxDebugPath.Visible = False
            ButtonVerzeichnis.Visible = False
        End If

        saveRegistry()
    End Sub

    Private Sub ButtonVerzeichnis_Click(sender As Object, e As EventArgs) Handles ButtonVerzeichnis.Click
        ' Only an OK result changes the path and saves; cancelling leaves both untouched.
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBoxDebugPath.Text = FolderBrowserDialog1.SelectedPath
            saveRegistry()
        End If
    End Sub

    ''' <summary>
    ''' Appends one line (local timestamp, space, text, CRLF) to StickBridgeDebug.txt inside the
    ''' folder in TextBoxDebugPath; an empty path writes nothing.
    ''' </summary>
    Public Sub writeDebugFile(ByVal Debugtext As String)
        Dim debugDatei As String
        debugDatei = TextBoxDebugPath.Text
        Select Case debugDatei
            Case ""
                'nix machen
            Case Else
                Dim aktuelleZeit As DateTime = Now
                Try
                    My.Computer.FileSystem.WriteAllText(debugDatei & "\StickBridgeDebug.txt", aktuelleZeit.ToString & " " & Debugtext & vbCrLf, True)
                Catch ex As Exception
                    ' Failures are reported by message box on every call, so an unwritable folder
                    ' shows one box per debug line.
                    MsgBox("Debug Datei kann nicht geschrieben werden" & vbNewLine & ex.Message)
                End Try
        End Select
    End Sub

    Private Sub ButtonWSWINExportpfad_Click(sender As Object, e As EventArgs) Handles ButtonWSWINExportpfad.Click
        If FolderBrowserDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The chosen folder gets a fixed file name appended; the text box holds the full file
            ' path that TimerWSWIN_Tick writes to.
            TextBoxWSWINExportpfad.Text = FolderBrowserDialog2.SelectedPath & "\stickbridge_export.csv"
            saveRegistry()
        End If
    End Sub

    ''' <summary>
    ''' Each of the 18 export column selectors only saves the full settings.
    ''' </summary>
    Private Sub ComboBoxWSWIN1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN1.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN2.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN3.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN4.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN5.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN6.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN7.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN8.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN9.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN10.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN11.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN12_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN12.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN13_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN13.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN14.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN15_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN15.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN16_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN16.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN17_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN17.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub ComboBoxWSWIN18_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxWSWIN18.SelectedIndexChanged
        saveRegistry()
    End Sub

    Private Sub CheckBoxWSWINactive_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxWSWINactive.CheckedChanged
        ' Export can stay on only with a path longer than one character and AWEKASStatus set (the
        ' account not refused); otherwise the box is cleared. Clearing it raises this handler
        ' again, which takes the same branch with nothing left to change.
        If TextBoxWSWINExportpfad.Text.Length > 1 And CheckBoxWSWINactive.Checked() And AWEKASStatus Then
            saveRegistry()
        Else
            CheckBoxWSWINactive.Checked = False
            saveRegistry()
        End If
    End Sub

    ''' <summary>
    ''' Appends the header line to the export file, creating the file if needed; TimerWSWIN_Tick
    ''' calls this only when the file does not exist yet.
    ''' </summary>
    Private Sub Write_WSWIN_Header()
        Try
            Dim csvWSWINFile As String = TextBoxWSWINExportpfad.Text
            ' Windows code page 1252 is used here and for the data rows, so both parts of the file
            ' share one encoding.
            Dim csvEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
            Dim csvWSWINWriter As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(csvWSWINFile, True, csvEncoding)

            ' The header has 29 fields, two empty ones followed by 27 numbers, matching the 29
            ' fields of each row: date, time, inside temperature, the 18 selected extra values and
            ' eight fixed readings.
            csvWSWINWriter.WriteLine(",,1,2,3,4,5,6,13,14,15,16,18,25,26,27,28,29,30,31,32,33,35,36,41,42,45,133,134")
            csvWSWINWriter.Close()

        Catch ex As Exception
            ' Errors are shown in TextData1 rather than thrown.
            TextData1.Text = "Fehler: WSWIN Datei kann nicht geschrieben werden!"
        End Try
    End Sub
    ''' <summary>
    ''' Builds one export row per tick from the current text boxes and Zusatz, then appends it to
    ''' the file.
    ''' </summary>
    Private Sub TimerWSWIN_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerWSWIN.Tick
        Try

            Dim Trennzeichen As String = ","
            Dim csvZeile As String
            Dim ZWert As String
            ' Sized 0 to 18; slots 1 to 18 follow the selectors and slot 0 is not used. Slots
            ' start as Nothing, which the later comparison with an empty string treats as empty.
            Dim ZusatzWert(18) As String
            Dim csvFile As String
            Dim csvEncoding As System.Text.Encoding

            For index As Integer = 1 To 18
                ' The selector's SelectedValue, as a string, is compared with each sensor's
                ' SensorSort; the first match supplies SensorWert and the search stops.
                ZWert = CType(CType(Me.Controls.Find("ComboBoxWSWIN" & index, True).FirstOrDefault, ComboBox).SelectedValue, String)
                For Each elem As Sensor In Zusatz
                    If elem.SensorSort = ZWert Then
                        ZusatzWert(index) = elem.SensorWert
                        Exit For
                    End If
                Next

                'evtl. fest verdrahtete Werte aktualisieren
                If index = 1 And ZWert = "100" Then ZusatzWert(index) = TextTempA.Text
                If index = 10 And ZWert = "100" Then ZusatzWert(index) = TextHumA.Text
            Next

            ' alle Werte vorhanden, Daten schreiben
            csvZeile = Now.ToShortDateString & Trennzeichen & Now.ToShortTimeString
            ' Innentemp in die csv Datei schreiben
            If TextTempI.Text <> "" Then
                ' Decimal commas become dots because the comma separates fields; an empty reading
                ' still adds a separator so every column keeps its place.
                csvZeile = csvZeile & Trennzeichen & TextTempI.Text.Replace(",", ".")
            Else
                csvZeile = csvZeile & Trennzeichen
            End If

            ' Zusatzsensoren
            For index As Integer = 1 To 18
                ' Same rule for the 18 extra values: a value 12,4 is written as 12.4, and an
                ' unmatched slot leaves an empty field between two commas.
                If ZusatzWert(index) <> "" Then
                    csvZeile = csvZeile & Trennzeichen & ZusatzWert(index).Replace(",", ".")
                Else
                    csvZeile = csvZeile & Trennzeichen
                End If
            Next

            ' Luftdruck in die csv Datei schreiben
            If TextLuftd.Text <> "" Then
                ' The eight fixed readings follow in a set order; reordering them here would shift
                ' the columns against the header.
                csvZeile = csvZeile & Trennzeichen & TextLuftd.Text.Replace(",", ".")
            Else
                csvZeile = csvZeile & Trennzeichen
            End If

            ' Wind in die csv Datei schreiben
            If TextWind.Text <> "" Then
                csvZeile = csvZeile & Trennzeichen & TextWind.Text.Replace(",", ".")
            Else
                csvZeile = csvZeile & Trennzeichen
            End If

            ' Richtung in die csv Datei schreiben
            If TextRicht.Text <> "" Then
                csvZeile = csvZeile & Trennzeichen & TextRicht.Text.Replace(",", ".")
            Else
                csvZeile = csvZeile & Trennzeichen
            End If

            ' UV in die csv Datei schreiben
            If TextUV.Text <> "" Then
                csvZeile = csvZeile & Trennzeichen & TextUV.Text.Replace(",", ".")
            Else
                csvZeile = csvZeile & Trennzeichen
            End If

            ' Solar in die csv Datei schreiben
            If TextSolar.Text <> "" Then
                csvZeile = csvZeile & Trennzeichen & TextSolar.Text.Replace(",", ".")
            Else
                csvZeile = csvZeile & Trennzeichen
            End If

            ' Boe in die csv Datei schreiben
            If TextBoxGust.Text <> "" Then
                csvZeile = csvZeile & Trennzeichen & TextBoxGust.Text.Replace(",", ".")
            Else
                csvZeile = csvZeile & Trennzeichen
            End If

            ' Luftdruck rel in die csv Datei schreiben
            If TextLuftdRel.Text <> "" Then
                csvZeile = csvZeile & Trennzeichen & TextLuftdRel.Text.Replace(",", ".")
            Else
                csvZeile = csvZeile & Trennzeichen
            End If

            ' Regen in die csv Datei schreiben
            If TextRegen.Text <> "" Then
                csvZeile = csvZeile & Trennzeichen & TextRegen.Text.Replace(",", ".")
            Else
                csvZeile = csvZeile & Trennzeichen
            End If

            csvFile = TextBoxWSWINExportpfad.Text()
            csvEncoding = System.Text.Encoding.GetEncoding(1252)

            'Wenn neu soll der Header geschrieben werden
            If Not IO.File.Exists(csvFile) Then
                ' The header is written only when the file is missing, so it appears once at the
                ' top of a new file; Write_WSWIN_Header opens and closes its own writer before the
                ' row is appended.
                Write_WSWIN_Header()
            End If

            Dim csvWSWINWriter As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(csvFile, True, csvEncoding)
            csvWSWINWriter.WriteLine(csvZeile)
            csvWSWINWriter.Close()

            ' Shows the time of the last successful write; on failure the catch below leaves it
            ' unchanged.
            TextBoxWSWINaktudate.Text = Now.ToShortDateString & " " & Now.ToLongTimeString

        Catch ex As Exception
            TextData1.Text = "Fehler: WSWIN Datei kann nicht geschrieben werden!"
        End Try
    End Sub

    Private Sub LinkLabelInfo1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelInfo1.LinkClicked
        ' Opens the forum thread in the default browser.
        Process.Start("https://www.rennovan.at/for2/index.php?thread/16113-rennovan-stickbridge/")
    End Sub

    ''' <summary>
    ''' No Handles clause; saves the full settings when attached.
    ''' </summary>
    Private Sub ComboBoxAWBodens_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        saveRegistry()
    End Sub

    ''' <summary>
    ''' Runs when the watchdog timer elapses without resetWatchDog having restarted it; logs when
    ''' debug is on, sends the reset command, then calls setOutput.
    ''' </summary>
    Private Sub WatchDogTick(ByVal sender As [Object], e As EventArgs)
        TextDebug1.Text = "Reset Meteostick"
        If CheckBoxDebug.Checked = True Then
            writeDebugFile("10 Minuten kein Empfang - Neustart Meteostick")
        End If

        ' ==================================================================
        ' Resets (per Software) the Meteotick after no values for 10 minutes
        ' ==================================================================
        Try
            ' If com1 is Nothing or the write fails, the exception is swallowed and setOutput
            ' still runs.
            com1.Write("r" & vbCr)
        Catch
            'Nichts
        End Try


        'Set to transmitter and RF mode

        setOutput()
    End Sub
    ''' <summary>
    ''' Stopping, disabling and re-enabling the timer starts its countdown again from zero, so
    ''' regular calls keep WatchDogTick from firing.
    ''' </summary>
    Private Sub resetWatchDog()
        TimerWatchDog.Stop()
        TimerWatchDog.Enabled = False
        TimerWatchDog.Enabled = True
        TimerWatchDog.Start()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the designer's component container before the base form; the Finally makes sure
        ' the base Dispose runs even if that throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
