Imports Microsoft.Win32

''' <summary>
''' Checks MainForm's account check, upload and send-error handling against a local server on port
''' 18089 that accepts one user, password and fastlink and appends each upload to a file.
''' SaveAccount writes the account to the registry before Start, so the first check runs while the
''' form loads. Later checks are triggered by setting a box's Text and calling its LostFocus
''' handler. Results are read from the two status PictureBoxes, the private TimerSend interval, the
''' upload file and TextDebug1. Each test closes the form in Finally.
''' </summary>
Public Class AwekasTests
    ''' <summary>
    ''' Clears all saved settings first, so nothing from an earlier test reaches the form; the
    ''' password is written encrypted, as the form expects to decrypt it, and transmitters 1, 4 and
    ''' 6 get kinds 1, 4 and 6.
    ''' </summary>
    Private Shared Sub SaveAccount(ByVal user As String, ByVal password As String, ByVal fastlink As String)
        ClearRegistry()
        Registry.SetValue(Key, "AWEKASuser", user)
        Registry.SetValue(Key, "AWEKASpass", Stickbridge2.Crypto.Encrypt(password, "YOUR_PASSWORD_KEY"))
        Registry.SetValue(Key, "AWEKASfastlink", fastlink)
        SaveTransmitters(1, 0, 0, 4, 0, 6, 0, 0)
    End Sub

    ''' <summary>
    ''' Loads the two icons from the application's own resources so the images in the status boxes
    ''' can be compared with them.
    ''' </summary>
    Private Shared ReadOnly Pictures As New Resources.ResourceManager("Stickbridge2.Resources", GetType(Stickbridge2.MainForm).Assembly)

    ''' <summary>
    ''' Compares Size, not the Image object itself; an empty box returns False here and in Refused,
    ''' which lets a test tell "no check sent" from "check failed".
    ''' </summary>
    Private Shared Function Ok(ByVal box As PictureBox) As Boolean
        Return box.Image IsNot Nothing AndAlso box.Image.Size = CType(Pictures.GetObject("okico"), Drawing.Image).Size
    End Function

    Private Shared Function Refused(ByVal box As PictureBox) As Boolean
        Return box.Image IsNot Nothing AndAlso box.Image.Size = CType(Pictures.GetObject("errorico"), Drawing.Image).Size
    End Function

    <Fact>
    Public Sub Job7_AccountCheckShowsPicturesAndSetsInterval()
        ' The server accepts only this account, and the saved account matches it, so both checks
        ' run during Start pass.
        Using server As New AwekasRun("hans", "geheim", "key1")
            SaveAccount("hans", "geheim", "key1")
            Dim f = Start()
            Try
                Dim pass = Ctl(Of PictureBox)(f, "PictureBoxAWpassstatus")
                Dim fast = Ctl(Of PictureBox)(f, "PictureBoxAWfastlinkstat")
                Dim send = CType(Field(f, "TimerSend"), Timers.Timer)
                Assert.True(Ok(pass))
                Assert.True(Ok(fast))
                ' With both checks passed, sending runs every 30000 ms.
                Assert.Equal(30000.0, send.Interval)

                Ctl(Of TextBox)(f, "TextBoxAWfastlink").Text = "falsch"
                ' Changing Text does not raise LostFocus, so the handler is called directly to
                ' start the check.
                Handler(f, "TextBoxAWfastlink_LostFocus")
                Assert.True(Refused(fast))
                Assert.True(Ok(pass))
                ' A refused fastlink leaves the password mark as it was and slows sending to
                ' 300000 ms, ten times the interval above.
                Assert.Equal(300000.0, send.Interval)

                ' Export is turned on with a path first, because the box stays ticked only when a
                ' path is given; a refused password is then expected to untick it.
                Ctl(Of TextBox)(f, "TextBoxWSWINExportpfad").Text = Path.GetTempPath() & "\stickbridge_export.csv"
                Ctl(Of CheckBox)(f, "CheckBoxWSWINactive").Checked = True
                Ctl(Of TextBox)(f, "TextBoxAWpass").Text = "falsch"
                Handler(f, "TextBoxAWpass_LostFocus")
                Assert.True(Refused(pass))
                Assert.False(Ctl(Of CheckBox)(f, "CheckBoxWSWINactive").Checked)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EmptyUserOrPasswordSendsNoCheck()
        ' The server is running, so an empty status image here means no check was sent, not that
        ' one failed.
        Using server As New AwekasRun("hans", "geheim", "key1")
            SaveAccount("", "geheim", "key1")
            Dim f = Start()
            Try
                Assert.Null(Ctl(Of PictureBox)(f, "PictureBoxAWpassstatus").Image)
                Ctl(Of TextBox)(f, "TextBoxAWUser").Text = "hans"
                Ctl(Of TextBox)(f, "TextBoxAWpass").Text = ""
                ' The user is now filled in but the password is empty, so an empty value on either
                ' side still stops the check.
                Handler(f, "TextBoxAWUser_LostFocus")
                Assert.Null(Ctl(Of PictureBox)(f, "PictureBoxAWpassstatus").Image)
                Assert.Null(Ctl(Of PictureBox)(f, "PictureBoxAWfastlinkstat").Image)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Job8_ReadingsAreUploadedEveryIntervalWithTheChosenSoilSensor()
        ' Not a Using block, because the server is disposed partway through to make sending fail;
        ' Finally disposes it again in case an assert ended the test earlier.
        Dim server As New AwekasRun("hans", "geheim", "key1")
        SaveAccount("hans", "geheim", "key1")
        Dim f = Start()
        Try
            ' Records go straight into decodeData, giving the values the upload reads: transmitter
            ' 4 at 12.3, the channel 6 O record at 8.5, pressure, transmitter 1 at 5.4 with
            ' humidity 82, and wind 3.2 at 225.
            For Each record In {"T 4 12.3 0 -70", "O 6 1 8.5 -71", "B 21.4 1002.35 100", "T 1 5.4 82 -65", "W 1 3.2 225 -64"}
                Invoke(f, "decodeData", record)
            Next
            Dim soil = Ctl(Of ComboBox)(f, "ComboBoxAWBodens")
            ' The entry at index 2 has value 261; the upload then carries that sensor's 8,5 in
            ' field 20.
            soil.SelectedIndex = 2
            Assert.Equal("261", soil.SelectedValue)
            Dim send = CType(Field(f, "TimerSend"), Timers.Timer)
            Assert.True(send.Enabled)
            ' Shortened so two uploads arrive within WaitFor's default 10 s.
            send.Interval = 1000
            ' SharedLines opens the file with ReadWrite sharing, so reading does not make the
            ' server's next append fail.
            Assert.True(WaitFor(Function() SharedLines(server.Uploads).Length >= 2))
            Dim fields = SharedLines(server.Uploads)(0).Split(";"c)
            ' Fields are split on semicolons; the second is compared with MD5StringHash of the
            ' password, and the third is today's date as day.month.year.
            Assert.Equal({"hans", Invoke(f, "MD5StringHash", "geheim")}, fields.Take(2))
            Assert.Equal(Now.ToString("dd.MM.yyyy"), fields(2))
            ' Fields 4 to 9 in comma decimals: outdoor 5,4, humidity 82, the form's sea-level
            ' pressure, a 0, wind 3.2 × 3.6 = 11.52 shown as 11,5, and direction 225.
            Assert.Equal({"5,4", "82", Ctl(Of TextBox)(f, "TextLuftdRel").Text, "0", "11,5", "225"}, fields.Skip(4).Take(6))
            Assert.Equal("11,5", fields(15))
            Assert.Equal("8,5", fields(20))
            Assert.StartsWith("StickB_", fields(22))
            Assert.True(WaitFor(Function() Ctl(Of TextBox)(f, "TextDebug1").Text.StartsWith("AWEKAS: ")))
            Assert.EndsWith("OK: Daten gespeichert", Ctl(Of TextBox)(f, "TextDebug1").Text)

            ' With the server gone the next upload fails, and the form is expected to report it in
            ' TextDebug1 rather than stop.
            server.Dispose()
            Assert.True(WaitFor(Function() Ctl(Of TextBox)(f, "TextDebug1").Text.StartsWith("AWEKAS Sendefehler: ")))
        Finally
            f.Close()
            server.Dispose()
        End Try
    End Sub
End Class
