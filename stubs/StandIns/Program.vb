' Starts one of the stand-ins of stubs/ (see README): the launcher, the receiver stick or the
' AWEKAS server.
Module Program
    Function Main(ByVal args As String()) As Integer
        Select Case If(args.Length > 0, args(0), "")
            Case "launch"
                Return Launcher.Run(args(1), If(args.Length > 2, args(2), args(1) & ".config"))
            Case "stick"
                Dim s As New Stick(args(1), args(2), If(args.Length > 3, args(3), Nothing))
                s.Run()
            Case "awekas"
                Dim a As New Awekas(CInt(args(1)), args(2), args(3), args(4), If(args.Length > 5, args(5), Nothing))
                a.Run()
            Case Else
                Console.Error.WriteLine("StandIns launch PROGRAM.exe [CONFIG] | stick PORT RECORDS [LOG] | awekas PORT USER PASSWORD FASTLINK [UPLOADS]")
                Return 2
        End Select
        Return 0
    End Function
End Module
