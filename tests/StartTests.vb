''' <summary>
''' Starts the form after writing "312" under Key's "Hoehe" value, then checks the four tab titles,
''' that TextBoxStatHoehe shows 312, the ComboCOM entry count and a non-null SerialPortWatcher.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Job1_WindowOpensWithTabsPortsAndSavedSettings()
        ClearRegistry()
        Microsoft.Win32.Registry.SetValue(Key, "Hoehe", "312")
        Dim f = Start()
        Try
            Dim tabs = Ctl(Of TabControl)(f, "TabControl1").TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray()
            Assert.Equal({"Info", "Daten", "Einstellungen", "WSWIN"}, tabs)
            Assert.Equal("312", Ctl(Of TextBox)(f, "TextBoxStatHoehe").Text)
            ' Only counts are compared, so a machine with zero ports expects an empty list.
            Assert.Equal(IO.Ports.SerialPort.GetPortNames().Length, Ctl(Of ComboBox)(f, "ComboCOM").Items.Count)
            Assert.NotNull(Field(f, "SerialPortWatcher"))
        Finally
            ' Closing in Finally also runs when an assertion throws.
            f.Close()
        End Try
    End Sub
End Class
