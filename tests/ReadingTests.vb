Imports Microsoft.Win32

''' <summary>
''' Feeds receiver records straight into the private decodeData and reads the text boxes and fields
''' it fills, which show comma decimals unless a test switches culture. StartWith saves transmitter
''' kinds and a station height of 100 before Start; the sea-level pressure depends on that height.
''' Rules that depend on time, such as the rain rate, gust expiry and keeping the day's rain over a
''' restart, are tested by writing old timestamps into private fields or the registry instead of
''' waiting.
''' </summary>
Public Class ReadingTests
    Private Shared Function StartWith(ParamArray kinds As Integer()) As Stickbridge2.MainForm
        ClearRegistry()
        SaveTransmitters(kinds)
        Registry.SetValue(Key, "Hoehe", "100")
        Return Start()
    End Function

    Private Shared Sub Feed(ByVal f As Stickbridge2.MainForm, ParamArray records As String())
        For Each record In records
            Invoke(f, "decodeData", record)
        Next
    End Sub

    ''' <summary>
    ''' Works for any control type, whereas Ctl needs the type.
    ''' </summary>
    Private Shared Function Text(ByVal f As Stickbridge2.MainForm, ByVal name As String) As String
        Return f.Controls.Find(name, True).First().Text
    End Function

    <Fact>
    Public Sub Job4_RecordsFillTheDatenTab()
        Dim f = StartWith(1, 0, 0, 0, 0, 0, 0, 0)
        Try
            Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
            ' A correction of 1,5 raises the B record's 20.0 to 21,5 in TextTempI.
            Ctl(Of TextBox)(f, "TextBoxTempkorr").Text = "1,5"
            ' T 2 comes last but is for a transmitter with no kind, and TextTempA still shows T
            ' 1's 5,4.
            Feed(f, "T 1 5.4 0 -65", "B 20.0 1000.00 100", "W 1 5 225 -64", "R 1 120 -66", "R 1 125 -66", "S 1 350 -60", "U 1 2.5 -61", "T 2 30 50 -60")
            ' At height 100, 1000 is shown as 1012,3 at sea level.
            Assert.Equal({"21,5", "1000", "1012,3"}, {Text(f, "TextTempI"), Text(f, "TextLuftd"), Text(f, "TextLuftdRel")})
            Assert.Equal({"5,4", "0", "-65"}, {Text(f, "TextTempA"), Text(f, "TextHumA"), Text(f, "TextRFAussen")})
            ' Wind 5 is shown as 5 × 3.6 = 18.
            Assert.Equal({"18", "225", "-64"}, {Text(f, "TextWind"), Text(f, "TextRicht"), Text(f, "TextRFWind")})
            ' Rain counts tips from the first R record: 120 to 125 is five tips shown as 1, so one
            ' tip is 0,2.
            Assert.Equal({"1", "-66"}, {Text(f, "TextRegen"), Text(f, "TextRFRegen")})
            Assert.Equal({"350", "-60", "2,5", "-61"}, {Text(f, "TextSolar"), Text(f, "TextRFSolar"), Text(f, "TextUV"), Text(f, "TextRFUV")})
            Assert.True(Ctl(Of Label)(f, "LabelSolar").Visible And Ctl(Of Label)(f, "LabelUV").Visible)
            Assert.NotEqual("", Text(f, "TextWindTime"))
            ' The rain total is written to the registry as soon as it changes.
            Assert.Equal("1", Registry.GetValue(Key, "Regen", Nothing))

            ' Moving the last tip 60 s back gives one tip of 0,2 in 60 s, a rate of 0,2 × 60 = 12
            ' per hour.
            SetField(f, "regentickerstamp", CInt((DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalSeconds) - 60)
            Feed(f, "R 1 126 -66")
            Assert.Equal({"1,2", "12"}, {Text(f, "TextRegen"), Text(f, "TextRRate")})
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DotCultureReadsRecordsAndEntriesWithTheirDecimalPoint()
        Dim culture = Thread.CurrentThread.CurrentCulture
        ' Set before Start, so the form loads and reads its boxes with a dot; the old culture is
        ' put back in Finally so later tests keep theirs.
        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Dim f = StartWith(1, 0, 0, 0, 0, 0, 0, 0)
        Try
            Ctl(Of TextBox)(f, "TextBoxLufdkorr").Text = "0.5"
            Handler(f, "TextBoxLufdkorr_LostFocus")
            Feed(f, "B 20.0 1000.00 100", "W 1 5.5 225 -64", "R 1 120 -66", "R 1 126 -66")
            ' Everything now shows a dot: wind 5.5 × 3.6 = 19.8, and rain from 120 to 126 is six
            ' tips, 1.2.
            Assert.Equal({"20", "1000", "1012.2", "19.8", "1.2"}, {Text(f, "TextTempI"), Text(f, "TextLuftd"), Text(f, "TextLuftdRel"), Text(f, "TextWind"), Text(f, "TextRegen")})
            Assert.Equal(1.2, CDbl(Field(f, "regen")))
        Finally
            f.Close()
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub RainCounterOverflowCountsTheTipsAcrossIt()
        Dim f = StartWith(1, 0, 0, 0, 0, 0, 0, 0)
        ' The counter falls from 125 to 3, and the expected 1 equals five tips of 0,2, so the drop
        ' is counted across the wrap, not as negative rain.
        Feed(f, "R 1 125 -66", "R 1 3 -66")
        Assert.Equal("1", Text(f, "TextRegen"))
        f.Close()
    End Sub

    <Fact>
    Public Sub RainRateIsResetAfter15MinutesWithoutTick()
        Dim f = StartWith(1, 0, 0, 0, 0, 0, 0, 0)
        Feed(f, "R 1 125 -66")
        SetField(f, "regenrate", 4.2)
        ' The last tip is 901 s back, just over 15 minutes, so the next record sets the rate to 0
        ' even though the counter has not changed.
        SetField(f, "regentickerstamp", CInt((DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalSeconds) - 901)
        Feed(f, "R 1 125 -66")
        Assert.Equal("0", Text(f, "TextRRate"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SeaLevelPressureOnlyAbove800()
        Dim f = StartWith(1, 0, 0, 0, 0, 0, 0, 0)
        ' 700 is not above 800, so no sea-level value is worked out and the box stays empty.
        Feed(f, "B 20.0 700.00 100")
        Assert.Equal("700", Text(f, "TextLuftd"))
        Assert.Equal("", Text(f, "TextLuftdRel"))
        f.Close()
    End Sub

    <Fact>
    Public Sub RainOfTodayComesBackAfterRestart()
        Dim f = StartWith(1, 0, 0, 0, 0, 0, 0, 0)
        ' 100 to 117 is 17 tips, 3,4, which must survive closing the form.
        Feed(f, "R 1 100 -66", "R 1 117 -66")
        f.Close()
        Dim g = Start()
        Assert.Equal("3,4", Text(g, "TextRegen"))
        ' After the restart the counter carries on from the saved value: 117 to 118 adds 0,2,
        ' giving 3,6.
        Feed(g, "R 1 118 -66")
        Assert.Equal("3,6", Text(g, "TextRegen"))
        g.Close()
        ' With the saved last-tip time a day back, the next start drops the saved total.
        Registry.SetValue(Key, "Regentickerstamp", CStr(CInt((DateTime.UtcNow.AddDays(-1) - New DateTime(1970, 1, 1)).TotalSeconds)))
        Dim h = Start()
        Assert.Equal("", Text(h, "TextRegen"))
        h.Close()
    End Sub

    <Fact>
    Public Sub Job5_GustIsHighestWindWithItsDirectionAndTime()
        Dim f = StartWith(1, 0, 0, 0, 0, 0, 0, 0)
        ' The highest of 5, 10 and 3 is 10, shown as 36 with its own direction 250 and the time
        ' stored for entry 1.
        Feed(f, "W 1 5 200 -64", "W 1 10 250 -64", "W 1 3 100 -64")
        Assert.Equal({"36", "250"}, {Text(f, "TextBoxGust"), Text(f, "TextBoxGustdir")})
        Assert.Equal(CDate(CType(Field(f, "gustdate"), ArrayList)(1)).ToLongTimeString(), Text(f, "TextGustTime"))
        f.Close()
    End Sub

    <Fact>
    Public Sub GustEntriesOlderThanFiveMinutesAreDropped()
        Dim f = StartWith(1, 0, 0, 0, 0, 0, 0, 0)
        Feed(f, "W 1 5 200 -64", "W 1 10 250 -64", "W 1 3 100 -64")
        ' Ageing entry 1 past five minutes and ticking Timer1 drops it; the highest left is 5 at
        ' 200.
        CType(Field(f, "gustdate"), ArrayList)(1) = Now.AddMinutes(-6)
        Invoke(f, "Timer1Tick", f, EventArgs.Empty)
        Assert.Equal({"18", "200"}, {Text(f, "TextBoxGust"), Text(f, "TextBoxGustdir")})
        Assert.Equal(2, CType(Field(f, "gust"), ArrayList).Count)
        Dim dates = CType(Field(f, "gustdate"), ArrayList)
        ' With both remaining entries aged, both lists empty and the boxes show 0 and blanks.
        dates(0) = Now.AddMinutes(-6)
        dates(1) = Now.AddMinutes(-6)
        Invoke(f, "Timer1Tick", f, EventArgs.Empty)
        Assert.Equal({"0", "", ""}, {Text(f, "TextBoxGust"), Text(f, "TextBoxGustdir"), Text(f, "TextGustTime")})
        f.Close()
    End Sub

    <Fact>
    Public Sub Job6_ExtraSensorsMakeSortedRowsKeepNamesAndChoices()
        Dim f = StartWith(1, 0, 0, 4, 0, 6, 0, 0)
        Feed(f, "L 6 1 3 -71", "M 6 2 25 -71", "O 6 1 8.5 -71", "T 4 12.3 0 -70")
        Dim tabs = Ctl(Of TabControl)(f, "TabControl1")
        Assert.Equal("Zusatzsensoren", tabs.TabPages(2).Text)
        Dim rows = Enumerable.Range(0, 4).Select(Function(j) Text(f, "ZusatzName" & j) & " " & Text(f, "ZusatzVal" & j) & " " & Text(f, "ZusatzEh" & j)).ToArray()
        ' Rows come out in a fixed order by record type, not in the order fed: T, then O, M and L;
        ' the L row has no unit.
        Assert.Equal({"Temp2 12,3 °C", "Bodentemp1 8,5 °C", "Bodenf1 25 cbar", "Blattf1 3 "}, rows)
        Assert.Equal("Kanal:6 / Sensor:1", Text(f, "ZusatzKanalLab1"))

        Dim name = Ctl(Of TextBox)(f, "ZusatzName1")
        name.Text = "Beet"
        ' changeZusatzName is called by hand to store the new name for the sensor in row 1.
        Invoke(f, "changeZusatzName", name, EventArgs.Empty)
        Ctl(Of ComboBox)(f, "ComboBoxWSWIN6").SelectedIndex = 1
        Ctl(Of ComboBox)(f, "ComboBoxWSWIN15").SelectedIndex = 1
        Ctl(Of ComboBox)(f, "ComboBoxAWBodens").SelectedIndex = 1
        f.Close()

        Dim g = Start()
        Try
            Feed(g, "O 6 1 8.7 -71", "M 6 2 26 -71")
            ' O is fed first this time and lands in row 0 with the name, so names follow the
            ' sensor, not the row.
            Assert.Equal("Beet", Text(g, "ZusatzName0"))
            ' ComboBoxWSWIN6 lists an empty entry followed by the renamed sensor.
            Assert.Equal({"", "Beet"}, Ctl(Of ComboBox)(g, "ComboBoxWSWIN6").Items.Cast(Of KeyValuePair(Of String, String))().Select(Function(p) p.Key))
            Assert.Equal("261", Ctl(Of ComboBox)(g, "ComboBoxWSWIN6").SelectedValue)
            Assert.Equal("362", Ctl(Of ComboBox)(g, "ComboBoxWSWIN15").SelectedValue)
            Assert.Equal("261", Ctl(Of ComboBox)(g, "ComboBoxAWBodens").SelectedValue)
        Finally
            g.Close()
        End Try
    End Sub
End Class
