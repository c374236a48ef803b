Imports Microsoft.Win32

''' <summary>
''' Checks the CSV export: a path and the active box are set, readings are fed through decodeData,
''' and each call of TimerWSWIN_Tick appends one row. The file gets one header line and then
''' comma-separated rows that use a dot for decimals, whatever the form shows on screen. The other
''' tests check that the box is refused without a path and that the debug log and its controls
''' follow the Debug setting.
''' </summary>
Public Class ExportTests
    <Fact>
    Public Sub Job9_ExportAppendsRowsUnderOneHeader()
        ClearRegistry()
        ' Transmitters 1 and 4 are in use, so the T 4 record's 12.3 reaches the export.
        SaveTransmitters(1, 0, 0, 4, 0, 0, 0, 0)
        ' A new directory for each run keeps rows of earlier runs out of the file, which is only
        ' ever appended to.
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim f = Start()
        Try
            Ctl(Of TextBox)(f, "TextBoxWSWINExportpfad").Text = dir & "\stickbridge_export.csv"
            Ctl(Of CheckBox)(f, "CheckBoxWSWINactive").Checked = True
            Assert.True(Ctl(Of CheckBox)(f, "CheckBoxWSWINactive").Checked)
            For Each record In {"B 21.4 1002.35 100", "T 4 12.3 0 -70", "T 1 5.4 82 -65", "W 1 3.2 225 -64"}
                Invoke(f, "decodeData", record)
            Next
            ' The export timer is running by now; the ticks below are called by hand instead of
            ' waiting for it.
            Assert.True(CType(Field(f, "TimerWSWIN"), Windows.Forms.Timer).Enabled)
            Ctl(Of ComboBox)(f, "ComboBoxWSWIN1").SelectedIndex = 2
            Ctl(Of ComboBox)(f, "ComboBoxWSWIN10").SelectedIndex = 2
            Ctl(Of ComboBox)(f, "ComboBoxWSWIN2").SelectedIndex = 1
            ' Two ticks give two rows under a single header, three lines in all.
            Invoke(f, "TimerWSWIN_Tick", f, EventArgs.Empty)
            Invoke(f, "TimerWSWIN_Tick", f, EventArgs.Empty)

            Dim lines = File.ReadAllLines(Path.Combine(dir, "stickbridge_export.csv"))
            Assert.Equal(3, lines.Length)
            ' The first two header fields are empty, so every row field lines up with a header
            ' column by position.
            Assert.Equal(",,1,2,3,4,5,6,13,14,15,16,18,25,26,27,28,29,30,31,32,33,35,36,41,42,45,133,134", lines(0))
            Dim fields = lines(2).Split(","c)
            Assert.Equal(29, fields.Length)
            ' Fields 2 to 12: the B record's 21.4, outdoor 5.4, transmitter 4's 12.3, seven empty
            ' columns and humidity 82, all written with a dot.
            Assert.Equal({"21.4", "5.4", "12.3", "", "", "", "", "", "", "", "82"}, fields.Skip(2).Take(11))
            ' Fields 21 to 23: pressure 1002.35 as received, wind 3.2 × 3.6 = 11.52 written as
            ' 11.5, and direction 225.
            Assert.Equal({"1002.35", "11.5", "225"}, fields.Skip(21).Take(3))
            ' TextBoxWSWINaktudate is filled once a row has been written.
            Assert.NotEqual("", Ctl(Of TextBox)(f, "TextBoxWSWINaktudate").Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExportWithoutPathIsUnticked()
        ' The registry is cleared, so there is no export path and ticking the box is undone at
        ' once.
        ClearRegistry()
        Dim f = Start()
        Ctl(Of CheckBox)(f, "CheckBoxWSWINactive").Checked = True
        Assert.False(Ctl(Of CheckBox)(f, "CheckBoxWSWINactive").Checked)
        f.Close()
    End Sub

    <Fact>
    Public Sub Job10_DebugShowsItsControlsAndLogsEventsAndReceivedLines()
        ClearRegistry()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' Port, debug path and Debug flag are saved before Start, so logging is on while the form
        ' loads and the start and port lines reach the file.
        Registry.SetValue(Key, "COM", "/dev/ttyUSB3")
        Registry.SetValue(Key, "DebugPath", dir)
        Registry.SetValue(Key, "Debug", "True")
        Using stick As New StickRun("/dev/ttyUSB3", "B 21.4 1002.35 100")
            Dim f = Start()
            Try
                Dim log As String = Path.Combine(dir, "StickBridgeDebug.txt")
                ' The received B line is the last thing the device sends, so waiting for it also
                ' covers the start and init lines written before it.
                Assert.True(WaitFor(Function() File.Exists(log) AndAlso File.ReadAllText(log).Contains("B 21.4 1002.35 100")))
                Dim text = File.ReadAllText(log)
                Assert.Contains("COM init: /dev/ttyUSB3", text)
                Assert.Contains("Anwendung Start: Version 1.0.4beta2", text)
                Assert.Contains("Set output: t0", text)
                ' WinForms reports Visible as False for controls on a tab page that is not shown,
                ' so the debug tab must be selected for the checks below.
                Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 2
                Dim debug = Ctl(Of CheckBox)(f, "CheckBoxDebug")
                debug.Checked = False
                ' Or and And evaluate both sides, so each control's Visible is read.
                Assert.False(Ctl(Of Button)(f, "ButtonVerzeichnis").Visible Or Ctl(Of TextBox)(f, "TextBoxDebugPath").Visible)
                debug.Checked = True
                Assert.True(Ctl(Of Button)(f, "ButtonVerzeichnis").Visible And Ctl(Of TextBox)(f, "TextBoxDebugPath").Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
