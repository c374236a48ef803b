' Handles the serial link to a radio receiver and the timers around it. InitCom opens the port, or
' else starts TimerInit, whose tick calls InitCom again. DataReceived events are passed through
' Invoke to ReceiveText, which reads lines and hands each to decodeData. setOutput, setRFModus and
' setTransmitter write configuration commands built from the shared fields funkModus,
' transmitters, funkBB and funkRF. Gust readings are kept in three parallel lists that Timer1Tick
' trims to the last five minutes and then shows the peak of.
Imports System.Timers
Imports System.Windows.Forms
Imports System.Threading
Imports Microsoft.Win32
Imports System.IO.Ports

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

	Private Sub lockZusatzName(ByVal sender As Object, ByVal e As System.EventArgs)
		' The sender is late-bound, so it must expose a Name member; changeZusatzName clears this
		' lock again.
		ZusatzSensorLocked =  sender.Name 
	End Sub
	
	Private Sub changeZusatzName(ByVal sender As Object, ByVal e As System.EventArgs)
		ZusatzSensorLocked = ""
		
		For Each zus In Zusatz
			' Every entry whose SensorSort equals the sender's Tag is renamed, and the registry is
			' saved once after the loop.
			If sender.tag = zus.SensorSort Then
				zus.SensorName = sender.Text
			End If
		Next
		saveRegistry
	End Sub
	
	Private Sub checkSending
		' Sending starts only when both the temperature and the wind fields hold text.
		If TextTempA.Text <> "" And TextWind.Text <> "" Then
			TimerSend.Enabled = True
			TimerSend.Start
			checkWSWINwrite
		End If
	End Sub
	
	Private Sub checkWSWINwrite
		' The WSWIN timer runs only if the box is checked, the path is longer than one character
		' and AWEKASStatus is True; otherwise it is stopped.
		If CheckBoxWSWINactive.Checked = True And TextBoxWSWINExportpfad.Text.Length > 1 And AWEKASStatus = True Then
			TimerWSWIN.Enabled = True
			TimerWSWIN.Start
		Else
			TimerWSWIN.Enabled = False
			TimerWSWIN.Stop
		End If
	End Sub
	
	Private Function calculate_thermistor_temp(  temp_raw As Object) As Object
		' Physical description : Golledge 2002: GSTC-5k Thermistor
		
		' Resistor divider values:
		
		Dim R1 As Double = 18.81099 ' This is a 18k resistor
		
		' Steinhart-Hart equation constants (PAY ATTENTION TO UNITS):
		
		Dim R0 As Double = 0.0009988027
		Dim A As Double = 0.002783573
		Dim B As Double = 0.0002509406 ' Must be in units of 1/Celcius
		
		' Calculations:
		
		Dim R2 As Double
		
		' If temp_raw is above about 1001.2 (1/R0), the divisor goes negative and R2 is not
		' positive, so the fallback below is returned.
		R2 = R1 / ((1 / temp_raw) - R0) / 1000
		
		' Now to calculate the Steinhart-Hart equation:
		
		Try 
		' Double math does not throw, so a divider value that is not positive takes the fallback.
		If Not R2 > 0 Then Return DEFAULT_SOIL_TEMP
		' Subtracting 273 turns the Kelvin result into Celsius.
		calculate_thermistor_temp = 1 / (A + B * Math.Log(R2)) - 273
		Catch
			Return DEFAULT_SOIL_TEMP
		End Try
		
	End Function
	
	Private Sub recalculateGust
		Dim grenze As DateTime = Now.AddMinutes(-5)
		' Walking backwards means a RemoveAt never shifts an entry still to be visited. The same
		' index is removed from all three lists, which keeps them aligned.
		For i As Integer = gustdate.Count - 1 To 0 Step -1
			Dim d As DateTime = CDate(gustdate.Item(i))
			If d <= grenze Then
				Dim index As Integer = gustdate.IndexOf(d)
				gustdate.RemoveAt(index)
				gust.RemoveAt(index)
				gustdir.RemoveAt(index)
			End If
		Next
		gustdate.TrimToSize
		gust.TrimToSize
		gustdir.TrimToSize
	End Sub
	
	Private Sub displayGust
		Dim values As Double
		Dim max As Double
		Dim index As Integer
		
		' max starts at 0 and ties use >=, with LastIndexOf picking the later entry. For gust
		' values 3, 5, 5 this gives max 5 at index 2.
		For Each values In gust
			If values >= max Then
				max = values
				index = gust.LastIndexOf(values)
			End If
		Next
		TextBoxGust.Text = max.ToString
		' An empty list leaves max at 0, so the gust box shows "0" while direction and time are
		' cleared.
		If gust.Count = 0 Then
			TextBoxGustdir.Text = ""
			TextGustTime.Text = ""
			Exit Sub
		End If
		TextBoxGustdir.Text = gustdir.Item(index).ToString
		TextGustTime.Text = gustdate.Item(index).ToLongTimeString
	End Sub

	Private Sub Timer1Tick(sender As Object, e As EventArgs)
		recalculateGust
		displayGust
	End Sub
	
	Private Sub TimerInitTick(sender As Object, e As EventArgs)
		InitCom()
	End Sub
	
	
	''BEGIN SENDING SERIES''
	
	Private Sub TimerSend_Elapsed(sender As Object, e As ElapsedEventArgs) Handles TimerSend.Elapsed
		AWEKASsendData
	End Sub
	
	Private Sub TimerUhrzeit_Elapsed(sender As Object, e As ElapsedEventArgs) Handles TimerUhrzeit.Elapsed
		' The reset fires only if a tick lands within the second whose formatted long time equals
		' "00:00:00".
		If Now.ToLongTimeString = "00:00:00" Then
			regen = 0
			saveRegistry
			TextRegen.Text = regen.ToString
		End If
	End Sub
	
	''END SENDING SERIES''
	
	Public Function ReceiveSerialData() As String
		Dim rx As String = ""
		Try
			' ReadLine waits up to ReadTimeout; a timeout or other exception is swallowed, and an
			' empty string is returned.
			Dim tmp As String = com1.ReadLine()
			If tmp IsNot Nothing then
				rx += tmp
			End If
		Catch ex as Exception
		
		End Try
		Return rx
	End Function
	
	Public Sub InitCom()
		Try
			' A failed open leaves com1 as Nothing, which sends control to the retry branch below.
			com1 = My.Computer.Ports.OpenSerialPort(com)
		Catch ex As Exception
			com1 = Nothing
		End Try
		
		If com1 is Nothing Then
			TextDebug1.Text = "Meteostick nicht gefunden"
			If CheckBoxDebug.Checked = True Then  writeDebugFile("COM not found")
			If TimerInit.Enabled = False Then
				TimerInit.Enabled = True
				TimerInit.Start
			End If
			Try
				com1.Close
			Catch ex as Exception
			End Try
		Else
			' The port settings are made before the handler is attached and the "r" command is
			' written.
			com1.WriteTimeout = 100
			com1.ReadTimeout = 100
			com1.BaudRate = 115200
			AddHandler com1.DataReceived, AddressOf com1_DataReceived
			com1.Write("r" & vbCr)
			TextDebug1.Text = "Initialisiere Meteostick"
			If CheckBoxDebug.Checked = True Then
				writeDebugFile("COM init: " & com.ToString)
				writeDebugFile("COM watcher stop")
			End If
			SerialPortWatcher.Stop
		End If
	End Sub
	
	Private Sub com1_DataReceived(
			ByVal sender As System.Object, _
			ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
		' DataReceived is raised off the UI thread. Invoke runs ReceiveText on the form's thread,
		' because it touches controls, and waits until it finishes.
		Me.Invoke(
				New ReceiveTextDelegate(
					Sub()
						Call ReceiveText()
					End Sub
				)
			)
	End Sub
	
		Private Sub ReceiveText()
		Dim Puffereintraege As Integer
		Try
			Puffereintraege = com1.BytesToRead
		Catch
			Puffereintraege = 0
		End Try
		If Puffereintraege > 0 Then
			Dim Message As String
			Dim loop1 As Boolean = True
			Try
				' The loop ends on an empty line or when ReadLine throws, for example on a timeout
				' once no complete line is left; the outer Catch ends it silently.
				While loop1
					Message = com1.ReadLine
					If Message.Length < 1 Then Exit While
					If CheckBoxDebug.Checked = True Then writedebugFile(Message.Replace(vbCr, "").Replace(vbLf, ""))
					' A line that fails to decode is logged and skipped; the lines after it are still read.
					Try
						decodeData(Message)
					Catch ex As Exception
						If CheckBoxDebug.Checked = True Then writeDebugFile("Decode error: " & ex.Message)
					End Try
				End While
			Catch
			
			End Try
		End If
		
	End Sub
	
	Public Sub setOutput
		'setoutput
		Me.TimerInit.Stop
		' Stopping TimerInit first ends the reopen retries before the configuration is sent.
		Me.TimerInit.Enabled = False
		TextDebug1.Text = "Konfiguriere Einstellungen"
		com1.Write("o1" & vbCr)
		com1.Write("m" & funkModus & vbCr)
		com1.Write("t" & transmitters & vbCr)
		com1.Write("f1" & vbCr)
		com1.Write(funkBB & vbCr)
		com1.Write(funkRF & vbCr)
		If CheckBoxDebug.Checked = True Then
			writeDebugFile("Set output: " & "m" & funkModus)
			writeDebugFile("Set output: " & "t" & transmitters)
			writeDebugFile("Set output: " & funkBB)
			writeDebugFile("Set output: " & funkRF)
		End If
	End Sub
	
	Public Sub GetSerialPortNames()
		' Get a list of serial port names.
		For Each sp As String in My.Computer.Ports.SerialPortNames
			 ComboCOM.Items.add(sp)
		Next
	End Sub
	
	Private Sub setRFModus
		' If nothing is selected, SelectedIndex is -1 and "m-1" is written.
		Dim rfM As Integer = ComboRFModus.SelectedIndex
		funkModus = rfM
		Try
			com1.Write("m" & rfM & vbCr)
		Catch ex As Exception
		
		End Try
	End Sub
	
	Private Sub setTransmitter()
		'setzen der angeschlossenen extra-Funkwerte
		transmitters = 0
		' Each transmitter combo whose index is above 0 sets one bit. Selecting combos 1 and 3
		' gives 1 + 4 = 5, which is sent as "t5".
		If ComboTransmitter1.SelectedIndex > 0 Then
			transmitters += 1
		End If
		If ComboTransmitter2.SelectedIndex > 0 Then
			transmitters += 2
		End If
		If ComboTransmitter3.SelectedIndex > 0 Then
			transmitters += 4
		End If
		If ComboTransmitter4.SelectedIndex > 0 Then
			transmitters += 8
		End If
		If ComboTransmitter5.SelectedIndex > 0 Then
			transmitters += 16
		End If
		If ComboTransmitter6.SelectedIndex > 0 Then
			transmitters += 32
		End If
		If ComboTransmitter7.SelectedIndex > 0 Then
			transmitters += 64
		End If
		If ComboTransmitter8.SelectedIndex > 0 Then
			transmitters += 128
		End If
		Try
			' A failed write is ignored, but transmitters keeps the new mask for later calls to
			' setOutput.
			com1.Write("t" & transmitters & vbCr)
		Catch ex As Exception
		
		End Try
	End Sub
	
End Class
