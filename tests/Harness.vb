Imports System.Reflection
Imports Stickbridge2

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts MainForm as the program does (shown, loaded, registry read), lets its events and timers
''' run, and reaches its private members by name.
''' </summary>
Public Module Harness
    Public Const Key As String = "HKEY_CURRENT_USER\Software\AWEKAS\Stickbridge"
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Sub ClearRegistry()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\AWEKAS", False)
    End Sub

    ''' <summary>Saves the kind chosen for transmitters 1 to 8, as saveRegistry does.</summary>
    Public Sub SaveTransmitters(ParamArray kinds As Integer())
        For i = 1 To 8
            Microsoft.Win32.Registry.SetValue(Key, "Trans" & i, CStr(kinds(i - 1)))
        Next
    End Sub

    Public Function Start() As MainForm
        Dim f As New MainForm()
        f.Show()
        Pump(300)
        Return f
    End Function

    Public Sub Pump(ByVal ms As Integer)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < until
    End Sub

    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 10000) As Boolean
        Dim until As Date = Now.AddMilliseconds(ms)
        Do Until condition()
            If Now > until Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Reads the lines of a file that a stand-in appends to. Mono checks file sharing
    ''' within the process: a reader that shares only reading makes the stand-in's append fail.</summary>
    Public Function SharedLines(ByVal file As String) As String()
        Using reader As New StreamReader(New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    Public Function Ctl(Of T As Control)(ByVal f As MainForm, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True).First(), T)
    End Function

    Public Function Invoke(ByVal f As MainForm, ByVal name As String, ParamArray args As Object()) As Object
        Return GetType(MainForm).GetMethod(name, Flags).Invoke(f, args)
    End Function

    Public Sub Handler(ByVal f As MainForm, ByVal name As String)
        Invoke(f, name, f, EventArgs.Empty)
    End Sub

    Public Function Field(ByVal f As MainForm, ByVal name As String) As Object
        Dim fi As FieldInfo = GetType(MainForm).GetField(name, Flags)
        If fi IsNot Nothing Then Return fi.GetValue(f)
        Return GetType(MainForm).GetProperty(name, Flags).GetValue(f)
    End Function

    Public Sub SetField(ByVal f As MainForm, ByVal name As String, ByVal value As Object)
        GetType(MainForm).GetField(name, Flags).SetValue(f, value)
    End Sub
End Module

''' <summary>The receiver-stick stand-in on a port of the test's own, with its command log.</summary>
Public Class StickRun
    Implements IDisposable
    Public ReadOnly Log As String = Path.GetTempFileName()
    Private ReadOnly stick As StandIns.Stick
    Private Shared pump As StandIns.SerialPump

    Public Sub New(ByVal port As String, ParamArray records As String())
        If pump Is Nothing Then
            pump = New StandIns.SerialPump()
            pump.Start()
        End If
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllLines(file, records)
        stick = New StandIns.Stick(port, file, Log)
        Dim t As New Thread(AddressOf stick.Run) With {.IsBackground = True}
        t.Start()
        WaitFor(Function() IO.File.Exists(port), 5000)
    End Sub

    Public Function Commands() As String()
        Return SharedLines(Log)
    End Function

    ''' <summary>Waits until the log ends with these commands after the ones seen before.</summary>
    Public Function Received(ByVal ParamArray expected As String()) As Boolean
        Return WaitFor(Function() String.Join(" ", Commands()).EndsWith(String.Join(" ", expected)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        stick.Close()
    End Sub
End Class

''' <summary>The AWEKAS stand-in at the address of the tests' App.config, with its uploads file.</summary>
Public Class AwekasRun
    Implements IDisposable
    Public ReadOnly Uploads As String = Path.GetTempFileName()
    Private ReadOnly server As StandIns.Awekas

    Public Sub New(ByVal user As String, ByVal password As String, ByVal fastlink As String)
        server = New StandIns.Awekas(18089, user, password, fastlink, Uploads)
        Dim t As New Thread(AddressOf server.Run) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Close()
    End Sub
End Class
