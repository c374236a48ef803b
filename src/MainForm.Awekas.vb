' Turns text lines from a serial weather receiver into form fields and uploads those values to the
' server named by the AWEKASServer app setting. MainForm_Load attaches the timer tick handlers,
' loads the port list and the registry settings, and then starts a WMI device-change watcher. Each
' device event is passed to the UI thread, where SerialPortWatcherAssist either starts TimerInit
' or closes com1. decodeDataHEX fills text boxes, and AWEKASsendData later joins them into one
' semicolon-separated query. check_account checks the credentials and sets TimerSend's interval.
' The methods share state through form fields such as com1, regen and AWEKASStatus, and through
' the text boxes themselves.
Imports System.Text

Imports System.Xml.XPath
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Globalization.CultureInfo
Imports System.Globalization.NumberStyles
Imports Microsoft.Win32

Imports System.Management

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Dim ProgVersion As String = "1.0.4beta2"
    Dim cupsize As Double = 0.2 ' RG11 Standard cupsize
    ''' <summary>
    ''' Rain value that AWEKASsendData sends in the rain slot. It starts at 0, and decodeDataHEX
    ''' writes rain only to TextRegen, not to this field.
    ''' </summary>
    Dim regen As Double = 0
    Dim gust As New ArrayList
    Dim gustdir As New ArrayList
    Dim gustdate As New ArrayList
    Dim gustcalcact As Boolean = False
    ''' <summary>
    ''' Encodes the input as ASCII, so any non-ASCII character becomes '?', hashes it with MD5 and
    ''' returns 32 uppercase hex digits. AWEKASsendData and check_account send this instead of the
    ''' plain password.
    ''' </summary>
    Public Function MD5StringHash(ByVal strString As String) As String ' MD5-Hash bilden
        Dim objMD5CryptoService As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim arrInputBytes, arrHashedBytes As Byte()
        Dim strHashed As String = ""
        Dim strLetter As String = ""
        arrInputBytes = System.Text.Encoding.ASCII.GetBytes(strString)
        arrHashedBytes = objMD5CryptoService.ComputeHash(arrInputBytes)
        For i As Integer = 0 To arrHashedBytes.Length - 1
            strLetter = Hex(arrHashedBytes(i))
            ' Hex drops leading zeros, so byte 0x0A gives "A" and is padded to "0A"; without this
            ' the digest would be shorter and wrong.
            If Len(strLetter) = 1 Then
                strLetter = "0" + strLetter
            End If
            strHashed &= strLetter

        Next
        Return strHashed
    End Function
    Dim txtPassword As String = "YOUR_PASSWORD_KEY"
    Dim init As Boolean = False
    Dim DEFAULT_SOIL_TEMP = 24
    Dim hum As Integer = 50
    Dim transmitters As Integer = 0
    Dim AWEKASStatus As Boolean = True
    Dim ZusatzStatus As Boolean = False
    Dim Zusatz As New List(Of Sensor)()
    Dim ZusatzMaxTemp As Integer = 2
    Dim ZusatzMaxBodentemp As Integer = 1
    Dim ZusatzMaxBodenfeucht As Integer = 1
    Dim ZusatzMaxBlattfeucht As Integer = 1
    Dim ZusatzNamensliste As New ArrayList

    Dim Datareceive As Boolean = False

    ''' <summary>
    ''' Maps combo display text to a value. MainForm_Load adds the empty key with "000" as the blank
    ''' choice, and the WSWIN dictionaries below get the same entry.
    ''' </summary>
    Dim AWBodenComboSource As New Dictionary(Of String, String)

    Dim AWEKASBodenSensorIndex As Integer = -1


    Dim WSWINTempExtra As New Dictionary(Of String, String)
    Dim WSWINBodenTemp As New Dictionary(Of String, String)
    Dim WSWINBodenFeuchte As New Dictionary(Of String, String)
    Dim WSWINBlattFeuchte As New Dictionary(Of String, String)
    Dim WSWINAussentemp As New Dictionary(Of String, String)

    ''' <summary>
    ''' Holds 19 slots, indices 0 to 18.
    ''' </summary>
    Dim WSWINSensorSaved(18) As String

    ''' <summary>
    ''' Each index starts at -1, the value a ComboBox uses for no selection.
    ''' </summary>
    Dim WSWINSensor1Index As Integer = -1
    Dim WSWINSensor2Index As Integer = -1
    Dim WSWINSensor3Index As Integer = -1
    Dim WSWINSensor4Index As Integer = -1
    Dim WSWINSensor5Index As Integer = -1
    Dim WSWINSensor6Index As Integer = -1
    Dim WSWINSensor7Index As Integer = -1
    Dim WSWINSensor8Index As Integer = -1
    Dim WSWINSensor9Index As Integer = -1
    Dim WSWINSensor10Index As Integer = -1
    Dim WSWINSensor11Index As Integer = -1
    Dim WSWINSensor12Index As Integer = -1
    Dim WSWINSensor13Index As Integer = -1
    Dim WSWINSensor14Index As Integer = -1
    Dim WSWINSensor15Index As Integer = -1
    Dim WSWINSensor16Index As Integer = -1
    Dim WSWINSensor17Index As Integer = -1
    Dim WSWINSensor18Index As Integer = -1
    Private CountEventFiring As Integer = 1

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Dictionary.Add throws on a duplicate key, so these entries can be added only once per
        ' form instance.
        AWBodenComboSource.Add("", "000")
        WSWINTempExtra.Add("", "000")
        WSWINBodenTemp.Add("", "000")
        WSWINBodenFeuchte.Add("", "000")
        WSWINBlattFeuchte.Add("", "000")
        WSWINAussentemp.Add("", "000")
        ' The extra-sensor tab page starts out removed from the tab control.
        TabControl1.TabPages.RemoveByKey("Zusatzsensoren")
        ' Both timers are stopped before their handlers are attached, so no tick runs before a
        ' port has been found. AddHandler adds one more handler on each call, so this block must
        ' run only once.
        TimerInit.Stop()
        TimerInit.Enabled = False
        AddHandler TimerInit.Tick, New System.EventHandler(AddressOf Me.TimerInitTick)
        TimerWatchDog.Stop()
        TimerWatchDog.Enabled = False
        AddHandler TimerWatchDog.Tick, New System.EventHandler(AddressOf Me.WatchDogTick)
        GetSerialPortNames()
        ' CheckBoxDebug is read only after readRegistry has run.
        readRegistry()
        If CheckBoxDebug.Checked Then
            writeDebugFile("*************************************************************")
            writeDebugFile("Anwendung Start: Version " & Me.ProgVersion)
        End If

        ' The watcher starts last, after the handlers and settings are ready for its first event.
        StartDetection()
    End Sub

    ''' <summary>
    ''' erstellt die Message Query und die SerialPortWatcher Instanz
    ''' weißt Bearbeiter zu und startet den Event-watcher
    ''' </summary>

    Public Sub StartDetection()
        ' The query matches every device change, not only serial ports, so SerialPortWatcherAssist
        ' reads the port list again on each event.
        Dim DeviceChangeQuery As New WqlEventQuery("SELECT * FROM Win32_DeviceChangeEvent")

        ' SerialPortWatcher is declared WithEvents, because Arrived handles its EventArrived.
        ' Assigning this new instance connects Arrived to it.
        SerialPortWatcher = New ManagementEventWatcher
        SerialPortWatcher.Query = DeviceChangeQuery

        SerialPortWatcher.Start()
    End Sub


    ''' <summary>
    ''' SerialPortWatcher in eigenem thread erstellt, daher wird ein Delegate benötigt
    ''' um GUI modifikationen durchzuführen
    ''' </summary>


    Private Sub Arrived(ByVal sender As Object, ByVal e As System.Management.EventArrivedEventArgs) _
    Handles SerialPortWatcher.EventArrived
        ' EventArrived is raised on a worker thread, and Invoke runs the helper on the UI thread.
        ' Invoke is synchronous, so the watcher thread waits until the helper has finished.
        Me.Invoke(New SerialPortWatcherAssistDelegate(AddressOf SerialPortWatcherAssist))
    End Sub

    ''' <summary>
    ''' Port connected Event
    ''' </summary>

    Private Sub SerialPortWatcherAssist()

        Dim SerialPorts() As String = System.IO.Ports.SerialPort.GetPortNames

        ' An open port that is no longer listed was unplugged, even while other ports remain.
        If SerialPorts.Count > 0 And (com1 Is Nothing OrElse SerialPorts.Contains(com1.PortName, StringComparer.OrdinalIgnoreCase)) Then
            ' The loop variable is not used. After the first pass TimerInit.Enabled is True, so
            ' TimerInit is started at most once per event.
            For i As Integer = 0 To SerialPorts.Length - 1
                ' TimerInit starts only while no port is open and the timer is idle, so repeated
                ' device events do not restart a pending start-up.
                If TimerInit.Enabled = False And com1 Is Nothing Then
                    TimerInit.Enabled = True
                    TimerInit.Start()
                    TextDebug1.Text = "COM connected"
                    If CheckBoxDebug.Checked Then
                        writeDebugFile("COM connected")
                    End If
                End If
            Next
        Else
            ' The open port is closed when its own port is gone, so that the next event starts
            ' TimerInit.
            If com1 IsNot Nothing Then
                ' This branch also runs when no ports are listed at all.
                com1.Close()
                ' Clearing com1 lets a later device event reach the branch above and start
                ' TimerInit again.
                com1 = Nothing
                TextDebug1.Text = "COM disconnected"
                If CheckBoxDebug.Checked Then
                    writeDebugFile("COM disconnected")
                End If
            End If
        End If

    End Sub

    Private Sub MainForm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If com1 IsNot Nothing Then
            com1.Close()
        End If
        ' Stop ends the WMI event subscription. The port is closed first.
        SerialPortWatcher.Stop()
    End Sub

    ''' <summary>
    ''' Sends one reading as an HTTP GET whose val parameter lists the fields separated by
    ''' semicolons. The fields are known only by their order, so the runs of empty fields keep gust,
    ''' solar, soil and rain rate in their fixed slots.
    ''' </summary>
    Private Sub AWEKASsendData()
        Dim url As String
        Dim request As String
        Dim datum As String = ""
        Dim uhrzeit As String = ""
        Dim CurrentDateAndTime As DateTime
        Dim bodenWert As String = ""
        Dim tmp As String
        CurrentDateAndTime = Now
        ' The hour is not padded and the minutes are, for example 9:05. The date is written
        ' day.month.year with two-digit day and month.
        uhrzeit = Hour(CurrentDateAndTime) & ":" & Strings.Format(Minute(CurrentDateAndTime), "00")
        datum = Strings.Format(DateAndTime.Day(CurrentDateAndTime), "00") & "." & Strings.Format(Month(CurrentDateAndTime), "00") & "." & Year(CurrentDateAndTime)
        Dim webClient As New System.Net.WebClient
        Try
            bodenWert = ""
            Dim i As Integer
            ' i counts the sensors in Zusatz order, starting at 0, so controls ZusatzName0,
            ' ZusatzVal0 and so on must follow that order. If no Tag matches the selected value,
            ' bodenWert stays empty and the soil slot is sent empty. If a control is missing,
            ' FirstOrDefault returns Nothing and the exception is caught below.
            Dim AWEKASBodenSensor As String = ComboBoxAWBodens.SelectedValue

            Dim sensor As Sensor
            For Each sensor In Zusatz
                If Me.Controls.Find("ZusatzName" & i, True).FirstOrDefault.Tag = AWEKASBodenSensor Then
                    bodenWert = Me.Controls.Find("ZusatzVal" & i, True).FirstOrDefault.Text
                    Exit For
                End If
                i += 1
            Next

            url = Configuration.ConfigurationManager.AppSettings("AWEKASServer") & "/eingabe_pruefung.php"
            ' The request sends the fastlink key, then the user name and the MD5 hex of the
            ' password as the first two fields.
            request = "?key=" & TextBoxAWfastlink.Text & "&val=" & TextBoxAWUser.Text & ";" & MD5StringHash(TextBoxAWpass.Text) & ";"
            request &= datum & ";" & uhrzeit & ";" & TextTempA.Text & ";" & TextHumA.Text & ";"
            request &= TextLuftdRel.Text & ";" & regen.ToString & ";" & TextWind.Text & ";"
            request &= TextRicht.Text & ";" & ";" & ";" & ";" & ";" & ";" & TextBoxGust.Text & ";"
            request &= TextSolar.Text & ";" & TextUV.Text & ";" & ";" & ";" & bodenWert
            ' The last field names the program and its ProgVersion.
            request &= ";" & TextRRate.Text & ";" & "StickB_" & ProgVersion
            url = url & request
            ' Note that we are using the DownloadString() method of the webClient 
            Dim htmlResult As String = webClient.DownloadString(url)
            ' htmlResult contains the HTML of the URL you just requested
            htmlResult = Replace(htmlResult, "<br>", "")
            tmp = "AWEKAS: " & datum & " " & CurrentDateAndTime.ToLongTimeString() & " : " & htmlResult
            ' Mid keeps the first 80 characters for the status box.
            tmp = Mid(tmp, 1, 80)
            TextDebug1.Text = tmp
            If CheckBoxDebug.Checked Then
                writeDebugFile("AWEKAS data: " & htmlResult)
            End If
        Catch ex As Exception
            TextDebug1.Text = "AWEKAS Sendefehler: " & ex.Message
            If CheckBoxDebug.Checked Then
                writeDebugFile("AWEKAS data error: " & ex.Message)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when both user name and password are filled in. It switches the whole process to
    ''' TLS 1.2 before the request.
    ''' </summary>
    Sub check_account()
        If TextBoxAWUser.Text <> "" And TextBoxAWpass.Text <> "" Then
            Dim webClient As New System.Net.WebClient
            Try 'so kein fehler in der webadresse auftritt
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim url As String
                Dim request As String
                url = Configuration.ConfigurationManager.AppSettings("AWEKASServer") & "/usercheck.php"
                request = "?val=" & TextBoxAWUser.Text & ";" & MD5StringHash(TextBoxAWpass.Text) & "&key=" & TextBoxAWfastlink.Text
                url = url & request
                Dim htmlResult As String = webClient.DownloadString(url)
                Dim Index1 As Integer = htmlResult.IndexOf("invalid fastlink")
                If TextBoxAWfastlink.Text <> "" And Index1 >= 0 Then
                    Me.PictureBoxAWfastlinkstat.Image = My.Resources.errorico
                    ' A rejected fastlink sets 300000 ms (5 minutes) between sends, and an
                    ' accepted one sets 30000 ms (30 seconds). An empty fastlink leaves the
                    ' interval unchanged.
                    TimerSend.Interval = 300000
                ElseIf TextBoxAWfastlink.Text <> "" Then
                    Me.PictureBoxAWfastlinkstat.Image = My.Resources.okico
                    TimerSend.Interval = 30000
                Else
                    Me.PictureBoxAWfastlinkstat.Image = Nothing
                End If
                ' The account counts as valid if "OK" appears anywhere in the reply; the check is
                ' case-sensitive. If not, AWEKASStatus becomes False and the WSWIN checkbox is
                ' cleared.
                Index1 = htmlResult.IndexOf("OK")
                If Index1 >= 0 Then
                    AWEKASStatus = True
                    Me.PictureBoxAWpassstatus.Image = My.Resources.okico
                Else
                    AWEKASStatus = False
                    Me.CheckBoxWSWINactive.CheckState = CheckState.Unchecked
                    Me.PictureBoxAWpassstatus.Image = My.Resources.errorico
                End If
                If CheckBoxDebug.Checked Then
                    writeDebugFile("AWEKAS Account: " & htmlResult)
                End If
            Catch ex As Exception
                Dim tmp As String
                tmp = "Fehler: " & ex.Message
                TextDebug1.Text = tmp
                If CheckBoxDebug.Checked Then
                    writeDebugFile("AWEKAS Account Fehler: " & ex.Message)
                End If
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Splits a line at spaces; the first token chooses the format. "I" lines carry a channel
    ''' character in token 2 and hex bytes in tokens 3 to 7. "B" lines carry decimal numbers. A line
    ''' with fewer tokens throws when an index is read.
    ''' </summary>
    Private Sub decodeDataHEX(ByVal daten As String)

        If daten.Length > 0 Then        ' Datensatz nicht leer
            TextData1.Text = daten
            ' A line starting with "?" calls setOutput first and is then parsed as usual.
            If daten.Substring(0, 1) = "?" Then setOutput()
            Dim hexarray As Array = daten.Split(New Char() {" "c})
            Dim id As String
            id = hexarray(0).ToString
            Dim channel As String

            If id = "I" Then
                channel = hexarray(2).ToString.Substring(0, 1)
                Dim windhex As Integer = Convert.ToInt32((CStr(hexarray(3))), 16)
                Dim windrichthex As Integer = Convert.ToInt32((CStr(hexarray(4))), 16)
                ' The factor converts miles to kilometres: 0x0A = 10 gives 16.09, which rounds to
                ' 16.
                Dim windmess As Double = Math.Round(windhex * 1.609344, 0)
                Dim windrichtgrad As Double
                If windrichthex = 0 Then
                    windrichtgrad = 360
                Else
                    ' 1.40625 is 360/256. For example 0x40 = 64 gives 90.3, which rounds to 90,
                    ' and 0 is reported as 360 instead of 0.
                    windrichtgrad = Math.Round(windrichthex * 1.40625 + 0.3, 0)
                End If

                Me.TextRicht.Text = windrichtgrad.ToString
                Me.TextWind.Text = windmess.ToString
                Dim Highbyte As Integer = Convert.ToInt32((CStr(hexarray(5))), 16)
                Dim Lowbyte As Integer = Convert.ToInt32((CStr(hexarray(6))), 16)
                Dim SolarStat As Integer = Convert.ToInt32((CStr(hexarray(7))), 16)
                If channel = "4" Then
                    Dim UV_Wert As Double
                    ' The 16-bit value shifted right by 6 keeps its top 10 bits. For example high
                    ' 0x19 and low 0x00 give 6400 >> 6 = 100, and 100 / 50 = 2.0.
                    UV_Wert = ((((Highbyte << 8) + Lowbyte) >> 6)) / 50
                    UV_Wert = Math.Round(UV_Wert, 1)
                    Me.TextUV.Text = UV_Wert.ToString
                End If
                If channel = "6" Then
                    Dim Solar_Wert As Double
                    Solar_Wert = ((((Highbyte << 8) + Lowbyte) >> 6)) * 1.757936
                    Solar_Wert = Math.Round(Solar_Wert, 0)
                    Me.TextSolar.Text = Solar_Wert.ToString
                End If
                If channel = "8" Then
                    ' Builds a 12-bit value. Readings of 4092 or 4088 are ignored, which leaves
                    ' TextTempA unchanged.
                    Dim tempHi As Double = (Highbyte << 4) + (Lowbyte >> 4)
                    Dim Temp_A_F As Double
                    Dim Temp_A_C As Double
                    If tempHi <> 4096 - 4 And tempHi <> 4096 - 8 Then
                        ' A non-zero And result counts as True. Bit 8 set means the value is
                        ' tenths of °F: 720 gives 72.0 °F, which converts to 22.2 °C.
                        If (Lowbyte And 8) Then
                            Temp_A_F = Math.Round(((tempHi / 10) - 32) * 5 / 9, 1)
                            Me.TextTempA.Text = Temp_A_F.ToString
                        Else
                            tempHi = tempHi / 4
                            Temp_A_C = Math.Round(calculate_thermistor_temp(tempHi), 1)
                            Me.TextTempA.Text = Temp_A_C.ToString
                        End If
                    End If
                End If
                If channel.ToLower = "9" Then 'Böen speichern
                    Dim Temp As Double
                    Temp = Highbyte * 1.609344
                    Temp = Math.Round(Temp, 0)
                    Me.TextBoxGust.Text = Temp.ToString
                End If
                If channel.ToLower = "a" Then
                    Dim Temp As Double
                    ' The high nibble of the low byte supplies the upper bits. For example low
                    ' 0x20 and high 0x58 give (2 << 8) + 88 = 600, and 600 / 10 = 60.
                    Temp = (((Lowbyte >> 4) << 8) + (Highbyte))

                    Temp = Temp / 10
                    Temp = Math.Round(Temp, 0)
                    Me.TextHumA.Text = Temp.ToString
                End If
                ' The rain byte is only shown in TextRegen; regen is not changed here.
                If channel.ToLower = "e" Then
                    Dim Temp As Double
                    Temp = Highbyte
                    Temp = Math.Round(Temp, 0)
                    Me.TextRegen.Text = Temp.ToString
                End If
            End If

            If id = "B" Then
                Dim temp As Double
                ' CDbl parses with the current culture. Token 4 is divided by 100 for pressure and
                ' token 3 by 10 for the indoor temperature.
                temp = CDbl(hexarray(4)) / 100
                Me.TextLuftd.Text = temp.ToString
                temp = CDbl(hexarray(3)) / 10
                Me.TextTempI.Text = temp.ToString
            End If
        End If

    End Sub
End Class
