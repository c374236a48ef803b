' Stand-in for the AWEKAS server, on 127.0.0.1 and a port of its own, for one account (user,
' password, fastlink). usercheck.php answers "OK" when user and MD5 of the password match, and
' "invalid fastlink" when a fastlink is given that is not the account's; eingabe_pruefung.php
' checks the account the same way, keeps each upload it accepts (the fields as received, one line
' each) in its uploads file and answers.
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text

Public Class Awekas
    Private ReadOnly listener As New HttpListener()
    Private ReadOnly user, md5, fastlink, uploads As String

    Public Sub New(ByVal port As Integer, ByVal user As String, ByVal password As String, ByVal fastlink As String, ByVal uploads As String)
        Me.user = user
        Me.fastlink = fastlink
        Me.uploads = uploads
        Using hash As MD5 = System.Security.Cryptography.MD5.Create()
            md5 = String.Concat(hash.ComputeHash(Encoding.ASCII.GetBytes(password)).Select(Function(b) b.ToString("X2")))
        End Using
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
    End Sub

    ''' <summary>Answers requests until Close is called.</summary>
    Public Sub Run()
        Do
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch
                Return
            End Try
            Dim text As String = Answer(context.Request.Url.AbsolutePath, context.Request.QueryString("val"), context.Request.QueryString("key"))
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(text)
            context.Response.ContentType = "text/html; charset=utf-8"
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub

    Public Sub Close()
        listener.Close()
    End Sub

    Private Function Answer(ByVal page As String, ByVal val As String, ByVal key As String) As String
        Dim fields As String() = If(val, "").Split(";"c)
        Dim account As Boolean = fields.Length > 1 AndAlso fields(0) = user AndAlso String.Equals(fields(1), md5, StringComparison.OrdinalIgnoreCase)
        Dim reply As String = If(account, "OK", "Benutzername oder Passwort falsch")
        If Not String.IsNullOrEmpty(key) And key <> fastlink Then reply &= "<br>invalid fastlink"
        Select Case page
            Case "/usercheck.php"
                Return reply
            Case "/eingabe_pruefung.php"
                If account And uploads IsNot Nothing Then
                    SyncLock Me
                        File.AppendAllText(uploads, val & vbLf)
                    End SyncLock
                End If
                Return If(account, "OK: Daten gespeichert", reply)
            Case Else
                Return "unbekannte Seite"
        End Select
    End Function
End Class
