''' <summary>
''' Teaching the bot, picking a reply and the reply editor, on the test's own Learn.MDB.
''' </summary>
Public Class TeachTests

    ''' <summary>
    ''' xUnit makes a new instance per test, so each test gets a fresh form and its own Learn.MDB.
    ''' </summary>
    Private ReadOnly mfrm As frmMain = NewChat()

    ''' <summary>
    ''' Shows the teach form without a dialog and fills the filtered sentence and reply id, so a
    ''' test can press Save without going through the chat.
    ''' </summary>
    Private Function ShowTeach(ByVal vstrSentence As String, ByVal vstrReplyID As String) As frmTeach
        Dim frm As New frmTeach
        frm.Show()
        frm.txtFilterInput.Text = vstrSentence
        frm.txtReplyID.Text = vstrReplyID
        Return frm
    End Function

    <Fact>
    Public Sub TaughtSentenceIsStoredAndThenAnsweredInTheChat()
        ' Before it is taught, the question gets no best-friend reply.
        Assert.DoesNotContain("My best friend", Say(mfrm, "What is your favourite song?"))
        ' The Teach button is only visible once Settings has expanded the form.
        mfrm.btnSettings.PerformClick()
        Dim lstSeen As List(Of String) = WithDialogs(
            Sub() mfrm.btnTeach.PerformClick(),
            Sub(f)
                ' The teach form opens modally, and while it runs, the reply selector and the
                ' confirmation boxes open from inside it; each dialog is answered according to its
                ' type.
                If TypeOf f Is frmTeach Then
                    Dim frmTeachIt As frmTeach = f
                    Assert.Equal("What is your favourite song?", frmTeachIt.txtUserInput.Text)
                    ' This opens frmReplySelect, and clicking Select there hands back 1001 and
                    ' fills the reply text.
                    frmTeachIt.btnSelectReply.PerformClick()
                    Assert.Equal("1001", frmTeachIt.txtReplyID.Text)
                    Assert.Contains("My best friend is you, {name}!", frmTeachIt.txtReply.Text)
                    ' The rude box ticked here must be stored as True in the row.
                    frmTeachIt.chkRude.Checked = True
                    frmTeachIt.btnSave.PerformClick()
                    frmTeachIt.btnExit.PerformClick()
                ElseIf TypeOf f Is frmReplySelect Then
                    DirectCast(f, frmReplySelect).btnSelect.PerformClick()
                Else
                    f.DialogResult = DialogResult.OK
                End If
            End Sub)
        ' The confirmation shows the sentence lower-cased and without its question mark.
        Assert.Contains("NEW sentence 'what is your favourite song'" & vbNewLine & " has been updated into the Learning database.", lstSeen)
        Dim objRow As DataRow = LearnRows("tblSentence").Cast(Of DataRow)().Last()
        ' The newest row keeps the filtered sentence, the reply id, the word-extend column, the
        ' rude flag and the input exactly as typed.
        Assert.Equal({"what is your favourite song", "1001", "X", "True", "What is your favourite song?"},
                     {objRow("Word"), objRow("ReplyID"), objRow("ReplyExtend"), objRow("Rude"), objRow("OriginalInput")}.Select(Function(o) CStr(o)))
        ' After saving, the chat answers the same question through the learning stage.
        Assert.Contains("My best friend is you, Ann!", Say(mfrm, "What is your favourite song?"))
        Assert.Contains("LearnBase[1001]", mfrm.txtDebug.Text)
    End Sub

    <Fact>
    Public Sub AStoredSentenceIsUpdatedAfterYes()
        Dim frm As frmTeach = ShowTeach("who is your best friend", "1001")
        frm.txtWordExtend.Text = "pal"
        frm.txtUserInput.Text = "Who's your best friend"
        ' Saving a sentence that already exists asks first; Yes updates that row.
        Dim lstSeen As List(Of String) = WithDialogs(Sub() frm.btnSave.PerformClick(), DialogResult.Yes)
        Assert.StartsWith("The word 'who is your best friend' to be learned/saved exists", lstSeen(0))
        ' Single proves the row was updated in place and not added again.
        Dim objRow As DataRow = LearnRows("tblSentence").Cast(Of DataRow)().Single()
        Assert.Equal({"pal", "Who's your best friend"}, {objRow("ReplyExtend"), objRow("OriginalInput")})
    End Sub

    <Fact>
    Public Sub AnEmptySentenceOrNoReplyIdIsRefused()
        ' A blank sentence and an empty reply id are both reported in one message.
        Dim frm As frmTeach = ShowTeach("   ", "")
        Dim lstSeen As List(Of String) = WithDialogs(Sub() frm.btnSave.PerformClick(), DialogResult.OK)
        Assert.Equal("Please enter the sentence for the 'Learn' database." & vbNewLine & "You need to select a reply ID. (From Existing database or create new)" & vbNewLine, lstSeen.Single())
        ' A refused save leaves the table with its single shipped row.
        Assert.Equal(1, LearnRows("tblSentence").Count)
    End Sub

    <Fact>
    Public Sub TheHelpButtonsExplain()
        Dim frm As frmTeach = ShowTeach("hello", "")
        frm.txtUserInput.Text = "hello"
        ' Each of the six help buttons opens one message box, collected in click order.
        Dim lstSeen As List(Of String) = WithDialogs(
            Sub()
                For Each btnHelp As Button In {frm.btnUserInput, frm.btnFilterInput, frm.btnWordExtend, frm.btnReplyID, frm.btnAddReply, frm.btnSuggestReply}
                    btnHelp.PerformClick()
                Next
            End Sub, DialogResult.OK)
        Assert.Equal(6, lstSeen.Count)
        ' With the typed and filtered inputs both "hello", the first help text says they are the
        ' same.
        Assert.Contains("in this case your input and Eliza's filtered input is the same.", lstSeen(0))
        Assert.Contains("This is Eliza's filtered input.", lstSeen(1))
        Assert.StartsWith("This is the word to add in in reply.", lstSeen(2))
        Assert.StartsWith("Select an appropriate ReplyID", lstSeen(3))
        Assert.StartsWith("All replies you are going to add/view/edit", lstSeen(4))
        Assert.StartsWith("The textbox below displays the possible reply", lstSeen(5))
    End Sub

    Private Function ShowEditor() As frmReplyCreate
        Dim frm As New frmReplyCreate
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Clicks Save, answers its one message box, and returns that box's text.
    ''' </summary>
    Private Function SaveReply(ByVal vfrm As frmReplyCreate) As String
        Return WithDialogs(Sub() vfrm.btnSave.PerformClick(), DialogResult.OK).Single()
    End Function

    <Fact>
    Public Sub EditorAddsANewReplyIdFromTheCounterFileWithAnAttribute()
        ' Fifty extra info rows are added before the editor opens; the test then checks the number
        ' of entries in the attribute list.
        RunSql("Resource", String.Concat(Enumerable.Range(1, 50).Select(Function(i) "INSERT INTO tblZBotInfo VALUES ('{fact" & i & "}', 'Fact " & i & "');")))
        Dim frm As frmReplyCreate = ShowEditor()
        Assert.Equal(58, frm.lstAttributes.Items.Count)
        frm.btnAddNewID.PerformClick()
        frm.txtReply.Text = "Nice to see you again,"
        frm.lstAttributes.SelectedIndex = frm.lstAttributes.Items.IndexOf("User name")
        ' The click handler is private, so it is invoked directly after setting SelectedIndex; it
        ' appends "{name}" and a space to the reply text.
        CallPrivate(frm, "lstAttributes_Click", frm.lstAttributes, EventArgs.Empty)
        Assert.Equal("Nice to see you again,{name} ", frm.txtReply.Text)
        ' The new id comes from the counter file, one past 1001, and the file is rewritten to hold
        ' 1002.
        Assert.Equal("New ReplyID 1002 added successfully.", SaveReply(frm))
        Assert.Equal({"LastLearnReplyID", "1002"}, File.ReadAllLines(pstrDir & "LearnReplyID.txt"))
        Assert.Equal("1002", frm.lvReply.Items(0).Text)
        ' The stored reply text loses the trailing space left by the attribute insert.
        Assert.Equal("Nice to see you again,{name}", LearnRows("tblReply")(1)("ReplyText"))
    End Sub

    <Fact>
    Public Sub EditorAddsToAnExistingIdThenEditsTheSelectedReply()
        Dim frm As frmReplyCreate = ShowEditor()
        ' Selecting the first listed reply (id 1001) makes "add existing" attach the new reply
        ' under that id.
        frm.lvReply.Items(0).Selected = True
        frm.btnAddExisting.PerformClick()
        frm.txtReply.Text = "You are my best friend."
        Assert.Equal("Addtional reply under ReplyID 1001 added successfully.", SaveReply(frm))
        ' The added reply is found by its text and selected, so the edit changes that row and not
        ' the original.
        frm.lvReply.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = "You are my best friend.").Selected = True
        frm.btnEdit.PerformClick()
        frm.txtReply.Text = "You are my very best friend."
        frm.txtCondYes.Text = "7"
        Assert.Equal("Current ReplyID 1001 has been updated successfully.", SaveReply(frm))
        Dim objRows = LearnRows("tblReply")
        Assert.Equal(2, objRows.Count)
        ' Still two rows: the second is the edited one, now holding the new text and yes id.
        Assert.Equal({"1001", "You are my very best friend.", "7"}, {objRows(1)("ReplyID"), objRows(1)("ReplyText"), objRows(1)("CondYesID")}.Select(Function(o) CStr(o)))
    End Sub

    <Fact>
    Public Sub EditorRefusesANonNumericConditionAndCancelRestores()
        Dim frm As frmReplyCreate = ShowEditor()
        frm.lvReply.Items(0).Selected = True
        frm.btnEdit.PerformClick()
        frm.txtReply.Text = "Changed"
        frm.txtCondYes.Text = "abc"
        ' A non-numeric yes id is refused with a message ending in CRLF, and nothing is saved.
        Assert.Equal("Condition Yes ID must be in numeric number (One of the replyID)" & vbCrLf, SaveReply(frm))
        ' Cancel restores the stored text and yes id 0, so the following Save writes the row back
        ' unchanged.
        frm.btnCancel.PerformClick()
        Assert.Equal({"My best friend is you, {name}!", "0"}, {frm.txtReply.Text, frm.txtCondYes.Text})
        frm.btnSave.PerformClick()
        Assert.Equal("My best friend is you, {name}!", LearnRows("tblReply")(0)("ReplyText"))
    End Sub

    <Fact>
    Public Sub EditorKeepsTheStoredDoubtAndElaborateIdsOfAnEditedReply()
        ' The doubt and elaborate ids are set only in the table, and an edit that changes only the
        ' text must keep them.
        RunSql("Learn", "UPDATE tblReply SET CondDoubtID = 5, CondElaborateID = 6")
        Dim frm As frmReplyCreate = ShowEditor()
        frm.lvReply.Items(0).Selected = True
        frm.btnEdit.PerformClick()
        frm.txtReply.Text = "Changed"
        Assert.Equal("Current ReplyID 1001 has been updated successfully.", SaveReply(frm))
        Dim objRow As DataRow = LearnRows("tblReply")(0)
        Assert.Equal({"Changed", "5", "6"}, {objRow("ReplyText"), objRow("CondDoubtID"), objRow("CondElaborateID")}.Select(Function(o) CStr(o)))
    End Sub

    <Fact>
    Public Sub EditorAsksBeforeLeavingUnsavedWork()
        Dim frm As frmReplyCreate = ShowEditor()
        frm.btnAddNewID.PerformClick()
        ' Leaving with unsaved work asks first; No keeps the form open and Yes closes it.
        Assert.Equal("You may have unsaved reply, Are you sure you want to Exit?", WithDialogs(Sub() frm.btnExit.PerformClick(), DialogResult.No).Single())
        Assert.False(frm.IsDisposed)
        WithDialogs(Sub() frm.btnExit.PerformClick(), DialogResult.Yes)
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub SelectListsNewestFirstShowsCategoriesAndHandsBackTheId()
        Dim frmEditor As frmReplyCreate = ShowEditor()
        frmEditor.btnAddNewID.PerformClick()
        frmEditor.txtReply.Text = "A newer reply"
        frmEditor.txtCondRude.Text = "1"
        frmEditor.txtCondYes.Text = "500"
        SaveReply(frmEditor)
        Dim frm As New frmReplySelect
        frm.Show()
        ' The selector lists reply ids newest first.
        Assert.Equal({"1002", "1001"}, frm.LvReply.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
        Dim objColumns As ListView.ColumnHeaderCollection = frm.LvReply.Columns
        ' Columns 3 and 4 show the rude condition and the yes id saved for the new reply.
        Assert.Equal({"CondRude", "1", "YesID", "500"}, {objColumns(3).Text, frm.LvReply.Items(0).SubItems(3).Text, objColumns(4).Text, frm.LvReply.Items(0).SubItems(4).Text})
        frm.LvReply.Items(1).Selected = True
        ' Selecting a reply shows its category and its texts, along with a count of the records
        ' found.
        Assert.Equal("Possible replies under selected ID:" & vbCrLf & "[Category]: Standard" & vbCrLf & "My best friend is you, {name}!" & vbCrLf & vbCrLf, frm.txtReplyDetail.Text)
        Assert.Equal("Records found:1", frm.lblTotalRecord.Text)
        ' Listing and selecting leave no data file open.
        Assert.Empty(OpenDataFiles())
        frm.btnSelect.PerformClick()
        ' Select stores the chosen id in pintReplyID for the form that opened the selector.
        Assert.Equal(1001, pintReplyID)
    End Sub

End Class
