''' <summary>
''' Starting the program is checked in two ways. In the first test, the main form is shown on fresh
''' data: an empty name is refused with a message and the prompt is shown again, and the second name
''' is used in the greeting drawn from the databases. In the second, the program's exe and DLLs are
''' copied into a data folder missing Settings.txt or KeywordReply.txt and run under mono as a
''' separate process. That process must exit within thirty seconds without printing "Exception", and
''' it is killed if it is still running.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartRefusesAnEmptyNameThenGreetsFromTheDatabases()
        UseNewData()
        Dim frm As New frmMain
        Dim astrNames() As String = {"", "Ann"}
        Dim intName As Integer = 0
        Dim lstSeen As List(Of String) = WithDialogs(
            Sub() frm.Show(),
            Sub(f)
                If FindControl(Of TextBox)(f) IsNot Nothing Then intName += 1
                AnswerName(f, astrNames(intName - 1))
            End Sub)
        Assert.Contains("Surely you should have a name, even a nick name will do", lstSeen)
        Assert.Equal(2, intName)
        Assert.Contains("Robby: Hello Ann, I am Robby, a chatbot made by Ann Smith.", frm.txtChat.Text)
        Assert.Equal(646, frm.Width)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub StartEndsQuietlyWhenADataFileIsMissing()
        For Each strMissing As String In {"Settings.txt", "KeywordReply.txt"}
            Dim strDir As String = UseNewData()
            File.Delete(strDir & strMissing)
            For Each strFile As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.dll").Append(AppDomain.CurrentDomain.BaseDirectory & "Eliza.exe")
                File.Copy(strFile, strDir & Path.GetFileName(strFile))
            Next
            Dim objStart As New Diagnostics.ProcessStartInfo("mono", "Eliza.exe") With {.WorkingDirectory = strDir, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
            Using objProcess As Diagnostics.Process = Diagnostics.Process.Start(objStart)
                Try
                    Assert.True(objProcess.WaitForExit(30000))
                    Assert.DoesNotContain("Exception", objProcess.StandardOutput.ReadToEnd() & objProcess.StandardError.ReadToEnd())
                Finally
                    If Not objProcess.HasExited Then objProcess.Kill()
                End Try
            End Using
        Next
    End Sub

End Class
