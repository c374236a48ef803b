' Loads the program's saved settings from the current user's registry key into form controls and
' into shared form fields such as com, regen, regenrate, funkBB, funkRF, funkModus and
' transmitters. Each value is first read into a local variable and then applied, mostly inside its
' own Try block, so a missing or malformed value is skipped or replaced by a default instead of
' stopping the load. Rain totals are restored only when the saved stamp falls on today's date, and
' the rain rate only when that stamp is at most 900 seconds old. The routine ends by calling
' check_account, after every field and control here has been set.
Imports System.Configuration
Imports Microsoft.Win32
Imports System.Security
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.FileIO
Imports System.Management

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Registry.GetValue returns Nothing here both when the key is absent and when the value name
    ''' is absent, because Nothing is passed as the default.
    ''' </summary>
    Private Sub readRegistry()
        ' Reads all relevant setting from registry and puts them in the program

        Dim WSWINcheck As Integer

        Dim Namensbestandteil As String
        ' Starts at the 1970-01-01 epoch so that adding the saved stamp in seconds gives the UTC
        ' moment that stamp stands for.
        Dim regtick As New Date(1970, 1, 1)
        Dim tmpstamp As Integer
        ' Only the offset that applies now is used, via DateTime.Now, not the offset in force at
        ' the moment of the saved stamp.
        Dim zeitzone As TimeZone = TimeZone.CurrentTimeZone
        Dim ts As TimeSpan
        Dim trans As Integer
        ' These settings are kept as Object so the conversion to the field's type happens at the
        ' later assignment, inside its Try block.
        Dim txtCOM As Object
        Dim txtregen As Object
        Dim txtregenrate As Object
        Dim txtregenticker As Object
        Dim txtregentickerstamp As Object
        Dim txtregenstamp As Object
        Dim txtHoehe As Object
        Dim txtLdkorr As Object
        Dim txtTempkorr As Object
        Dim txtFunkBB As String
        Dim txtFunkRF As String
        Dim txtFunkModus As String
        Dim txtTrans1 As String
        Dim txtTrans2 As String
        Dim txtTrans3 As String
        Dim txtTrans4 As String
        Dim txtTrans5 As String
        Dim txtTrans6 As String
        Dim txtTrans7 As String
        Dim txtTrans8 As String
        Dim txtExtra1 As String
        Dim txtExtra2 As String
        Dim txtExtra3 As String
        Dim txtExtra4 As String
        Dim txtAWuser As String
        Dim txtAWpass As String
        Dim txtAWfastlink As String
        Dim txtAWdebug As String
        Dim txtAWdebugpath As String
        Dim txtWSWINactiv As String
        Dim txtWSWINpath As String
        Dim txtAWBoden As String


        txtCOM = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "COM", Nothing)
        txtregen = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Regen", Nothing)
        txtregenrate = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Regenrate", Nothing)
        txtregenticker = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Regenticker", Nothing)
        txtregentickerstamp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Regentickerstamp", Nothing)
        txtregenstamp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Regenstamp", Nothing)
        txtHoehe = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Hoehe", Nothing)
        txtLdkorr = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "LdKorr", Nothing)
        txtTempkorr = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "TempKorr", Nothing)
        ' Convert.ToString turns Nothing into an empty string, so these String locals are never
        ' Nothing and the later empty-string checks cover absent values.
        txtFunkBB = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "FunkBB", Nothing))
        txtFunkRF = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "FunkRF", Nothing))
        txtFunkModus = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "FunkModus", Nothing))
        txtTrans1 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans1", Nothing))
        txtTrans2 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans2", Nothing))
        txtTrans3 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans3", Nothing))
        txtTrans4 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans4", Nothing))
        txtTrans5 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans5", Nothing))
        txtTrans6 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans6", Nothing))
        txtTrans7 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans7", Nothing))
        txtTrans8 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Trans8", Nothing))
        txtExtra1 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Extra1Label", Nothing))
        txtExtra2 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Extra2Label", Nothing))
        txtExtra3 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Extra3Label", Nothing))
        txtExtra4 = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Extra4Label", Nothing))
        txtAWuser = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "AWEKASuser", Nothing))
        txtAWpass = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "AWEKASpass", Nothing))
        txtAWfastlink = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "AWEKASfastlink", Nothing))
        txtAWdebug = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Debug", Nothing))
        txtAWdebugpath = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "DebugPath", Nothing))
        txtWSWINactiv = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "WSWINactive", Nothing))
        txtWSWINpath = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "WSWINExportPath", Nothing))
        txtAWBoden = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "AWEKASBodenSensor", Nothing))

        ' Read WSWIN Sensors
        For x = 1 To 18
            ' Builds the value names WSWIN1 through WSWIN18, so WSWINSensorSaved must be indexable
            ' up to 18.
            Namensbestandteil = "WSWIN" & x
            ' An absent value comes back as Nothing, which becomes 0 when assigned to the Integer.
            WSWINcheck = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", Namensbestandteil, Nothing)
            WSWINSensorSaved(x) = WSWINcheck
        Next

        Try
            ' The combo box text is set from the raw registry value; if that assignment fails the
            ' box is cleared.
            ComboCOM.Text = txtCOM
        Catch
            ComboCOM.Text = ""
        Finally
            ' Finally runs in both cases, so com always receives the raw registry value, even when
            ' the combo box could not take it.
            com = txtCOM
        End Try

        Try
            ' If the stored value does not convert, the Catch leaves regentickerstamp at whatever
            ' value it already held.
            regentickerstamp = txtregentickerstamp
        Catch
        End Try

        Try
            regenstamp = txtregenstamp
        Catch
        End Try



        ' Example: with an offset of +1 hour, a stamp at 23:30 UTC becomes 00:30 local on the
        ' following day, so the date comparison below uses the local calendar date.
        ts = zeitzone.GetUtcOffset(DateTime.Now)
        regtick = regtick.AddSeconds(regentickerstamp)
        regtick = regtick.Add(ts)
        ' Rain, ticker and rate are restored only when the date built from the saved stamp (seconds
        ' from 1970-01-01 UTC) plus the local UTC offset equals today's date. Otherwise rain and
        ' rate start at 0 and the rain text boxes are left untouched.
        If regtick.ToShortDateString = Today.ToShortDateString Then

            Try
                ' A value that does not convert leaves regenticker unchanged.
                regenticker = CInt(txtregenticker)
            Catch
            End Try

            Try
                ' A value that does not convert falls back to 0 rain.
                regen = txtregen
            Catch
                regen = 0
            End Try


            ' Shows the local time of the saved stamp, i.e. the time of the last rain tick.
            TextRegenTime.Text = regtick.ToLongTimeString
            TextRegen.Text = regen.ToString

            ' Current seconds since 1970 in UTC, on the same scale as regentickerstamp; the Double
            ' from TotalSeconds is rounded into the Integer.
            tmpstamp = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0)).TotalSeconds
            ' Example: a stamp 1000 seconds old gives 1000 > 900, so the rate resets to 0; a stamp
            ' 600 seconds old restores the saved rate.
            If tmpstamp - regentickerstamp > 900 Then
                regenrate = 0
            Else
                regenrate = txtregenrate
            End If

            TextRRate.Text = regenrate.ToString
        Else
            ' A stamp from another day, or no stamp at all, starts the day with zero rain and zero
            ' rate.
            regen = 0
            regenrate = 0
        End If


        Try
            ' An absent value leaves txtHoehe as Nothing, so ToString throws, the Catch swallows
            ' it, and the text box keeps its current content.
            TextBoxStatHoehe.Text = txtHoehe.ToString
        Catch ex As Exception
        End Try

        Try
            TextBoxLufdkorr.Text = txtLdkorr.ToString
        Catch ex As Exception
        End Try

        Try
            TextBoxTempkorr.Text = txtTempkorr.ToString
        Catch ex As Exception
        End Try

        ' The temperature correction is limited to -10 through 10 inclusive; an empty box or a
        ' value such as 12 is reset to "0", while -3.5 is kept.
        If String.IsNullOrEmpty(TextBoxTempkorr.Text) Then
            TextBoxTempkorr.Text = "0"
        ElseIf TextBoxTempkorr.Text > 10 Or TextBoxTempkorr.Text < -10 Then
            TextBoxTempkorr.Text = "0"
        End If

        ' Only "b0" and "b2" are recognised; any other value, including an empty string from an
        ' absent entry, selects "normal" and b1.
        If txtFunkBB = "b0" Then
            ComboFunkBB.Text = "nah"
            funkBB = "b0"
        ElseIf txtFunkBB = "b2" Then
            ComboFunkBB.Text = "breit"
            funkBB = "b2"
        Else
            ComboFunkBB.Text = "normal"
            funkBB = "b1"
        End If

        Try
            ' The string is converted to an Integer index; an empty string or an index the combo
            ' box does not have throws and leaves the selection unchanged.
            ComboRFEmpf.SelectedIndex = txtFunkRF
        Catch ex As Exception
        End Try

        Try
            ' VB's Or does not short-circuit, so an empty string still reaches CInt(""), which
            ' throws and lands in the Catch that also gives x180.
            If txtFunkRF = "" Or CInt(txtFunkRF) < 0 Then
                funkRF = "x180"
            Else
                ' Example: index 3 gives (16 - 3) * 10 + 50 = 180, so "x180"; index 0 gives "x210"
                ' and index 16 gives "x50".
                funkRF = "x" & CStr((16 - CInt(txtFunkRF)) * 10 + 50)
            End If
        Catch
            funkRF = "x180"

        End Try


        Try
            ' Modes outside 0 to 2 become 1; an empty or non-numeric value makes CInt throw, and
            ' the Catch sets funkModus to "1" while txtFunkModus stays as read.
            If CInt(txtFunkModus) < 0 Or CInt(txtFunkModus) > 2 Then
                txtFunkModus = 1
            End If
            funkModus = txtFunkModus
        Catch
            funkModus = "1"

        End Try

        Try
            ' Reuses the already checked mode as the index; when the mode was empty, this
            ' conversion throws as well, and the combo box keeps its selection.
            ComboRFModus.SelectedIndex = txtFunkModus ' Funkmodus ist "ab Software version 1.08, holt sich die Software nur noch alle 14 Regenmeldungen möglicherweise unbekannte Sensoren vom Funkmodul" --> May cause problems with some Sensors
        Catch ex As Exception
        End Try

        ' Starts from 0 so the bits added by the slots below are not added on top of an earlier
        ' mask.
        transmitters = 0

        Try
            ' An empty string from an absent value cannot convert to Integer, so the slot is
            ' skipped entirely and its combo box is not touched; stored values outside 0 to 8
            ' become 0, meaning no transmitter.
            trans = txtTrans1
            If trans < 0 Or trans > 8 Then
                trans = 0
            End If
            ComboTransmitter1.SelectedIndex = trans
            If trans > 0 Then
                ' Each transmitter slot with a nonzero selection adds its own bit to transmitters:
                ' slot 1 adds 1, slot 2 adds 2, slot 3 adds 4, up to slot 7 adding 64. Setting
                ' SelectedIndex also raises SelectedIndexChanged, whose setTransmitter counts all
                ' slots again, so the mask is whole once slot 8 is set (slots 1 and 3 in use give
                ' 1 + 4 = 5); slot 8 therefore adds nothing here.
                transmitters += 1
            End If
        Catch ex As Exception
        End Try


        Try
            trans = txtTrans2
            If trans < 0 Or trans > 8 Then
                trans = 0
            End If
            ComboTransmitter2.SelectedIndex = trans
            If trans > 0 Then
                transmitters += 2
            End If
        Catch ex As Exception
        End Try

        Try
            trans = txtTrans3
            If trans < 0 Or trans > 8 Then
                trans = 0
            End If
            ComboTransmitter3.SelectedIndex = trans
            If trans > 0 Then
                transmitters += 4
            End If
        Catch ex As Exception
        End Try

        Try
            trans = txtTrans4
            If trans < 0 Or trans > 8 Then
                trans = 0
            End If
            ComboTransmitter4.SelectedIndex = trans
            If trans > 0 Then
                transmitters += 8
            End If
        Catch ex As Exception
        End Try

        Try
            trans = txtTrans5
            If trans < 0 Or trans > 8 Then
                trans = 0
            End If
            ComboTransmitter5.SelectedIndex = trans
            If trans > 0 Then
                transmitters += 16
            End If
        Catch ex As Exception
        End Try

        Try
            trans = txtTrans6
            If trans < 0 Or trans > 8 Then
                trans = 0
            End If
            ComboTransmitter6.SelectedIndex = trans
            If trans > 0 Then
                transmitters += 32
            End If
        Catch ex As Exception
        End Try

        Try
            trans = txtTrans7
            If trans < 0 Or trans > 8 Then
                trans = 0
            End If
            ComboTransmitter7.SelectedIndex = trans
            If trans > 0 Then
                transmitters += 64
            End If
        Catch ex As Exception
        End Try

        Try
            trans = txtTrans8
            If trans < 0 Or trans > 8 Then
                trans = 0
            End If
            ComboTransmitter8.SelectedIndex = trans
            If trans > 0 Then
                transmitters += 0
            End If
        Catch ex As Exception
        End Try

        Try
            ' Absent or empty sensor labels default to "Zusatz 1" through "Zusatz 4".
            If txtExtra1 = "" Then
                txtExtra1 = "Zusatz 1"
            End If
        Catch ex As Exception
        End Try

        Try
            If txtExtra2 = "" Then
                txtExtra2 = "Zusatz 2"
            End If
        Catch ex As Exception
        End Try

        Try
            If txtExtra3 = "" Then
                txtExtra3 = "Zusatz 3"
            End If
        Catch ex As Exception
        End Try

        Try
            If txtExtra4 = "" Then
                txtExtra4 = "Zusatz 4"
            End If
        Catch ex As Exception
        End Try

        Try
            TextBoxAWUser.Text = txtAWuser.ToString
        Catch ex As Exception
        End Try

        Try
            ' The password is stored in encrypted form and passed through Crypto.Decrypt with
            ' txtPassword before it is shown; any exception from that call leaves the box as it
            ' was.
            TextBoxAWpass.Text = Crypto.Decrypt(txtAWpass.ToString, txtPassword)
        Catch ex As Exception
        End Try

        Try
            TextBoxAWfastlink.Text = txtAWfastlink.ToString
        Catch ex As Exception
        End Try
        Try
            ' This comparison is case-sensitive, so only "True" shows the debug controls; any
            ' other value, including an absent one, hides them.
            If txtAWdebug = "True" Then
                CheckBoxDebug.Checked = True
                LabelOK.Visible = True
                TextOK.Visible = True
                TextData1.Visible = True
                TextBoxDebugPath.Visible = True
                ButtonVerzeichnis.Visible = True
            Else
                CheckBoxDebug.Checked = False
                LabelOK.Visible = False
                TextOK.Visible = False
                TextData1.Visible = False
                TextBoxDebugPath.Visible = False
                ButtonVerzeichnis.Visible = False
            End If
        Catch ex As Exception
        End Try

        Try
            ' txtAWdebugpath came from Convert.ToString, so an absent value shows as an empty path
            ' rather than throwing.
            TextBoxDebugPath.Text = txtAWdebugpath.ToString
        Catch ex As Exception
        End Try
        Try
            TextBoxWSWINExportpfad.Text = txtWSWINpath
        Catch ex As Exception
        End Try

        ' Unlike the debug flag, this comparison ignores case; an absent value gives "", which
        ' leaves the box unchecked.
        If txtWSWINactiv.ToLower = "true" Then
            CheckBoxWSWINactive.CheckState = CheckState.Checked
        Else
            CheckBoxWSWINactive.CheckState = CheckState.Unchecked
        End If

        Try         ' Reading all names of the "Zusatz" Sensors into the list
            Dim namestring As String
            ' Checks the value names ZusatzSensor-0 through ZusatzSensor-30 and skips empty ones.
            ' Names are appended without clearing ZusatzNamensliste first, so entries already in
            ' the list stay.
            For a = 0 To 30
                namestring = Convert.ToString(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "ZusatzSensor-" & a, Nothing))
                If namestring <> "" Then
                    ZusatzNamensliste.Add(namestring)
                End If
            Next
        Catch ex As Exception
        End Try

        Try         ' Reading the saved Boden sensor
            ' Gets an empty string when no soil sensor was saved.
            AWEKASBodenSensorSaved = txtAWBoden
        Catch ex As Exception
        End Try

        ' Runs last, after every field and control above has been set from the registry.
        check_account()
    End Sub


End Class
