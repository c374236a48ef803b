' Stand-in for what Windows does for a serial line that Mono leaves out: Mono never raises
' SerialPort.DataReceived. The launcher runs the program in an AppDomain of its own folder and
' .exe.config, and a SerialPump there raises DataReceived of each open form's SerialPort through
' SerialPort's own internal OnDataReceived while bytes wait to be read.
Imports System.IO.Ports
Imports System.Reflection
Imports System.Windows.Forms

Public Class Launcher
    Public Shared Function Run(ByVal exe As String, ByVal config As String) As Integer
        exe = Path.GetFullPath(exe)
        Dim setup As New AppDomainSetup With {.ApplicationBase = Path.GetDirectoryName(exe), .ConfigurationFile = Path.GetFullPath(config)}
        Dim domain As AppDomain = AppDomain.CreateDomain(Path.GetFileNameWithoutExtension(exe), Nothing, setup)
        Dim pump As SerialPump = CType(domain.CreateInstanceFromAndUnwrap(GetType(SerialPump).Assembly.Location, GetType(SerialPump).FullName), SerialPump)
        pump.Start()
        Return domain.ExecuteAssembly(exe)
    End Function
End Class

Public Class SerialPump
    Inherits MarshalByRefObject

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private Shared ReadOnly Raise As MethodInfo = GetType(SerialPort).GetMethod("OnDataReceived", Flags, Nothing, New Type() {GetType(SerialDataReceivedEventArgs)}, Nothing)

    Public Sub Start()
        Dim t As New Thread(AddressOf Watch) With {.IsBackground = True, .Name = "SerialPump"}
        t.Start()
    End Sub

    Private Sub Watch()
        Do
            Thread.Sleep(50)
            Try
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    For Each field As FieldInfo In f.GetType().GetFields(Flags)
                        If field.FieldType Is GetType(SerialPort) Then
                            Dim port As SerialPort = CType(field.GetValue(f), SerialPort)
                            If port IsNot Nothing AndAlso port.IsOpen AndAlso port.BytesToRead > 0 Then
                                Dim e As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), Flags, Nothing, New Object() {SerialData.Chars}, Nothing)
                                Raise.Invoke(port, New Object() {e})
                            End If
                        End If
                    Next
                Next
            Catch
                ' A form or port closed while it was looked at: look again next time.
            End Try
        Loop
    End Sub
End Class
