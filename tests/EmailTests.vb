''' <summary>
''' The two email forms: their refusals, and the save into a folder after the send fails here.
''' </summary>
Public Class EmailTests

    Private ReadOnly mstrData As String = UseNewData()
    Private ReadOnly mstrFolder As String = Directory.CreateDirectory(mstrData & "out").FullName

    <Fact>
    Public Sub SuggestReplyRefusesThenSavesTheSuggestionWhenSendingFails()
        Dim frm As New frmSuggestReply
        frm.Show()
        frm.txtReply1.Text = "Good day to you"
        Assert.Equal("You need to provide your email address to send out the suggestion.", WithDialogs(Sub() frm.btnOK.PerformClick(), DialogResult.OK).Single())
        frm.txtEmail.Text = "ann@example.com"
        frm.txtReply1.Text = ""
        Assert.StartsWith("You have not entered anything.", WithDialogs(Sub() frm.btnOK.PerformClick(), DialogResult.OK).Single())
        frm.txtReply2.Text = "Good day to you"
        Dim lstSeen As List(Of String) = WithDialogs(Sub() frm.btnOK.PerformClick(), Sub(f) AnswerYes(f, mstrFolder))
        Assert.StartsWith("A filename SuggestReply.txt has been saved in the folder " & mstrFolder, lstSeen.Last())
        Assert.Contains("(1)" & vbCrLf & "(2)Good day to you", File.ReadAllText(Path.Combine(mstrFolder, "SuggestReply.txt")))
        Assert.Equal("X", File.ReadAllText(mstrData & "Email.txt").Trim())
        Assert.StartsWith("Email failed", WithDialogs(Sub() frm.btnOK.PerformClick(), DialogResult.No).Last())
    End Sub

    <Fact>
    Public Sub SendFileRefusesThenCopiesTheFilesWhenSendingFails()
        File.WriteAllText(mstrData & "Email.txt", "ann@example.com")
        Dim frm As New frmSendFile
        frm.Show()
        Assert.Equal("ann@example.com", frm.txtEmail.Text)
        frm.chkSendLearn.Checked = False
        Assert.Equal("You have unticked both options, no file attachment can be sent.", WithDialogs(Sub() frm.btnOK.PerformClick(), DialogResult.OK).Single())
        frm.chkSendLearn.Checked = True
        frm.chkSendLog.Checked = True
        Dim lstSeen As List(Of String) = WithDialogs(Sub() frm.btnOK.PerformClick(), Sub(f) AnswerYes(f, mstrFolder))
        Assert.StartsWith("File(s) has been saved in the folder " & mstrFolder, lstSeen.Last())
        Assert.Equal(File.ReadAllBytes(mstrData & "Learn.MDB"), File.ReadAllBytes(Path.Combine(mstrFolder, "Learn.mdb")))
        Assert.True(File.Exists(Path.Combine(mstrFolder, "Log.txt")))
    End Sub

End Class
