''' <summary>
''' The main form's buttons, clicked on the started form.
''' </summary>
Public Class ButtonTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own main form on fresh
    ''' data, already past the name prompt.
    ''' </summary>
    Private ReadOnly mfrm As frmMain = NewChat()

    <Fact>
    Public Sub AboutShowsTheDescriptionAndTheBrainRating()
        Dim lstSeen As List(Of String) = WithDialogs(Sub() mfrm.btnAbout.PerformClick(), DialogResult.OK)
        Assert.Equal("Robby is a friendly chatbot that learns from the people it talks to." & vbNewLine & vbNewLine & "Brain rating: 66", lstSeen.Single())
    End Sub

    <Fact>
    Public Sub SettingsShowsThenHidesTheOtherTools()
        ' These controls start hidden. The first Settings click must show all of them and the
        ' second must hide them again, so the button toggles one shared set.
        Dim actlHidden() As Control = {mfrm.Label3, mfrm.txtDebug, mfrm.GroupBox1, mfrm.radStandard, mfrm.btnTeach, mfrm.btnEditReply, mfrm.btnEmail, mfrm.btnEmailLearn}
        Dim intHeight As Integer = mfrm.Height
        Dim intInputHeight As Integer = mfrm.txtInput.Height
        mfrm.btnSettings.PerformClick()
        Assert.All(actlHidden, Sub(c) Assert.True(c.Visible))
        ' Once expanded, the debug box must fit inside the client area. The input box keeps its
        ' height on both clicks, so only the form grows and shrinks.
        Assert.True(mfrm.txtDebug.Bottom <= mfrm.ClientSize.Height)
        Assert.Equal(intInputHeight, mfrm.txtInput.Height)
        Assert.False(mfrm.btnEditReply.Enabled)
        mfrm.btnSettings.PerformClick()
        Assert.All(actlHidden, Sub(c) Assert.False(c.Visible))
        Assert.Equal(intHeight, mfrm.Height)
        Assert.Equal(intInputHeight, mfrm.txtInput.Height)
    End Sub

    <Fact>
    Public Sub ExitAppendsTheDatedHeaderAndTheDebugTextToTheLog()
        ' Seeding the log with earlier text checks that Exit appends to it instead of overwriting
        ' it.
        File.WriteAllText(pstrDir & "Log.txt", "earlier session")
        Say(mfrm, "hello")
        mfrm.btnExit.PerformClick()
        Dim strLog As String = File.ReadAllText(pstrDir & "Log.txt")
        Assert.StartsWith("earlier session", strLog)
        ' The pattern expects a line break, then a header holding the current year and the version
        ' text, then the greeting, the user's line and the tagged reply to it.
        Assert.Matches("\r\n.*" & Year(Now) & ".*\(1\.0\.0\.0 \(Basic Chat Version\)\)\r\nRobby\(Greetings\): Hello Ann.*\r\nAnn:hello\r\nRobby\(ExactWord\[100\]\)", strLog)
        Assert.True(mfrm.IsDisposed)
    End Sub

    <Fact>
    Public Sub ExitWritesNoLogWhenTheSettingsSayFalse()
        ' Settings.txt is read from the runner's own folder, not from the test's data folder, so
        ' the Finally block writes the shipped text back for later tests.
        Dim strSettings As String = AppDomain.CurrentDomain.BaseDirectory & "Settings.txt"
        Dim strShipped As String = File.ReadAllText(strSettings)
        Try
            File.WriteAllText(strSettings, "Settings" & vbNewLine & "False" & vbNewLine)
            Dim frm As frmMain = NewChat()
            frm.btnExit.PerformClick()
            Assert.Equal("", File.ReadAllText(pstrDir & "Log.txt"))
        Finally
            File.WriteAllText(strSettings, strShipped)
        End Try
    End Sub

    <Fact>
    Public Sub EmailButtonsOpenTheirForms()
        Say(mfrm, "hello there")
        mfrm.btnSettings.PerformClick()
        Dim lstForms As New List(Of Form)
        ' Each email form is recorded and then cancelled, so its ShowDialog returns and the list
        ' keeps the forms in the order they opened.
        Dim objClose As Action(Of Form) = Sub(f)
                                              lstForms.Add(f)
                                              f.DialogResult = DialogResult.Cancel
                                          End Sub
        WithDialogs(Sub() mfrm.btnEmail.PerformClick(), objClose)
        WithDialogs(Sub() mfrm.btnEmailLearn.PerformClick(), objClose)
        ' The suggestion form is handed the user's last line as the input it suggests a reply for.
        Assert.Equal("hello there", DirectCast(lstForms(0), frmSuggestReply).lblInput.Text)
        Assert.IsType(Of frmSendFile)(lstForms(1))
    End Sub

End Class
