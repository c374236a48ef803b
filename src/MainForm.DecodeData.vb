' Decodes one space-separated line from the weather receiver and shows its values on the form.
' Fields 1 to 4 are parsed into the shared fields wert1 to wert4. The first token is the record
' type, and for most types the combo box picked by wert1 gives the transmitter index that decides
' whether the record is used. Each matching branch updates text boxes and time stamps and resets
' the watchdog; some also keep state across calls, such as the rain counter and rate (also written
' to the registry), the gust lists and hum. A T record on transmitter 1 sets TextTempA and hum,
' which later B records use for the pressure reduction, and checkSending runs at the end of every
' call.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' daten must not be Nothing, since its Length is read first; an empty string skips all
    ''' decoding and only reaches checkSending.
    ''' </summary>
    Private Sub decodeData(daten As String)
        If daten.Length > 0 Then
            Try
                ' Each label gets the whole rest of the line from its marker onward, so text after
                ' the version or serial number is shown too.
                Dim i As Integer = daten.IndexOf("Meteostick Version")
                If i >= 0 Then
                    LabelMeteostickVersionNr.Text = daten.Substring(i)
                End If
                i = daten.IndexOf("SN:")
                If i >= 0 Then
                    LabelSerialNo.Text = daten.Substring(i)

                End If
            Catch ex As Exception

            End Try

            TextData1.Text = daten
            ' Taking the first character is safe here because the length was checked above; a line
            ' starting with "?" triggers setOutput before the line is split.
            If daten.Substring(0, 1) = "?" Then
                setOutput()
            End If
            ' The split is on single spaces, so two spaces in a row make an empty field; that
            ' field fails CDec and becomes 0.
            Dim tmpArray As Array = daten.Split(" ")
            Dim transid As Integer
            Try
                ' The fields are parsed with CDec under the current culture, so the dot is swapped
                ' for its decimal separator to read the receiver's "12.3" as 12.3. A missing or
                ' unparsable field falls into the Catch and becomes 0, so short lines still reach
                ' the record checks below.
                tmpArray(1) = tmpArray(1).replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                wert1 = CDec(tmpArray(1))
            Catch
                wert1 = 0
            End Try
            Try
                tmpArray(2) = tmpArray(2).replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                wert2 = CDec(tmpArray(2))
            Catch
                wert2 = 0
            End Try
            Try
                tmpArray(3) = tmpArray(3).replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                wert3 = CDec(tmpArray(3))
            Catch
                wert3 = 0
            End Try
            Try
                tmpArray(4) = tmpArray(4).replace(".", Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                wert4 = CDec(tmpArray(4))
            Catch
                wert4 = 0
            End Try
            ' wert1 names a control such as ComboTransmitter1, and transid is that combo's
            ' selected index; for B records, or when wert1 is 0, transid stays 0, which matches
            ' none of the transmitter checks below.
            If wert1 > 0 And tmpArray(0) <> "B" Then
                'read the id for SELECT transid 
                Dim combo As ComboBox = DirectCast(Me.Controls.Find("ComboTransmitter" & wert1, True).FirstOrDefault(), ComboBox)
                transid = combo.SelectedIndex

            End If
            'first received datas 
            If Datareceive = False And (tmpArray(0) = "B" Or tmpArray(0) = "W" Or tmpArray(0) = "T" Or tmpArray(0) = "R" Or tmpArray(0) = "S" Or tmpArray(0) = "U" Or tmpArray(0) = "L" Or tmpArray(0) = "M" Or tmpArray(0) = "O") Then
                Datareceive = True
                TextDebug1.Text = "Daten empfangen"
                TimerWatchDog.Enabled = True
                TimerWatchDog.Start()
            End If
            '0) Innentemperatur/Luftdruck
            If tmpArray(0) = "B" AndAlso wert2 < 2000 Then      'when temperature is too low not displayed
                'TextBoxTempkorr, TextBoxLufdkorr, TextBoxStatHoehe
                Dim tempkorr As Double
                Dim lufdkorr As Double
                Dim statHoehe As Double
                Dim innenTemp As Double
                Dim TempSensorc As Double
                Dim p0 As Double
                Dim erdbeschleunigung As Double
                Dim dampfdruck As Double
                Dim nullpunkt_kelvin As Double
                Dim gradient_lufttemp As Double
                Dim gaskonst_trockenluft As Double
                Dim dampfdruck_beiwert As Double
                Dim saettigungsdampfdruck As Double
                Dim rel_luftfeuchte As Double
                Dim luftdwert As Double
                'Textwerte einsetzen
                Try
                    ' TryParse sets tempkorr to 0 when the box text does not parse, so an empty
                    ' correction box adds nothing.
                    Double.TryParse(TextBoxTempkorr.Text, tempkorr)
                Catch ex As Exception
                    tempkorr = 0
                End Try
                ' Only the displayed indoor temperature gets the correction; innenTemp below takes
                ' the raw wert1.
                TextTempI.Text = (tempkorr + wert1).ToString
                TextLuftd.Text = wert2.ToString
                TextTempITime.Text = Now.ToLongTimeString
                TextOK.Text = tmpArray(3)
                TempITime = Now
                'Berechnung relativer Luftdruck
                p0 = wert2
                innenTemp = wert1
                Try
                    statHoehe = Convert.ToDouble(TextBoxStatHoehe.Text)
                Catch
                    statHoehe = 0
                End Try
                Try
                    lufdkorr = Convert.ToDouble(TextBoxLufdkorr.Text)
                Catch
                    lufdkorr = 0
                End Try
                ' TextTempA holds the last outdoor temperature from a T record on transmitter 1;
                ' until one arrives, the indoor temperature stands in.
                If TextTempA.Text <> "" Then
                    TempSensorc = Convert.ToDouble(TextTempA.Text)
                Else
                    TempSensorc = innenTemp
                End If
                erdbeschleunigung = 9.80665      'Erdbeschleunigung
                gradient_lufttemp = 0.0065  'Temperaturgradient der Lufttemperatur (negativ über einer ideal ausgeglichenen Erdoberfläche)
                gaskonst_trockenluft = 287.06
                nullpunkt_kelvin = 273.15           'kelvin
                dampfdruck_beiwert = 0.11
                saettigungsdampfdruck = 6.11213  'absolute Luftfeuchtedruck / sattigungsdampfdruck
                ' hum is set by T records, so before the first one it keeps whatever value it
                ' started with.
                rel_luftfeuchte = hum / 100
                ' The reduction runs only for station pressure above 800; otherwise TextLuftdRel
                ' keeps its previous value.
                If p0 > 800 Then
                    ' Vapour pressure is the relative humidity times the saturation pressure at
                    ' TempSensorc; at 0 °C the exponent is 0, so 50 % humidity gives 0.5 * 6.11213
                    ' ≈ 3.06.
                    dampfdruck = (rel_luftfeuchte * saettigungsdampfdruck) * Math.Exp((17.5043 * TempSensorc) / (241.2 + TempSensorc))
                    ' The formula uses the outdoor temperature, or wert1 from the B record until a T
                    ' record has set it. For example, with p0 1000, height 100 m, 20 °C and hum 0:
                    ' 980.665 / (287.06 * 293.475) ≈ 0.01164, and exp gives ≈ 1.01171, so the result
                    ' is 1011.7 plus lufdkorr.
                    luftdwert = Math.Round(p0 * Math.Exp(erdbeschleunigung * statHoehe / (gaskonst_trockenluft * (TempSensorc + nullpunkt_kelvin + dampfdruck_beiwert * dampfdruck + gradient_lufttemp * statHoehe / 2))) + lufdkorr, 1)
                    TextLuftdRel.Text = luftdwert.ToString
                End If
            End If
            '1) Windmessung
            If tmpArray(0) = "W" And (transid = 1 Or transid = 2) Then
                resetWatchDog()
                windGesch = Math.Round(wert2 * 3.6, 1)

                ' Timer1 and its Tick handler are set up when a wind record arrives while the
                ' timer is off.
                If Timer1.Enabled = False Then
                    Timer1.Enabled = True
                    Timer1.Start()
                    AddHandler Timer1.Tick, AddressOf Timer1Tick
                End If
                Dim gustIndex As Integer
                ' The direction and time are inserted at the index gust.Add returns, so the three
                ' collections stay aligned entry by entry for displayGust.
                gustIndex = gust.Add(windGesch)
                gustdir.Insert(gustIndex, wert3)
                gustdate.Insert(gustIndex, Now)
                displayGust()
                TextWind.Text = windGesch.ToString
                TextRicht.Text = wert3.ToString
                TextWindTime.Text = Now.ToLongTimeString
                WindTime = Now
                TextRFWind.Text = wert4
            End If
            '2) Temp/Hum
            If tmpArray(0) = "T" And transid = 1 Then
                resetWatchDog()
                TextTempA.Text = wert2.ToString
                TextHumA.Text = wert3.ToString
                TextTempATime.Text = Now.ToLongTimeString
                TempATime = Now
                TextRFAussen.Text = wert4
                ' Storing wert3 in hum feeds the vapour pressure term of the next B record's
                ' pressure reduction.
                hum = wert3
                ' On the first outdoor record, an entry with value 100 is added and both combo
                ' boxes are rebound. Their change handlers are removed during rebinding so that
                ' setting DataSource and SelectedIndex does not fire them. A stored index wins;
                ' otherwise a saved setting of "100" selects the new last entry.
                If ISSfound = False Then
                    ISSfound = True
                    WSWINAussentemp.Add("ISS", 100)
                    RemoveHandler ComboBoxWSWIN1.SelectedIndexChanged, AddressOf ComboBoxWSWIN1_SelectedIndexChanged
                    ComboBoxWSWIN1.DataSource = New BindingSource(WSWINAussentemp, Nothing)
                    ComboBoxWSWIN1.DisplayMember = "Key"
                    ComboBoxWSWIN1.ValueMember = "Value"
                    If WSWINSensor1Index > -1 Then
                        ComboBoxWSWIN1.SelectedIndex = WSWINSensor1Index
                    ElseIf WSWINSensorSaved(1) = "100" Then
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
                    ElseIf WSWINSensorSaved(10) = "100" Then
                        ComboBoxWSWIN10.SelectedIndex = WSWINAussentemp.Count - 1
                        WSWINSensor10Index = WSWINAussentemp.Count - 1
                    End If
                    AddHandler ComboBoxWSWIN10.SelectedIndexChanged, AddressOf ComboBoxWSWIN10_SelectedIndexChanged
                End If
            End If
            '3) Niederschlag
            If tmpArray(0) = "R" And (transid = 1 Or transid = 3) Then
                resetWatchDog()
                Dim neuRegen As Double
                Dim aktruntime As Integer
                Dim letzterTick As Integer
                ' aktruntime is the current UTC time in whole seconds since 1970, the unit used
                ' for regentickerstamp.
                Dim span As TimeSpan = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0))
                aktruntime = Math.Round(span.TotalSeconds)
                ' The first rain record only seeds the counter, so no rain is added for the count
                ' the receiver already had.
                If regenticker Is Nothing Then
                    regenticker = wert2
                End If
                'Überlauf des Regenzählers
                If wert2 < regenticker Then
                    neuRegen = ((127 - regenticker) + wert2) * cupsize
                    regen = regen + neuRegen
                    regenticker = wert2

                    'Regenrate mit berücksichtigung, das gemeldete Rate nicht kleiner als 1 Minute ist
                    letzterTick = aktruntime - regentickerstamp
                    regentickerstamp = aktruntime
                    ' The check avoids dividing by zero when two changes fall in the same second.
                    ' For example, 0.4 mm arriving 120 s after the last change gives 1/120 * 3600
                    ' * 0.4 = 12.0 mm/h.
                    If letzterTick > 0 Then
                        'Regenrate = 1 / Sekunden * Stunde * Regenmenge (mm)
                        regenrate = Math.Round(1 / letzterTick * 3600 * neuRegen, 1)
                    End If

                    TextRRate.Text = regenrate.ToString
                ElseIf wert2 > regenticker Then
                    neuRegen = (wert2 - regenticker) * cupsize
                    regen = regen + neuRegen
                    regenticker = wert2

                    letzterTick = aktruntime - regentickerstamp
                    regentickerstamp = aktruntime
                    If letzterTick > 0 Then
                        regenrate = Math.Round(1 / letzterTick * 3600 * neuRegen, 1)
                    End If

                    TextRRate.Text = regenrate.ToString
                End If
                'Wenn nach 15 minuten kein Tick kommt, Regenrate auf 0 setzen
                If aktruntime - regentickerstamp > 900 Then
                    regenrate = 0
                    TextRRate.Text = regenrate.ToString
                End If
                ' The counter, total, stamps and rate are written to the current user's registry
                ' key after every rain record, even when the count did not change.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Regenticker", regenticker.ToString())
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Regen", regen.ToString())
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Regentickerstamp", regentickerstamp.ToString())
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Regenstamp", aktruntime.ToString())
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge", "Regenrate", regenrate.ToString())
                TextRegen.Text = regen.ToString
                TextRegenTime.Text = Now.ToLongTimeString
                RegenTime = Now
                ' wert3 is shown as the rain record's signal value, in the field where other
                ' records carry wert4.
                TextRFRegen.Text = wert3
            End If
            '4) Solar
            If tmpArray(0) = "S" And transid = 1 Then
                resetWatchDog()
                TextSolar.Text = wert2.ToString
                TextSolarTime.Text = Now.ToLongTimeString
                SolarTime = Now
                TextRFSolar.Text = wert3
                'Anzeige des Werts
                If LabelSolar.Visible = False And wert2.ToString Is Nothing = False Then
                    LabelSolar.Visible = True
                    TextSolar.Visible = True
                    LabelSolareh.Visible = True
                    TextSolarTime.Visible = True
                    TextRFSolar.Visible = True
                    LabelDBSolar.Visible = True
                End If
            End If
            '5) UV
            If tmpArray(0) = "U" And transid = 1 Then
                resetWatchDog()
                TextUV.Text = wert2.ToString
                TextUVTime.Text = Now.ToLongTimeString
                UVTime = Now
                TextRFUV.Text = wert3
                'Anzeige des Wertes
                If LabelUV.Visible = False And wert2.ToString Is Nothing = False Then
                    LabelUV.Visible = True
                    TextUV.Visible = True
                    LabelUVeh.Visible = True
                    TextUVTime.Visible = True
                    TextRFUV.Visible = True
                    LabelDBUV.Visible = True
                End If

            End If
            '6) SM150
            If tmpArray(0) = "O" And (transid = 6 Or transid = 7 Or transid = 8) Then
                resetWatchDog()
                checkZusatz(tmpArray(0), wert2, wert3.ToString, wert4, wert1.ToString)
            End If
            If tmpArray(0) = "M" And (transid = 6 Or transid = 7 Or transid = 8) Then
                resetWatchDog()
                checkZusatz(tmpArray(0), wert2, wert3.ToString, wert4, wert1.ToString)
            End If
            If tmpArray(0) = "L" And (transid = 6 Or transid = 7 Or transid = 8) Then
                resetWatchDog()
                checkZusatz(tmpArray(0), wert2, wert3.ToString, wert4, wert1.ToString)
            End If
            ' T records from index 4 to 6 are extra temperature sensors: checkZusatz gets "1" in
            ' the second position and the temperature wert2 as text in the third.
            If tmpArray(0) = "T" And (transid = 4 Or transid = 5 Or transid = 6) Then
                resetWatchDog()
                checkZusatz(tmpArray(0), "1", wert2.ToString(), wert4, wert1.ToString)
            End If
        End If
        ' checkSending runs after every call, including empty input and lines that match no
        ' record.
        checkSending()
        'aufruf sendedaten
    End Sub
End Class
