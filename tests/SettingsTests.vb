Imports Microsoft.Win32

''' <summary>
''' Enters every setting through the form, saves with PictureBoxSave_Click, closes, and starts a new
''' form to check that each value comes back from the registry. Text boxes are committed by calling
''' their LostFocus handlers, combo boxes by setting SelectedIndex. The other tests store bad values
''' instead: a temperature correction out of range or not a number, and a password encrypted with
''' another key, and check what the form shows.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub Job2_SettingsAreWrittenAndShownAtNextStart()
        ClearRegistry()
        ' A new directory is used for both the debug path and the export file.
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim f = Start()
        Ctl(Of ComboBox)(f, "ComboCOM").Text = "/dev/ttyUSB9"
        Handler(f, "ComboCOM_LostFocus")
        Ctl(Of TextBox)(f, "TextBoxStatHoehe").Text = "312"
        Handler(f, "TextBoxStatHoehe_LostFocus")
        ' Entered with a dot but expected back with a comma after the restart.
        Ctl(Of TextBox)(f, "TextBoxLufdkorr").Text = "1.5"
        Handler(f, "TextBoxLufdkorr_LostFocus")
        Ctl(Of TextBox)(f, "TextBoxTempkorr").Text = "-2.5"
        Handler(f, "TextBoxTempkorr_LostFocus")
        Ctl(Of ComboBox)(f, "ComboFunkBB").SelectedIndex = 2
        Ctl(Of ComboBox)(f, "ComboRFEmpf").SelectedIndex = 5
        Ctl(Of ComboBox)(f, "ComboRFModus").SelectedIndex = 2
        ' Each box's index equals its kind; transmitters 2 and 5 get 0.
        Dim kinds = {1, 0, 3, 4, 0, 6, 7, 8}
        For i = 1 To 8
            Ctl(Of ComboBox)(f, "ComboTransmitter" & i).SelectedIndex = kinds(i - 1)
        Next
        Ctl(Of TextBox)(f, "TextBoxAWUser").Text = "hans"
        Handler(f, "TextBoxAWUser_LostFocus")
        Ctl(Of TextBox)(f, "TextBoxAWpass").Text = "geheim"
        Handler(f, "TextBoxAWpass_LostFocus")
        Ctl(Of TextBox)(f, "TextBoxAWfastlink").Text = "key1"
        Handler(f, "TextBoxAWfastlink_LostFocus")
        Ctl(Of CheckBox)(f, "CheckBoxDebug").Checked = True
        Ctl(Of TextBox)(f, "TextBoxDebugPath").Text = dir
        Ctl(Of TextBox)(f, "TextBoxWSWINExportpfad").Text = dir & "\stickbridge_export.csv"
        Ctl(Of CheckBox)(f, "CheckBoxWSWINactive").Checked = True
        Handler(f, "PictureBoxSave_Click")
        f.Close()

        ' The stored password must not contain the plain text.
        Dim stored As String = Registry.GetValue(Key, "AWEKASpass", Nothing).ToString()
        Assert.DoesNotContain("geheim", stored)
        Dim g = Start()
        Try
            Assert.Equal("/dev/ttyUSB9", Ctl(Of ComboBox)(g, "ComboCOM").Text)
            Assert.Equal("312", Ctl(Of TextBox)(g, "TextBoxStatHoehe").Text)
            Assert.Equal("1,5", Ctl(Of TextBox)(g, "TextBoxLufdkorr").Text)
            Assert.Equal("-2,5", Ctl(Of TextBox)(g, "TextBoxTempkorr").Text)
            Assert.Equal("breit", Ctl(Of ComboBox)(g, "ComboFunkBB").Text)
            Assert.Equal(5, Ctl(Of ComboBox)(g, "ComboRFEmpf").SelectedIndex)
            Assert.Equal(2, Ctl(Of ComboBox)(g, "ComboRFModus").SelectedIndex)
            For i = 1 To 8
                Assert.Equal(kinds(i - 1), Ctl(Of ComboBox)(g, "ComboTransmitter" & i).SelectedIndex)
            Next
            Assert.Equal("hans", Ctl(Of TextBox)(g, "TextBoxAWUser").Text)
            ' The password is decrypted back into the box.
            Assert.Equal("geheim", Ctl(Of TextBox)(g, "TextBoxAWpass").Text)
            Assert.Equal("key1", Ctl(Of TextBox)(g, "TextBoxAWfastlink").Text)
            Assert.True(Ctl(Of CheckBox)(g, "CheckBoxDebug").Checked)
            Assert.Equal(dir, Ctl(Of TextBox)(g, "TextBoxDebugPath").Text)
            Assert.Equal(dir & "\stickbridge_export.csv", Ctl(Of TextBox)(g, "TextBoxWSWINExportpfad").Text)
            Assert.True(Ctl(Of CheckBox)(g, "CheckBoxWSWINactive").Checked)
            ' funkRF holds the command for index 5 of ComboRFEmpf.
            Assert.Equal("b2", Field(g, "funkBB"))
            Assert.Equal("x160", Field(g, "funkRF"))
            ' Each transmitter with a non-zero kind adds 2^(number − 1): transmitters 1, 3, 4, 6,
            ' 7 and 8 give 1 + 4 + 8 + 32 + 64 + 128 = 237.
            Assert.Equal(1 + 4 + 8 + 32 + 64 + 128, Field(g, "transmitters"))
        Finally
            g.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TemperatureCorrectionOutsideRangeOrNotANumberBecomesZero()
        ClearRegistry()
        ' 12 is outside the range the form accepts, so it loads as 0.
        Registry.SetValue(Key, "TempKorr", "12")
        Dim f = Start()
        Dim box = Ctl(Of TextBox)(f, "TextBoxTempkorr")
        Assert.Equal("0", box.Text)
        ' -10,5 is out of range as well, and abc below is not a number; both reset the box to 0.
        box.Text = "-10,5"
        Handler(f, "TextBoxTempkorr_LostFocus")
        Assert.Equal("0", box.Text)
        box.Text = "abc"
        Handler(f, "TextBoxTempkorr_LostFocus")
        Assert.Equal("0", box.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub PasswordThatDoesNotDecryptLeavesBoxEmptyAndRestLoads()
        ClearRegistry()
        Registry.SetValue(Key, "AWEKASuser", "hans")
        ' Encrypted with a different key, so decrypting fails; the box is left empty and loading
        ' continues with the other values.
        Registry.SetValue(Key, "AWEKASpass", Stickbridge2.Crypto.Encrypt("geheim", "ein anderer Schlüssel"))
        Registry.SetValue(Key, "AWEKASfastlink", "key1")
        Registry.SetValue(Key, "Hoehe", "400")
        Dim f = Start()
        Assert.Equal("", Ctl(Of TextBox)(f, "TextBoxAWpass").Text)
        Assert.Equal("hans", Ctl(Of TextBox)(f, "TextBoxAWUser").Text)
        Assert.Equal("key1", Ctl(Of TextBox)(f, "TextBoxAWfastlink").Text)
        Assert.Equal("400", Ctl(Of TextBox)(f, "TextBoxStatHoehe").Text)
        f.Close()
    End Sub
End Class
