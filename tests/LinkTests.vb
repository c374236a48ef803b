Imports System.IO.Ports
Imports Microsoft.Win32

''' <summary>
''' Drives the serial link against a device on a named port that logs each command it receives.
''' Settings are put in the registry before Start, so the first connection sends them; each later
''' combo-box change must send its own command at once, and WatchDogTick sends the whole set again
''' without the reset. The remaining tests cover closing, a port that cannot be opened and is
''' retried by TimerInit, and a port that disappears and returns, seen through
''' SerialPortWatcherAssist or the device watcher.
''' </summary>
Public Class LinkTests
    <Fact>
    Public Sub Job3_ConnectsConfiguresFollowsSettingsAndWatchdog()
        ClearRegistry()
        Registry.SetValue(Key, "COM", "/dev/ttyUSB7")
        Registry.SetValue(Key, "FunkBB", "b2")
        Registry.SetValue(Key, "FunkRF", "3")
        Registry.SetValue(Key, "FunkModus", "0")
        ' Kinds on transmitters 1 and 3 give the mask 1 + 4 = 5, sent as t5.
        SaveTransmitters(1, 0, 3, 0, 0, 0, 0, 0)
        Using stick As New StickRun("/dev/ttyUSB7", "B 21.4 1002.35 100")
            Dim f = Start()
            Try
                ' Received only checks how the log ends, so the init must end in exactly this
                ' order.
                Assert.True(stick.Received("r", "o1", "m0", "t5", "f1", "b2", "x180"), String.Join(" ", stick.Commands()))
                ' Serial number and version come from the device's answers, so they are awaited
                ' rather than read at once.
                Assert.True(WaitFor(Function() Ctl(Of Label)(f, "LabelSerialNo").Text = "SN: 5001"))
                Assert.StartsWith("Meteostick Version 2.3", Ctl(Of Label)(f, "LabelMeteostickVersionNr").Text)
                Assert.True(WaitFor(Function() Ctl(Of TextBox)(f, "TextTempI").Text = "21,4"))

                ' Each change below sends only its own command, which is checked before the next
                ' change.
                Ctl(Of ComboBox)(f, "ComboFunkBB").SelectedIndex = 0
                Assert.True(stick.Received("b0"), String.Join(" ", stick.Commands()))
                Ctl(Of ComboBox)(f, "ComboRFEmpf").SelectedIndex = 0
                Assert.True(stick.Received("x210"), String.Join(" ", stick.Commands()))
                Ctl(Of ComboBox)(f, "ComboRFModus").SelectedIndex = 1
                Assert.True(stick.Received("m1"), String.Join(" ", stick.Commands()))
                ' Giving transmitter 2 a kind adds bit 2 to the mask: 5 + 2 = 7.
                Ctl(Of ComboBox)(f, "ComboTransmitter2").SelectedIndex = 2
                Assert.True(stick.Received("t7"), String.Join(" ", stick.Commands()))

                ' The watchdog repeats everything but r, with the values as changed above, so the
                ' log now ends with two such sets.
                Invoke(f, "WatchDogTick", f, EventArgs.Empty)
                Assert.True(stick.Received("r", "o1", "m1", "t7", "f1", "b0", "x210", "o1", "m1", "t7", "f1", "b0", "x210"), String.Join(" ", stick.Commands()))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Job12_ClosingClosesThePort()
        ClearRegistry()
        Registry.SetValue(Key, "COM", "/dev/ttyUSB6")
        ' A device with no records still gets the init; x180 is its last command, so seeing it
        ' means the port is open.
        Using stick As New StickRun("/dev/ttyUSB6")
            Dim f = Start()
            Assert.True(stick.Received("x180"), String.Join(" ", stick.Commands()))
            Dim port = CType(Field(f, "com1"), SerialPort)
            Assert.True(port.IsOpen)
            f.Close()
            ' Closing the form must close the same SerialPort object held in com1.
            Assert.False(port.IsOpen)
        End Using
    End Sub

    <Fact>
    Public Sub PortThatCannotBeOpenedIsReportedAndTriedAgain()
        ClearRegistry()
        Registry.SetValue(Key, "COM", "/dev/ttyUSB5")
        ' No device exists at /dev/ttyUSB5 yet, so opening fails and TimerInit stays on to try
        ' again.
        Dim f = Start()
        Try
            Assert.Equal("Meteostick nicht gefunden", Ctl(Of TextBox)(f, "TextDebug1").Text)
            Assert.True(CType(Field(f, "TimerInit"), Windows.Forms.Timer).Enabled)
            Using stick As New StickRun("/dev/ttyUSB5")
                ' With the registry cleared, the retry sends the default set, with t0 since no
                ' transmitter has a kind.
                Assert.True(stick.Received("r", "o1", "m1", "t0", "f1", "b1", "x180"), String.Join(" ", stick.Commands()))
            End Using
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PortThatGoesAwayWhileOthersRemainIsClosedAndOpenedWhenItComesBack()
        ClearRegistry()
        Registry.SetValue(Key, "COM", "/dev/ttyUSB3")
        ' A second device keeps the port list from becoming empty, so only the configured port
        ' goes away.
        Using other As New StickRun("/dev/ttyUSB2")
            Dim stick As New StickRun("/dev/ttyUSB3")
            Dim f = Start()
            Try
                Assert.True(stick.Received("x180"), String.Join(" ", stick.Commands()))
                Dim port = CType(Field(f, "com1"), SerialPort)
                stick.Dispose()
                ' Called directly instead of waiting for the watcher's event.
                Invoke(f, "SerialPortWatcherAssist")
                Assert.False(port.IsOpen)
                Using again As New StickRun("/dev/ttyUSB3")
                    Invoke(f, "SerialPortWatcherAssist")
                    ' The port that came back gets the whole init again, starting with r.
                    Assert.True(again.Received("r", "o1", "m1", "t0", "f1", "b1", "x180"), String.Join(" ", again.Commands()))
                End Using
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PortThatAppearsIsReportedByTheDeviceWatcher()
        ' No port is saved; the watcher polls the port list once a second, so 4 s leaves time for
        ' the new device to be reported.
        ClearRegistry()
        Dim f = Start()
        Try
            Using stick As New StickRun("/dev/ttyUSB4")
                Assert.True(WaitFor(Function() Ctl(Of TextBox)(f, "TextDebug1").Text = "COM connected", 4000))
            End Using
        Finally
            f.Close()
        End Try
    End Sub
End Class
