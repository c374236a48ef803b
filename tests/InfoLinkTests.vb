''' <summary>
''' Puts an xdg-open script first on PATH that writes its arguments to seen.txt, so clicking the
''' info link can be checked by reading that file.
''' </summary>
Public Class InfoLinkTests
    <Fact>
    Public Sub Job11_LinkClickHandsForumAddressToOpener()
        ' An opener of the test's own on PATH writes down what it was given.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "opener" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim seen As String = Path.Combine(dir, "seen.txt")
        ' The shell script echoes all its arguments into seen.txt; chmod is needed before it can
        ' be run.
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" > " & seen & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(dir, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim f = Start()
        Try
            Dim link = Ctl(Of LinkLabel)(f, "LinkLabelInfo1")
            Invoke(f, "LinkLabelInfo1_LinkClicked", link, New LinkLabelLinkClickedEventArgs(link.Links(0)))
            ' Waits for non-empty text, since the file may exist before echo has written to it.
            Assert.True(WaitFor(Function() File.Exists(seen) AndAlso File.ReadAllText(seen) <> "", 5000))
            Assert.Equal("https://www.rennovan.at/for2/index.php?thread/16113-rennovan-stickbridge/", File.ReadAllText(seen).Trim())
            ' The form stays shown after handing the address over.
            Assert.True(f.Visible)
        Finally
            f.Close()
        End Try
    End Sub
End Class
