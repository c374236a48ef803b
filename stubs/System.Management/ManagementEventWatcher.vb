' Stand-in for System.Management's device watcher, built when not on Windows (Mono's own throws).
' It has no WMI: after Start it looks at the list of serial ports once a second and raises
' EventArrived whenever that list has changed, as a device-change query would.
Imports System.IO.Ports
Imports System.Threading

Namespace System.Management

    Public Class WqlEventQuery
        Public ReadOnly Property QueryString As String

        Public Sub New(ByVal queryOrEventClassName As String)
            QueryString = queryOrEventClassName
        End Sub
    End Class

    Public Class EventArrivedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub EventArrivedEventHandler(ByVal sender As Object, ByVal e As EventArrivedEventArgs)

    Public Class ManagementEventWatcher
        Implements IDisposable

        Public Property Query As WqlEventQuery
        Public Event EventArrived As EventArrivedEventHandler
        Private watching As Timer

        Private Shared Function Ports() As String
            Dim names As String() = SerialPort.GetPortNames()
            Array.Sort(names)
            Return String.Join(";", names)
        End Function

        Public Sub Start()
            If watching IsNot Nothing Then Return
            Dim known As String = Ports()
            watching = New Timer(Sub()
                                     Dim now As String = Ports()
                                     If now <> known Then
                                         known = now
                                         RaiseEvent EventArrived(Me, New EventArrivedEventArgs())
                                     End If
                                 End Sub, Nothing, 1000, 1000)
        End Sub

        Public Sub [Stop]()
            If watching IsNot Nothing Then watching.Dispose()
            watching = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
        End Sub
    End Class

End Namespace
