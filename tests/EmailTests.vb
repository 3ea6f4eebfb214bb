''' <summary>
''' The two email forms: their refusals, a send into the pickup stand-in, and the save into a folder
''' when delivery fails.
''' </summary>
Public Class EmailTests

    ''' <summary>
    ''' Each test gets a new data folder, so the Pickup folder and Email.txt begin empty.
    ''' </summary>
    Private ReadOnly mstrData As String = UseNewData()
    ''' <summary>
    ''' This folder is the one picked in the folder browser when delivery fails.
    ''' </summary>
    Private ReadOnly mstrFolder As String = Directory.CreateDirectory(mstrData & "out").FullName

    ''' <summary>
    ''' The one message the stand-in wrote into Pickup.
    ''' </summary>
    Private Function SentMessage() As String
        ' Single throws on zero or several .eml files, so each test must send exactly once.
        Return File.ReadAllText(Directory.GetFiles(mstrData & "Pickup", "*.eml").Single())
    End Function

    <Fact>
    Public Sub SuggestReplyRefusesThenSendsTheSuggestionAndRemembersTheAddress()
        Dim frm As New frmSuggestReply
        frm.Show()
        frm.txtReply1.Text = "Good day to you"
        ' The missing address is refused before the content is checked, even with a suggestion
        ' typed.
        Assert.Equal("You need to provide your email address to send out the suggestion.", WithDialogs(Sub() frm.btnOK.PerformClick(), DialogResult.OK).Single())
        frm.txtEmail.Text = "ann@example.com"
        frm.txtReply1.Text = ""
        ' Once an address is given, all reply boxes being empty gives the second refusal.
        Assert.StartsWith("You have not entered anything.", WithDialogs(Sub() frm.btnOK.PerformClick(), DialogResult.OK).Single())
        frm.txtReply2.Text = "Good day to you"
        Assert.Equal("Email sent, thank you for your reply suggestion.", WithDialogs(Sub() frm.btnOK.PerformClick(), DialogResult.OK).Single())
        Dim strMessage As String = SentMessage()
        Assert.Contains("From: ann@example.com", strMessage)
        ' The body numbers each reply box, keeping the empty first box as "(1)".
        Assert.Contains("(1)" & vbCrLf & "(2)Good day to you", strMessage)
        ' A successful send writes the address to Email.txt for next time.
        Assert.Equal("ann@example.com", File.ReadAllText(mstrData & "Email.txt").Trim())
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub SendFileRefusesThenSendsBothFilesAndEmptiesTheLog()
        ' The form sends and empties the log in the program's own folder, the test runner's here.
        Dim strLog As String = AppDomain.CurrentDomain.BaseDirectory & "Log.txt"
        ' The form sends and empties the log in the runner's folder, so the shipped text is saved
        ' here and restored in Finally.
        Dim strShipped As String = File.ReadAllText(strLog)
        Try
            File.WriteAllText(strLog, "earlier session")
            File.WriteAllText(mstrData & "Email.txt", "ann@example.com")
            Dim frm As New frmSendFile
            frm.Show()
            Assert.Equal("ann@example.com", frm.txtEmail.Text)
            ' With both attachments unticked, the form refuses to send.
            frm.chkSendLearn.Checked = False
            Assert.Equal("You have unticked both options, no file attachment can be sent.", WithDialogs(Sub() frm.btnOK.PerformClick(), DialogResult.OK).Single())
            frm.chkSendLearn.Checked = True
            frm.chkSendLog.Checked = True
            frm.chkRemember.Checked = False
            Assert.Equal("Attached file(s) sent, thank you for your generous help.", WithDialogs(Sub() frm.btnOK.PerformClick(), DialogResult.OK).Single())
            Dim strMessage As String = SentMessage()
            Assert.Contains("filename=Learn.mdb", strMessage)
            Assert.Contains("filename=Log.txt", strMessage)
            ' After sending, the log is emptied, and with Remember unticked Email.txt holds "X"
            ' instead of the address.
            Assert.Equal("", File.ReadAllText(strLog).Trim())
            Assert.Equal("X", File.ReadAllText(mstrData & "Email.txt").Trim())
            Assert.True(frm.IsDisposed)
        Finally
            File.WriteAllText(strLog, strShipped)
        End Try
    End Sub

    <Fact>
    Public Sub SendFileCopiesTheFilesIntoTheChosenFolderWhenDeliveryFails()
        ' A file named Pickup stops the folder from being created, so the send fails and the form
        ' offers to save the files instead.
        File.WriteAllText(mstrData & "Pickup", "a file where the folder would be")
        Dim frm As New frmSendFile
        frm.Show()
        frm.txtEmail.Text = "ann@example.com"
        frm.chkSendLog.Checked = True
        ' AnswerYes accepts the offer and picks the prepared folder in the folder browser.
        Dim lstSeen As List(Of String) = WithDialogs(Sub() frm.btnOK.PerformClick(), Sub(f) AnswerYes(f, mstrFolder))
        Assert.StartsWith("File(s) has been saved in the folder " & mstrFolder, lstSeen.Last())
        ' Learn.MDB is copied unchanged, byte for byte, under the name Learn.mdb.
        Assert.Equal(File.ReadAllBytes(mstrData & "Learn.MDB"), File.ReadAllBytes(Path.Combine(mstrFolder, "Learn.mdb")))
        Assert.True(File.Exists(Path.Combine(mstrFolder, "Log.txt")))
        ' After saving to a folder the form stays open, unlike after a successful send.
        Assert.False(frm.IsDisposed)
    End Sub

End Class
