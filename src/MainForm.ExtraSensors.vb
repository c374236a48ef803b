' Keeps a running table of extra sensors fed by readings. Each call to checkZusatz either
' refreshes the value, signal and time of a sensor already in Zusatz or registers a new one. A new
' sensor gets a name and is filed by its kind into several name-to-key lists. Those lists are then
' rebound to ComboBoxAWBodens and the ComboBoxWSWIN boxes, with earlier selections restored, and
' one row of controls is added to the Zusatzsensoren tab page, which is inserted the first time
' any sensor arrives. Finally every row is refilled from Zusatz sorted by a three-part key, so row
' order follows that key rather than arrival order.
Option Explicit On
Option Infer Off
Imports Microsoft.Win32
Imports System.Management


Partial Public Class MainForm
    Inherits Form


    ''' <summary>
    ''' Called once per reading with the sensor kind (art), transmitter id, value, signal strength
    ''' and channel, all as strings. The kinds handled by name are T, O, M and L. Any other letter
    ''' gets L's type code, O's default name and M's unit, and joins no combo list.
    ''' </summary>
    Private Sub checkZusatz(ByVal art As String, ByVal sensornr As String, ByVal wert As String, ByVal RFval As String, ByVal kanal As String)
        Dim sensorfound As Boolean = False
        ' j counts every entry walked, so after the search loop it equals the number of sensors
        ' before any addition, which is the row index a newly created sensor's controls receive.
        Dim j As Integer = 0
        Dim sensort As String

        ' The tab page is inserted at position 2 only on the first call; ZusatzStatus then stays
        ' True so later calls do not insert it again.
        If ZusatzStatus = False Then
            TabControl1.TabPages.Insert(2, Zusatzsensoren)
            ZusatzStatus = True
        End If

        ' sensort is the one-digit type code that leads both the sort key and the
        ' ZusatzNamensliste key: T is 1, O is 2, M is 3, and L or any other letter is 4.
        If art = "T" Then
            sensort = "1"
        ElseIf art = "O" Then
            sensort = "2"
        ElseIf art = "M" Then
            sensort = "3"
        Else
            sensort = "4"
        End If

        ' A sensor is identified by kind, transmitter id and channel together, compared as
        ' strings. On a match only signal, value and time change, written in place through index
        ' j; name, sort key and the row controls stay as they are.
        For Each sensor As Sensor In Zusatz
            If art = sensor.SensorArt And sensornr = sensor.SensorTransID And kanal = sensor.SensorKanal Then
                sensorfound = True
                Zusatz(j).SensorRF = RFval
                Zusatz(j).SensorWert = wert
                Zusatz(j).SensorTime = Now.ToLongTimeString
            End If
            j = j + 1
        Next

        ' Everything from here to the end of this block runs once for each new combination of
        ' kind, transmitter id and channel.
        If sensorfound = False Then
            Dim sensorname As String
            ' The default name is a kind prefix plus a per-kind counter that is read and then
            ' incremented, so if ZusatzMaxTemp is 0 the first T sensor becomes Temp0 and the next
            ' Temp1. O and unknown kinds share the Bodentemp counter.
            If art = "T" Then
                sensorname = "Temp" & ZusatzMaxTemp.ToString
                ZusatzMaxTemp = ZusatzMaxTemp + 1
            ElseIf art = "L" Then
                sensorname = "Blattf" & ZusatzMaxBlattfeucht.ToString
                ZusatzMaxBlattfeucht = ZusatzMaxBlattfeucht + 1
            ElseIf art = "M" Then
                sensorname = "Bodenf" & ZusatzMaxBodenfeucht.ToString
                ZusatzMaxBodenfeucht = ZusatzMaxBodenfeucht + 1
            Else
                sensorname = "Bodentemp" & ZusatzMaxBodentemp.ToString
                ZusatzMaxBodentemp = ZusatzMaxBodentemp + 1
            End If
            Dim splittext() As String
            ' A stored name overrides the default. Each ZusatzNamensliste line is read as
            ' key;name, where the key is type code, channel and transmitter id concatenated: type
            ' 1, channel 2, id 45 gives 1245. The loop does not stop at a hit, so the last
            ' matching line wins, and a matching line needs a semicolon for splittext(1) to exist.
            For Each line As String In ZusatzNamensliste
                splittext = line.Split(";"c)
                If splittext(0) = sensort & kanal & sensornr Then
                    sensorname = splittext(1)
                End If
            Next
            ' SensorSort holds the same concatenated key. The final loop orders by it, and the
            ' name boxes carry it in Tag.
            Zusatz.Add(New Sensor With {.SensorArt = art, .SensorKanal = kanal, .SensorTransID = sensornr, .SensorName = sensorname, .SensorRF = RFval, .SensorTime = Now.ToLongTimeString, .SensorWert = wert, .SensorSort = sensort & kanal & sensornr})
            ' The new sensor is filed by kind into the combo lists, with its display name first
            ' and its key second. T goes to AWBodenComboSource, WSWINTempExtra and
            ' WSWINAussentemp; O to AWBodenComboSource, WSWINTempExtra and WSWINBodenTemp; M to
            ' WSWINBodenFeuchte; L to WSWINBlattFeuchte; any other kind to none.
            If art = "T" Or art = "O" Then
                AWBodenComboSource.Add(sensorname, sensort & kanal & sensornr)
            End If
            If art = "T" Or art = "O" Then
                WSWINTempExtra.Add(sensorname, sensort & kanal & sensornr)
            End If
            If art = "O" Then
                WSWINBodenTemp.Add(sensorname, sensort & kanal & sensornr)
            End If
            If art = "M" Then
                WSWINBodenFeuchte.Add(sensorname, sensort & kanal & sensornr)
            End If
            If art = "L" Then
                WSWINBlattFeuchte.Add(sensorname, sensort & kanal & sensornr)
            End If
            If art = "T" Then
                WSWINAussentemp.Add(sensorname, sensort & kanal & sensornr)
            End If
            ' Each combo box is rebound to a fresh BindingSource so it shows the grown list. Its
            ' SelectedIndexChanged handler is detached first, so rebinding and restoring the
            ' selection in code do not run it, and is reattached afterwards. All nineteen boxes
            ' are rebound on every new sensor, even those whose list did not change.
            RemoveHandler ComboBoxAWBodens.SelectedIndexChanged, AddressOf ComboBoxAWBodens_SelectedIndexChanged
            ComboBoxAWBodens.DataSource = New BindingSource(AWBodenComboSource, Nothing)
            ComboBoxAWBodens.DisplayMember = "Key"
            ComboBoxAWBodens.ValueMember = "Value"
            ' Selection restore: a stored index above -1 is reapplied as is. Otherwise, if the
            ' saved key equals the key of the sensor just added, that sensor is taken to be the
            ' last list entry and selected, and its index is stored so later rebinds take the
            ' first branch. Example: with two entries already present, the new one makes Count 3
            ' and index 2 is chosen.
            If AWEKASBodenSensorIndex > -1 Then
                ComboBoxAWBodens.SelectedIndex = AWEKASBodenSensorIndex
            ElseIf AWEKASBodenSensorSaved = sensort & kanal & sensornr Then
                ComboBoxAWBodens.SelectedIndex = AWBodenComboSource.Count - 1
                AWEKASBodenSensorIndex = AWBodenComboSource.Count - 1
            End If
            AddHandler ComboBoxAWBodens.SelectedIndexChanged, AddressOf ComboBoxAWBodens_SelectedIndexChanged

            ' ComboBoxWSWIN1 and ComboBoxWSWIN10 both list WSWINAussentemp, which only T sensors
            ' fill. They follow the same restore pattern, using WSWINSensorSaved(1) and
            ' WSWINSensorSaved(10) and their own index fields.
            RemoveHandler ComboBoxWSWIN1.SelectedIndexChanged, AddressOf ComboBoxWSWIN1_SelectedIndexChanged
            ComboBoxWSWIN1.DataSource = New BindingSource(WSWINAussentemp, Nothing)
            ComboBoxWSWIN1.DisplayMember = "Key"
            ComboBoxWSWIN1.ValueMember = "Value"
            If WSWINSensor1Index > -1 Then
                ComboBoxWSWIN1.SelectedIndex = WSWINSensor1Index
            ElseIf WSWINSensorSaved(1) = sensort & kanal & sensornr Then
                ComboBoxWSWIN1.SelectedIndex = WSWINAussentemp.Count - 1
                WSWINSensor1Index = WSWINAussentemp.Count - 1
            End If
            AddHandler ComboBoxWSWIN1.SelectedIndexChanged, AddressOf ComboBoxWSWIN1_SelectedIndexChanged
            RemoveHandler ComboBoxWSWIN10.SelectedIndexChanged, AddressOf ComboBoxWSWIN10_SelectedIndexChanged
            ComboBoxWSWIN10.DataSource = New BindingSource(WSWINAussentemp, Nothing)
            ComboBoxWSWIN10.DisplayMember = "Key"
            ComboBoxWSWIN10.ValueMember = "Value"
            If WSWINSensor10Index > -1 Then
                ComboBoxWSWIN10.SelectedIndex = WSWINSensor10Index
            ElseIf WSWINSensorSaved(10) = sensort & kanal & sensornr Then
                ComboBoxWSWIN10.SelectedIndex = WSWINAussentemp.Count - 1
                WSWINSensor10Index = WSWINAussentemp.Count - 1
            End If
            AddHandler ComboBoxWSWIN10.SelectedIndexChanged, AddressOf ComboBoxWSWIN10_SelectedIndexChanged

            ' Boxes 2 to 5 share WSWINTempExtra, filled by T and O sensors. Each box n compares
            ' against WSWINSensorSaved(n) and keeps its own index field.
            RemoveHandler ComboBoxWSWIN2.SelectedIndexChanged, AddressOf ComboBoxWSWIN2_SelectedIndexChanged
            ComboBoxWSWIN2.DataSource = New BindingSource(WSWINTempExtra, Nothing)
            ComboBoxWSWIN2.DisplayMember = "Key"
            ComboBoxWSWIN2.ValueMember = "Value"
            If WSWINSensor2Index > -1 Then
                ComboBoxWSWIN2.SelectedIndex = WSWINSensor2Index
            ElseIf WSWINSensorSaved(2) = sensort & kanal & sensornr Then
                ComboBoxWSWIN2.SelectedIndex = WSWINTempExtra.Count - 1
                WSWINSensor2Index = WSWINTempExtra.Count - 1
            End If
            AddHandler ComboBoxWSWIN2.SelectedIndexChanged, AddressOf ComboBoxWSWIN2_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN3.SelectedIndexChanged, AddressOf ComboBoxWSWIN3_SelectedIndexChanged
            ComboBoxWSWIN3.DataSource = New BindingSource(WSWINTempExtra, Nothing)
            ComboBoxWSWIN3.DisplayMember = "Key"
            ComboBoxWSWIN3.ValueMember = "Value"
            If WSWINSensor3Index > -1 Then
                ComboBoxWSWIN3.SelectedIndex = WSWINSensor3Index
            ElseIf WSWINSensorSaved(3) = sensort & kanal & sensornr Then
                ComboBoxWSWIN3.SelectedIndex = WSWINTempExtra.Count - 1
                WSWINSensor3Index = WSWINTempExtra.Count - 1
            End If
            AddHandler ComboBoxWSWIN3.SelectedIndexChanged, AddressOf ComboBoxWSWIN3_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN4.SelectedIndexChanged, AddressOf ComboBoxWSWIN4_SelectedIndexChanged
            ComboBoxWSWIN4.DataSource = New BindingSource(WSWINTempExtra, Nothing)
            ComboBoxWSWIN4.DisplayMember = "Key"
            ComboBoxWSWIN4.ValueMember = "Value"
            If WSWINSensor4Index > -1 Then
                ComboBoxWSWIN4.SelectedIndex = WSWINSensor4Index
            ElseIf WSWINSensorSaved(4) = sensort & kanal & sensornr Then
                ComboBoxWSWIN4.SelectedIndex = WSWINTempExtra.Count - 1
                WSWINSensor4Index = WSWINTempExtra.Count - 1
            End If
            AddHandler ComboBoxWSWIN4.SelectedIndexChanged, AddressOf ComboBoxWSWIN4_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN5.SelectedIndexChanged, AddressOf ComboBoxWSWIN5_SelectedIndexChanged
            ComboBoxWSWIN5.DataSource = New BindingSource(WSWINTempExtra, Nothing)
            ComboBoxWSWIN5.DisplayMember = "Key"
            ComboBoxWSWIN5.ValueMember = "Value"
            If WSWINSensor5Index > -1 Then
                ComboBoxWSWIN5.SelectedIndex = WSWINSensor5Index
            ElseIf WSWINSensorSaved(5) = sensort & kanal & sensornr Then
                ComboBoxWSWIN5.SelectedIndex = WSWINTempExtra.Count - 1
                WSWINSensor5Index = WSWINTempExtra.Count - 1
            End If
            AddHandler ComboBoxWSWIN5.SelectedIndexChanged, AddressOf ComboBoxWSWIN5_SelectedIndexChanged

            ' Boxes 6 to 9 share WSWINBodenTemp, which only O sensors fill.
            RemoveHandler ComboBoxWSWIN6.SelectedIndexChanged, AddressOf ComboBoxWSWIN6_SelectedIndexChanged
            ComboBoxWSWIN6.DataSource = New BindingSource(WSWINBodenTemp, Nothing)
            ComboBoxWSWIN6.DisplayMember = "Key"
            ComboBoxWSWIN6.ValueMember = "Value"
            If WSWINSensor6Index > -1 Then
                ComboBoxWSWIN6.SelectedIndex = WSWINSensor6Index
            ElseIf WSWINSensorSaved(6) = sensort & kanal & sensornr Then
                ComboBoxWSWIN6.SelectedIndex = WSWINBodenTemp.Count - 1
                WSWINSensor6Index = WSWINBodenTemp.Count - 1
            End If
            AddHandler ComboBoxWSWIN6.SelectedIndexChanged, AddressOf ComboBoxWSWIN6_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN7.SelectedIndexChanged, AddressOf ComboBoxWSWIN7_SelectedIndexChanged
            ComboBoxWSWIN7.DataSource = New BindingSource(WSWINBodenTemp, Nothing)
            ComboBoxWSWIN7.DisplayMember = "Key"
            ComboBoxWSWIN7.ValueMember = "Value"
            If WSWINSensor7Index > -1 Then
                ComboBoxWSWIN7.SelectedIndex = WSWINSensor7Index
            ElseIf WSWINSensorSaved(7) = sensort & kanal & sensornr Then
                ComboBoxWSWIN7.SelectedIndex = WSWINBodenTemp.Count - 1
                WSWINSensor7Index = WSWINBodenTemp.Count - 1
            End If
            AddHandler ComboBoxWSWIN7.SelectedIndexChanged, AddressOf ComboBoxWSWIN7_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN8.SelectedIndexChanged, AddressOf ComboBoxWSWIN8_SelectedIndexChanged
            ComboBoxWSWIN8.DataSource = New BindingSource(WSWINBodenTemp, Nothing)
            ComboBoxWSWIN8.DisplayMember = "Key"
            ComboBoxWSWIN8.ValueMember = "Value"
            If WSWINSensor8Index > -1 Then
                ComboBoxWSWIN8.SelectedIndex = WSWINSensor8Index
            ElseIf WSWINSensorSaved(8) = sensort & kanal & sensornr Then
                ComboBoxWSWIN8.SelectedIndex = WSWINBodenTemp.Count - 1
                WSWINSensor8Index = WSWINBodenTemp.Count - 1
            End If
            AddHandler ComboBoxWSWIN8.SelectedIndexChanged, AddressOf ComboBoxWSWIN8_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN9.SelectedIndexChanged, AddressOf ComboBoxWSWIN9_SelectedIndexChanged
            ComboBoxWSWIN9.DataSource = New BindingSource(WSWINBodenTemp, Nothing)
            ComboBoxWSWIN9.DisplayMember = "Key"
            ComboBoxWSWIN9.ValueMember = "Value"
            If WSWINSensor9Index > -1 Then
                ComboBoxWSWIN9.SelectedIndex = WSWINSensor9Index
            ElseIf WSWINSensorSaved(9) = sensort & kanal & sensornr Then
                ComboBoxWSWIN9.SelectedIndex = WSWINBodenTemp.Count - 1
                WSWINSensor9Index = WSWINBodenTemp.Count - 1
            End If
            AddHandler ComboBoxWSWIN9.SelectedIndexChanged, AddressOf ComboBoxWSWIN9_SelectedIndexChanged

            ' Boxes 11 to 14 share WSWINBlattFeuchte, which only L sensors fill.
            RemoveHandler ComboBoxWSWIN11.SelectedIndexChanged, AddressOf ComboBoxWSWIN11_SelectedIndexChanged
            ComboBoxWSWIN11.DataSource = New BindingSource(WSWINBlattFeuchte, Nothing)
            ComboBoxWSWIN11.DisplayMember = "Key"
            ComboBoxWSWIN11.ValueMember = "Value"
            If WSWINSensor11Index > -1 Then
                ComboBoxWSWIN11.SelectedIndex = WSWINSensor11Index
            ElseIf WSWINSensorSaved(11) = sensort & kanal & sensornr Then
                ComboBoxWSWIN11.SelectedIndex = WSWINBlattFeuchte.Count - 1
                WSWINSensor11Index = WSWINBlattFeuchte.Count - 1
            End If
            AddHandler ComboBoxWSWIN11.SelectedIndexChanged, AddressOf ComboBoxWSWIN11_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN12.SelectedIndexChanged, AddressOf ComboBoxWSWIN12_SelectedIndexChanged
            ComboBoxWSWIN12.DataSource = New BindingSource(WSWINBlattFeuchte, Nothing)
            ComboBoxWSWIN12.DisplayMember = "Key"
            ComboBoxWSWIN12.ValueMember = "Value"
            If WSWINSensor12Index > -1 Then
                ComboBoxWSWIN12.SelectedIndex = WSWINSensor12Index
            ElseIf WSWINSensorSaved(12) = sensort & kanal & sensornr Then
                ComboBoxWSWIN12.SelectedIndex = WSWINBlattFeuchte.Count - 1
                WSWINSensor12Index = WSWINBlattFeuchte.Count - 1
            End If
            AddHandler ComboBoxWSWIN12.SelectedIndexChanged, AddressOf ComboBoxWSWIN12_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN13.SelectedIndexChanged, AddressOf ComboBoxWSWIN13_SelectedIndexChanged
            ComboBoxWSWIN13.DataSource = New BindingSource(WSWINBlattFeuchte, Nothing)
            ComboBoxWSWIN13.DisplayMember = "Key"
            ComboBoxWSWIN13.ValueMember = "Value"
            If WSWINSensor13Index > -1 Then
                ComboBoxWSWIN13.SelectedIndex = WSWINSensor13Index
            ElseIf WSWINSensorSaved(13) = sensort & kanal & sensornr Then
                ComboBoxWSWIN13.SelectedIndex = WSWINBlattFeuchte.Count - 1
                WSWINSensor13Index = WSWINBlattFeuchte.Count - 1
            End If
            AddHandler ComboBoxWSWIN13.SelectedIndexChanged, AddressOf ComboBoxWSWIN13_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN14.SelectedIndexChanged, AddressOf ComboBoxWSWIN14_SelectedIndexChanged
            ComboBoxWSWIN14.DataSource = New BindingSource(WSWINBlattFeuchte, Nothing)
            ComboBoxWSWIN14.DisplayMember = "Key"
            ComboBoxWSWIN14.ValueMember = "Value"
            If WSWINSensor14Index > -1 Then
                ComboBoxWSWIN14.SelectedIndex = WSWINSensor14Index
            ElseIf WSWINSensorSaved(14) = sensort & kanal & sensornr Then
                ComboBoxWSWIN14.SelectedIndex = WSWINBlattFeuchte.Count - 1
                WSWINSensor14Index = WSWINBlattFeuchte.Count - 1
            End If
            AddHandler ComboBoxWSWIN14.SelectedIndexChanged, AddressOf ComboBoxWSWIN14_SelectedIndexChanged

            ' Boxes 15 to 18 share WSWINBodenFeuchte, which only M sensors fill.
            RemoveHandler ComboBoxWSWIN15.SelectedIndexChanged, AddressOf ComboBoxWSWIN15_SelectedIndexChanged
            ComboBoxWSWIN15.DataSource = New BindingSource(WSWINBodenFeuchte, Nothing)
            ComboBoxWSWIN15.DisplayMember = "Key"
            ComboBoxWSWIN15.ValueMember = "Value"
            If WSWINSensor15Index > -1 Then
                ComboBoxWSWIN15.SelectedIndex = WSWINSensor15Index
            ElseIf WSWINSensorSaved(15) = sensort & kanal & sensornr Then
                ComboBoxWSWIN15.SelectedIndex = WSWINBodenFeuchte.Count - 1
                WSWINSensor15Index = WSWINBodenFeuchte.Count - 1
            End If
            AddHandler ComboBoxWSWIN15.SelectedIndexChanged, AddressOf ComboBoxWSWIN15_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN16.SelectedIndexChanged, AddressOf ComboBoxWSWIN16_SelectedIndexChanged
            ComboBoxWSWIN16.DataSource = New BindingSource(WSWINBodenFeuchte, Nothing)
            ComboBoxWSWIN16.DisplayMember = "Key"
            ComboBoxWSWIN16.ValueMember = "Value"
            If WSWINSensor16Index > -1 Then
                ComboBoxWSWIN16.SelectedIndex = WSWINSensor16Index
            ElseIf WSWINSensorSaved(16) = sensort & kanal & sensornr Then
                ComboBoxWSWIN16.SelectedIndex = WSWINBodenFeuchte.Count - 1
                WSWINSensor16Index = WSWINBodenFeuchte.Count - 1
            End If
            AddHandler ComboBoxWSWIN16.SelectedIndexChanged, AddressOf ComboBoxWSWIN16_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN17.SelectedIndexChanged, AddressOf ComboBoxWSWIN17_SelectedIndexChanged
            ComboBoxWSWIN17.DataSource = New BindingSource(WSWINBodenFeuchte, Nothing)
            ComboBoxWSWIN17.DisplayMember = "Key"
            ComboBoxWSWIN17.ValueMember = "Value"
            If WSWINSensor17Index > -1 Then
                ComboBoxWSWIN17.SelectedIndex = WSWINSensor17Index
            ElseIf WSWINSensorSaved(17) = sensort & kanal & sensornr Then
                ComboBoxWSWIN17.SelectedIndex = WSWINBodenFeuchte.Count - 1
                WSWINSensor17Index = WSWINBodenFeuchte.Count - 1
            End If
            AddHandler ComboBoxWSWIN17.SelectedIndexChanged, AddressOf ComboBoxWSWIN17_SelectedIndexChanged

            RemoveHandler ComboBoxWSWIN18.SelectedIndexChanged, AddressOf ComboBoxWSWIN18_SelectedIndexChanged
            ComboBoxWSWIN18.DataSource = New BindingSource(WSWINBodenFeuchte, Nothing)
            ComboBoxWSWIN18.DisplayMember = "Key"
            ComboBoxWSWIN18.ValueMember = "Value"
            If WSWINSensor18Index > -1 Then
                ComboBoxWSWIN18.SelectedIndex = WSWINSensor18Index
            ElseIf WSWINSensorSaved(18) = sensort & kanal & sensornr Then
                ComboBoxWSWIN18.SelectedIndex = WSWINBodenFeuchte.Count - 1
                WSWINSensor18Index = WSWINBodenFeuchte.Count - 1
            End If
            AddHandler ComboBoxWSWIN18.SelectedIndexChanged, AddressOf ComboBoxWSWIN18_SelectedIndexChanged

            ' One row of controls is added for the new sensor, each named with suffix j so the
            ' refresh loop below can find it with Controls.Find. Rows are 24 pixels apart starting
            ' at 39, so j = 2 puts the text boxes at y = 87 and the labels, set 4 lower, at y =
            ' 91. This Tag is replaced in the refresh loop.
            Dim NameBox As New TextBox With {.Name = "ZusatzName" & j.ToString, .Location = New Point(15, j * 24 + 39), .Size = New Size(68, 20), .Tag = sensort & kanal & sensornr}
            Zusatzsensoren.Controls.Add(NameBox)
            AddHandler NameBox.LostFocus, AddressOf changeZusatzName
            AddHandler NameBox.GotFocus, AddressOf lockZusatzName
            ' The value, time and signal boxes are read-only, so of the row's text boxes only the
            ' name box accepts typing.
            Dim WertBox As New TextBox With {.Name = "ZusatzVal" & j.ToString, .Location = New Point(91, j * 24 + 39), .Size = New Size(33, 20), .ReadOnly = True}
            Zusatzsensoren.Controls.Add(WertBox)
            Dim EhBox As New Label With {.Name = "ZusatzEh" & j.ToString, .Location = New Point(125, j * 24 + 43), .Size = New Size(28, 13), .TextAlign = ContentAlignment.MiddleLeft}
            Zusatzsensoren.Controls.Add(EhBox)
            Dim TimeBox As New TextBox With {.Name = "ZusatzTime" & j.ToString, .Location = New Point(153, j * 24 + 39), .Size = New Size(57, 20), .ReadOnly = True}
            Zusatzsensoren.Controls.Add(TimeBox)
            Dim RFBox As New TextBox With {.Name = "ZusatzRF" & j.ToString, .Location = New Point(224, j * 24 + 39), .Size = New Size(33, 20), .ReadOnly = True}
            RFBox.TextAlign = HorizontalAlignment.Right
            Zusatzsensoren.Controls.Add(RFBox)
            Dim RFLabel As New Label With {.Name = "ZusatzdbLab" & j.ToString, .Location = New Point(258, j * 24 + 43), .Size = New Size(20, 13)}
            Zusatzsensoren.Controls.Add(RFLabel)
            Dim KanalLabel As New Label With {.Name = "ZusatzKanalLab" & j.ToString, .Location = New Point(288, j * 24 + 43), .Size = New Size(100, 13)}
            Zusatzsensoren.Controls.Add(KanalLabel)

        End If
        ' Refresh all rows: Zusatz is ordered by SensorSort as text, and the j-th sensor in that
        ' order is written into the controls with suffix j. Every sensor added one row, so there
        ' is exactly one row per sensor. Because ordering is textual, key 1103 (type 1, channel
        ' 10, id 3) comes before 125 (type 1, channel 2, id 5). Equal keys, as from an L and an
        ' unknown kind with the same channel and id, keep their list order.
        Dim sensorlistsort As IOrderedEnumerable(Of Sensor) = Zusatz.OrderBy(Function(c As Sensor) c.SensorSort)
        j = 0
        For Each sensor As Sensor In sensorlistsort
            ' Controls.Find with True also searches nested controls, so rows placed inside the
            ' Zusatzsensoren tab page are found from the form.
            Dim item As Control = Controls.Find("ZusatzName" & j, True).FirstOrDefault
            ' The name box whose Name equals ZusatzSensorLocked keeps its current text during a
            ' refresh. Its Tag is still set to the key of the sensor now shown in that row,
            ' because sorting can move a sensor to a different row.
            If item.Name <> ZusatzSensorLocked Then
                item.Text = sensor.SensorName
            End If
            item.Tag = sensor.SensorSort
            item = Controls.Find("ZusatzVal" & j, True).FirstOrDefault
            item.Text = sensor.SensorWert
            item = Controls.Find("ZusatzEh" & j, True).FirstOrDefault
            ' Unit label by kind: T and O show °C, L shows nothing, and M or any other kind shows
            ' cbar.
            If sensor.SensorArt = "O" Or sensor.SensorArt = "T" Then
                item.Text = "°C"
            ElseIf sensor.SensorArt = "L" Then
                item.Text = ""
            Else
                item.Text = "cbar"
            End If
            item = Controls.Find("ZusatzTime" & j, True).FirstOrDefault
            item.Text = sensor.SensorTime
            item = Controls.Find("ZusatzRF" & j, True).FirstOrDefault
            item.Text = sensor.SensorRF
            item = Controls.Find("ZusatzdbLab" & j, True).FirstOrDefault
            item.Text = "dB"
            ' The channel label shows the raw channel and transmitter id, which together with the
            ' kind identify the sensor in the search loop above.
            item = Controls.Find("ZusatzKanalLab" & j, True).FirstOrDefault
            item.Text = "Kanal:" & sensor.SensorKanal & " / Sensor:" & sensor.SensorTransID
            j = j + 1
        Next

    End Sub

End Class
