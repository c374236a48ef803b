' Stand-in for the weather-station receiver stick on a serial port. socat makes a pty pair: one
' end linked at the port name the program opens (a name Mono lists, such as /dev/ttyUSB0), the
' other opened here. On "r" it answers with its version, serial number and a "?" prompt; once the
' configuration ends (the "x" command) it sends the records of a text file, one a second. Every
' command it receives is appended to its log. When the program closes the port, socat ends and is
' started again, so the port comes back for the next start.
Imports System.Diagnostics
Imports System.Text

Public Class Stick
    Private ReadOnly port, far, logFile As String
    Private ReadOnly lines As String()
    Private nextRecord As Integer
    Private sending As Boolean
    Private stream As FileStream
    Private socat As Process
    Private stopped As Boolean
    Private ReadOnly gate As New Object()

    Public Sub New(ByVal port As String, ByVal records As String, ByVal logFile As String)
        Me.port = port
        far = Path.Combine(Path.GetTempPath(), "stick-" & Path.GetFileName(port))
        Me.logFile = logFile
        lines = File.ReadAllLines(records).Where(Function(l) l.Trim() <> "" AndAlso Not l.StartsWith("#")).ToArray()
    End Sub

    ''' <summary>Serves the port until Close is called.</summary>
    Public Sub Run()
        Dim sender As New Thread(AddressOf SendRecords) With {.IsBackground = True}
        sender.Start()
        Do
            ' Close takes the same lock, so no socat is started once it has stopped the stick.
            SyncLock gate
                If stopped Then Exit Do
                socat = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & port & " pty,raw,echo=0,link=" & far) With {.UseShellExecute = False})
            End SyncLock
            Dim waited As Integer = 0
            Do Until File.Exists(far) And File.Exists(port) Or waited > 100
                Thread.Sleep(50)
                waited += 1
            Loop
            Try
                ' Reading and writing go through streams of their own: a write on a shared
                ' FileStream drops what its read buffer still holds.
                Using input As New FileStream(far, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1),
                      output As New FileStream(far, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
                    stream = output
                    Try
                        Serve(input)
                    Finally
                        stream = Nothing
                    End Try
                End Using
            Catch ex As IOException
            End Try
            Close(False)
        Loop
    End Sub

    ''' <summary>Ends socat and removes its links; with stopping, the stick stays away.</summary>
    Public Sub Close(Optional ByVal stopping As Boolean = True)
        SyncLock gate
            stopped = stopped Or stopping
            Try
                If Not socat.HasExited Then socat.Kill()
                socat.WaitForExit()
            Catch
            End Try
        End SyncLock
        File.Delete(port)
        File.Delete(far)
    End Sub

    Private Sub Serve(ByVal input As FileStream)
        Dim command As New StringBuilder()
        Dim b As Integer = input.ReadByte()
        Do While b >= 0 And Not stopped
            If b = 13 Or b = 10 Then
                If command.Length > 0 Then Execute(command.ToString())
                command.Clear()
            Else
                command.Append(ChrW(b))
            End If
            b = input.ReadByte()
        Loop
    End Sub

    Private Sub Execute(ByVal command As String)
        If logFile IsNot Nothing Then File.AppendAllText(logFile, command & vbLf)
        If command = "r" Then
            sending = False
            Send("Meteostick Version 2.3 (Stand-in)")
            Send("SN: 5001")
            Send("? Befehle: o m t f b x r")
        ElseIf command.StartsWith("x") Then
            sending = True
        End If
    End Sub

    Private Sub SendRecords()
        Do Until stopped
            Thread.Sleep(1000)
            If sending And nextRecord < lines.Length Then
                If Send(lines(nextRecord)) Then nextRecord += 1
            End If
        Loop
    End Sub

    Private Function Send(ByVal line As String) As Boolean
        Dim s As FileStream = stream
        If s Is Nothing Then Return False
        Try
            Dim bytes As Byte() = Encoding.ASCII.GetBytes(line & vbLf)
            SyncLock Me
                s.Write(bytes, 0, bytes.Length)
                s.Flush()
            End SyncLock
            Return True
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
            ' The port went away (or was just closed) between taking the stream and writing.
            Return False
        End Try
    End Function
End Class
