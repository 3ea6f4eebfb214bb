' Records a sentence and the reply it should trigger as a row in tblSentence of Learn.MDB, found
' under pstrDir. ShowDialog fills the two input boxes and then shows the form modally. Saving
' normalises the boxes and runs fnValidate for required fields. It then runs fnValidateExisting to
' look up the Word, and either inserts a new row or, after a Yes answer, overwrites the first
' matching row. Choosing a reply goes through the shared pintReplyID value, which frmReplySelect
' sets and DISPLAYREPLY reads to list matching tblReply rows. The other buttons show fixed help
' texts through clsGlassBox.
Imports System.Data.OleDb

Public Class frmTeach

    ''' <summary>
    ''' A VB array bound is an upper index, so each of these seven arrays holds 51 elements, indices
    ''' 0 through 50.
    ''' </summary>
    Private mablnCondRude(50) As Boolean
    Private maintCondYesID(50) As Integer
    Private maintCondNoID(50) As Integer
    Private maintCondWhyID(50) As Integer
    Private maintCondDoubtID(50) As Integer
    Private maintCondElaborateID(50) As Integer
    Private mastrAnimation(50) As String

    ''' <summary>
    ''' Overloads hides the base ShowDialog for this signature. The boxes are filled before the form
    ''' is shown, so they hold the caller's text when the form appears. The call blocks until the
    ''' form closes, and the caller gets no DialogResult back.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal vstrUserInput As String, ByVal vstrFilterInput As String)
        txtUserInput.Text = vstrUserInput
        txtFilterInput.Text = vstrFilterInput
        MyBase.ShowDialog()

    End Sub

    Private Sub frmTeach_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lobjData As DataSet
        Dim lobjTable As DataTable
        Dim lstrConstring As String
        Dim lblnUpdate As Boolean = False
        Dim lstrError As String

        ' Trimmed and lowercased values are written back into the boxes, so validation, the lookup
        ' and the saved row all use the same key; for example "  Hello " becomes "hello".
        txtFilterInput.Text = LCase(Trim(txtFilterInput.Text))
        txtWordExtend.Text = Trim(txtWordExtend.Text)
        txtUserInput.Text = Trim(txtUserInput.Text)

        'Validate
        lstrError = fnValidate()

        ' fnValidate joins its messages one per line, so a single non-empty string can report
        ' several missing fields; any of them stops the save before the database is opened.
        If lstrError <> "" Then
            clsGlassBox.ShowMessage(lstrError, "Unable to update, problems identified:", MessageBoxIcon.Error, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        'Is this existing word? Update instead of replace?
        lstrError = fnValidateExisting()
        ' The lookup message is shown as a Yes/No question. Any answer other than Yes leaves
        ' lblnUpdate False, so the insert branch runs and adds a row with the same Word.
        If lstrError <> "" Then
            If clsGlassBox.ShowMessage(lstrError, "Unable to update, problems identified:", MessageBoxIcon.Error, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                lblnUpdate = True
            End If
        End If

        lobjData = New DataSet

        ' The file name is appended to pstrDir directly, with no separator added here.
        lstrConstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Learn.MDB"

        If lblnUpdate = False Then
            Dim lstrSQL As String
            Dim lrowData As DataRow
            Dim lobjConnection As OleDbConnection
            Dim lobjDataAdaptor As OleDbDataAdapter
            Dim lobjCommandBuilder As OleDbCommandBuilder

            ' The whole table is read so that NewRow gets its column schema. At Update time the
            ' command builder derives the INSERT from this single-table SELECT.
            lstrSQL = "SELECT * FROM tblSentence"
            lobjConnection = New OleDbConnection(lstrConstring)
            lobjDataAdaptor = New OleDbDataAdapter(lstrSQL, lobjConnection)
            lobjCommandBuilder = New OleDbCommandBuilder(lobjDataAdaptor)

            'Open Connection
            lobjConnection.Open()

            lobjDataAdaptor.Fill(lobjData, "tblData")
            lobjTable = lobjData.Tables(0)

            ' Column values come straight from the text boxes and the checkbox. Rows.Add marks the
            ' row as Added, which is the state that makes Update issue an INSERT for it.
            lrowData = lobjTable.NewRow
            lrowData("Word") = txtFilterInput.Text
            lrowData("ReplyID") = txtReplyID.Text
            lrowData("ReplyExtend") = txtWordExtend.Text
            lrowData("Rude") = chkRude.Checked
            lrowData("OriginalInput") = txtUserInput.Text
            lobjTable.Rows.Add(lrowData)


            ' Update sends only the changed rows, here the one Added row, so the rows already
            ' loaded are not rewritten.
            lobjDataAdaptor.Update(lobjTable)
            clsGlassBox.ShowMessage("NEW sentence '" & txtFilterInput.Text & "'" & vbNewLine & _
                        " has been updated into the Learning database.", "I have learned something!", MessageBoxIcon.Information, _
                        MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)

            ' The connection is closed only after the confirmation box, so it stays open while
            ' that box waits for the user.
            lobjConnection.Close()
            lobjDataAdaptor.Dispose()
            lobjCommandBuilder.Dispose()

        Else
            Dim lstrSQL As String
            Dim lobjConnection As OleDbConnection
            Dim lobjDataAdaptor As OleDbDataAdapter
            Dim lobjCommandBuilder As OleDbCommandBuilder

            ' The ? placeholder is bound by position under OLE DB, so the name "@Word" given below
            ' plays no part in matching.
            lstrSQL = "SELECT * FROM tblSentence WHERE Word LIKE ?"
            lobjConnection = New OleDbConnection(lstrConstring)
            lobjDataAdaptor = New OleDbDataAdapter(lstrSQL, lobjConnection)
            lobjDataAdaptor.SelectCommand.Parameters.AddWithValue("@Word", txtFilterInput.Text)
            lobjCommandBuilder = New OleDbCommandBuilder(lobjDataAdaptor)

            'Open Connection
            lobjConnection.Open()

            lobjDataAdaptor.Fill(lobjData, "tblData")
            lobjTable = lobjData.Tables(0)

            ' This path runs only after fnValidateExisting found a matching row. Only the first match is
            ' changed, and Word itself is left as is.
            lobjTable.Rows(0)("ReplyID") = txtReplyID.Text
            ' The same converted text-box values as the insert branch are written here, but on an
            ' existing row whose state becomes Modified.
            lobjTable.Rows(0)("ReplyExtend") = txtWordExtend.Text
            lobjTable.Rows(0)("Rude") = chkRude.Checked
            lobjTable.Rows(0)("OriginalInput") = txtUserInput.Text

            ' Update issues an UPDATE built by the command builder, which requires the SELECT to
            ' return key column information for tblSentence; without it, generating the command
            ' throws.
            lobjDataAdaptor.Update(lobjTable)
            clsGlassBox.ShowMessage("EXISTING sentence '" & txtFilterInput.Text & "'" & vbNewLine & _
                        " has been updated into the Learning database.", "I have learned something!", MessageBoxIcon.Information, _
                        MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)

            lobjConnection.Close()
            lobjDataAdaptor.Dispose()
            lobjCommandBuilder.Dispose()


        End If

    End Sub

    ''' <summary>
    ''' Has no As clause, so the returned string travels as Object. The result is the accumulated
    ''' error text, empty when the required fields are present. A blank extension word is not an
    ''' error but is given a default value. The Word lookup below opens and closes its own
    ''' connection.
    ''' </summary>
    Private Function fnValidate()

        Dim lobjData As DataSet
        Dim lobjTable As DataTable
        Dim lstrConstring As String
        Dim lstrError As String = ""
        Dim lstrSQL As String
        Dim lobjConnection As OleDb.OleDbConnection
        Dim lobjDataAdaptor As OleDb.OleDbDataAdapter
        Dim lobjCommandBuilder As OleDb.OleDbCommandBuilder

        'Check Entities with database

        If txtFilterInput.Text = "" Then lstrError = lstrError + _
                                                    "Please enter the sentence for " & _
                                                    "the 'Learn' database.". _
                                                    ToString + vbNewLine

        ' Replacing a blank with "X" changes the text box itself, so btnSave later saves "X" in
        ' ReplyExtend.
        If txtWordExtend.Text = "" Then
            txtWordExtend.Text = "X"
        End If

        ' Only presence is checked here; whether the text is a usable ReplyID is not tested before
        ' it is written to the row.
        If txtReplyID.Text = "" Then lstrError = lstrError + _
                                                    "You need to select a reply ID. (From Existing database or create new)" + _
                                                    vbNewLine

        'Check if item already exists
        lobjData = New DataSet
        ' Same connection string and parameterised lookup as in btnSave and fnValidateExisting;
        ' all three must stay in step if the file or table changes.
        lstrConstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Learn.MDB"
        lstrSQL = "SELECT * FROM tblSentence WHERE Word LIKE ?"
        lobjConnection = New OleDb.OleDbConnection(lstrConstring)
        lobjDataAdaptor = New OleDb.OleDbDataAdapter(lstrSQL, lobjConnection)
        lobjDataAdaptor.SelectCommand.Parameters.AddWithValue("@Word", txtFilterInput.Text)
        lobjCommandBuilder = New OleDb.OleDbCommandBuilder(lobjDataAdaptor)

        'Open Connection
        lobjConnection.Open()

        lobjDataAdaptor.Fill(lobjData, "tblData")
        lobjTable = lobjData.Tables(0)

        lobjConnection.Close()
        lobjDataAdaptor.Dispose()
        lobjCommandBuilder.Dispose()

        Return lstrError

    End Function

    ''' <summary>
    ''' Has no As clause, so the result travels as Object. It returns a question when at least one
    ''' row's Word matches the normalised input, and an empty string otherwise. For example, saving
    ''' "hello" when a row with Word "hello" exists gives a count of 1 and a non-empty message,
    ''' which btnSave offers as Yes/No.
    ''' </summary>
    Private Function fnValidateExisting()

        Dim lobjData As DataSet
        Dim lobjTable As DataTable
        Dim lstrConstring As String
        Dim lstrError As String = ""
        Dim lstrSQL As String
        Dim lobjConnection As OleDb.OleDbConnection
        Dim lobjDataAdaptor As OleDb.OleDbDataAdapter
        Dim lobjCommandBuilder As OleDb.OleDbCommandBuilder

        'Check if item already exists
        lobjData = New DataSet
        lstrConstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Learn.MDB"
        lstrSQL = "SELECT * FROM tblSentence WHERE Word LIKE ?"
        lobjConnection = New OleDb.OleDbConnection(lstrConstring)
        lobjDataAdaptor = New OleDb.OleDbDataAdapter(lstrSQL, lobjConnection)
        lobjDataAdaptor.SelectCommand.Parameters.AddWithValue("@Word", txtFilterInput.Text)
        lobjCommandBuilder = New OleDb.OleDbCommandBuilder(lobjDataAdaptor)

        'Open Connection
        lobjConnection.Open()

        lobjDataAdaptor.Fill(lobjData, "tblData")
        lobjTable = lobjData.Tables(0)

        ' Any count above zero yields the same single message; the number of matches is not
        ' reported.
        If lobjTable.Rows.Count <> 0 Then
            lstrError = lstrError & _
                        "The word '" & txtFilterInput.Text & _
                        "' to be learned/saved exists in current database. Do you want to Replace or update current word?" & vbNewLine
        End If

        ' Only the row count is used, and the connection is closed before returning, so btnSave
        ' re-runs the query on its own connection for the update.
        lobjConnection.Close()
        lobjDataAdaptor.Dispose()
        lobjCommandBuilder.Dispose()

        Return lstrError

    End Function
    Private Sub btnUserInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserInput.Click

        Dim lstrOutput As String

        ' The comparison is exact and case-sensitive. Once btnSave has lowercased the filter box,
        ' "Hello" against "hello" counts as different and takes this branch.
        If txtUserInput.Text <> txtFilterInput.Text Then
            lstrOutput = "This is your original input." & vbNewLine
            lstrOutput = lstrOutput & "The computer will then perform a basic filtering on your input." & vbNewLine
            lstrOutput = lstrOutput & "You may still use this as Eliza's Learning Database (copy and paste to textbox below)." & vbNewLine
            lstrOutput = lstrOutput & "However, two general conditions must be adhered to:" & vbNewLine
            lstrOutput = lstrOutput & "1.It must be in Lower case" & vbNewLine
            lstrOutput = lstrOutput & "2.No special characters such as #,^,* etc."
        Else
            lstrOutput = "This is your original input." & vbNewLine
            lstrOutput = lstrOutput & "The computer will then perform a basic filtering on your input." & vbNewLine
            lstrOutput = lstrOutput & "Sometimes your original input might be different from Eliza's filtered input." & vbNewLine
            lstrOutput = lstrOutput & "However, in this case your input and Eliza's filtered input is the same."
        End If

        clsGlassBox.ShowMessage(lstrOutput, "Information: User Input", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)

    End Sub

    Private Sub btnFilterInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilterInput.Click
        Dim lstrOutput As String

        ' The same equality test as btnUserInput_Click picks which explanation to show; the boxes
        ' are only read here, never changed.
        If txtUserInput.Text <> txtFilterInput.Text Then
            lstrOutput = "This the sentense Eliza will 'see' in the Learn database." & vbNewLine
            lstrOutput = lstrOutput & "At this moment, the original user input text and filtered text is different." & vbNewLine
            lstrOutput = lstrOutput & "This is possible because:" & vbNewLine
            lstrOutput = lstrOutput & "1.You have manually made the changes" & vbNewLine
            lstrOutput = lstrOutput & "2.Eliza has filtered it via its standard filtering process" & vbNewLine
            lstrOutput = lstrOutput & "It is recommended to accecpt Eliza's filtered sentence as the keyword to search." & vbNewLine
            lstrOutput = lstrOutput & "Please note that Eliza will retain ! and ? at then end of sentence" & vbNewLine
            lstrOutput = lstrOutput & "after the initial process. Hence your input sentence will need to include" & vbNewLine
            lstrOutput = lstrOutput & "these if you want Eliza to treat it as a seprate sentence."
        Else
            lstrOutput = "This is Eliza's filtered input. (Assuming you have not made changes manually)." & vbNewLine
            lstrOutput = lstrOutput & "Sometimes your original input might be different from Eliza's filtered input." & vbNewLine
            lstrOutput = lstrOutput & "However, in this case your input and Eliza's filtered input is the same." & vbNewLine
            lstrOutput = lstrOutput & "Please note that Eliza will retain ! and ? at then end of sentence" & vbNewLine
            lstrOutput = lstrOutput & "after the initial process. Hence your input sentence will need to include" & vbNewLine
            lstrOutput = lstrOutput & "these if you want Eliza to treat it as a seprate sentence."
        End If

        clsGlassBox.ShowMessage(lstrOutput, "Information: Filtered Input", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)

    End Sub

    Private Sub btnWordExtend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWordExtend.Click
        Dim lstrOutput As String

        ' Fixed help text only; nothing is read from or written to the form or the database.
        lstrOutput = "This is the word to add in in reply." & vbNewLine
        lstrOutput = lstrOutput & "You need to add {0} in the reply to indicate that there is a word to replace in {0}." & vbNewLine
        lstrOutput = lstrOutput & "For e.g. If a reply has I am {0}. The {0} will be replaced by whatever word you key this textbox." & vbNewLine

        clsGlassBox.ShowMessage(lstrOutput, "Information: WordExtend", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)

    End Sub
    Private Sub btnReplyID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplyID.Click
        Dim lstrOutput As String

        ' Fixed help text; the ID itself is chosen through btnSelectReply.
        lstrOutput = "Select an appropriate ReplyID for this sentence." & vbNewLine
        lstrOutput = lstrOutput & "You may create a new replyID by clicking the button Add/Edit/View Reply Database." & vbNewLine
        lstrOutput = lstrOutput & "Please note that you can have different replies under the same ID." & vbNewLine

        clsGlassBox.ShowMessage(lstrOutput, "Information: ReplyID", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)

    End Sub
    Private Sub btnAddReply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddReply.Click
        Dim lstrOutput As String

        ' Fixed help text; the Add/Edit/View action itself is handled by btnReply_Click.
        lstrOutput = "All replies you are going to add/view/edit are stored in special Learn database." & vbNewLine
        lstrOutput = lstrOutput & "This learn will not modify the core database in anyway." & vbNewLine
        lstrOutput = lstrOutput & "Another separate independent editor is needed to edit core database, it is normally for more advanced and serious users." & vbNewLine
        lstrOutput = lstrOutput & "Core database has few additional features such as 'WordSeek', 'TopicExtract'."

        clsGlassBox.ShowMessage(lstrOutput, "Information: Add/Edit Reply", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
    End Sub
    Private Sub btnSuggestReply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuggestReply.Click
        Dim lstrOutput As String

        ' Fixed help text describing txtReply, which DISPLAYREPLY fills.
        lstrOutput = "The textbox below displays the possible reply once Robby found this sentence." & vbNewLine
        lstrOutput = lstrOutput & "You may add new reply under the same replyID by clicking the button Add/Edit/View Reply Database." & vbNewLine
        lstrOutput = lstrOutput & "Where there are more than one replies found, Robby will randomly choose a reply." & vbNewLine

        clsGlassBox.ShowMessage(lstrOutput, "Information: Suggested Reply", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
    End Sub

    Private Sub btnSelectReply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectReply.Click
        ' 999999 acts as a "nothing chosen" marker. It is set before the picker opens, so if the
        ' picker closes without changing pintReplyID, the form is left as it was.
        pintReplyID = 999999
        Dim lfrm As New frmReplySelect
        lfrm.ShowDialog()

        If pintReplyID <> 999999 Then
            ' The Integer is converted implicitly to text for the box, and DISPLAYREPLY then reads
            ' the global, not this box.
            txtReplyID.Text = pintReplyID
            DISPLAYREPLY()
        End If

    End Sub


    ''' <summary>
    ''' Public, so other forms can refresh the list; a caller must set pintReplyID first, because
    ''' that global, not txtReplyID, selects the rows. The command gets a 10-second timeout and runs
    ''' on its own connection.
    ''' </summary>
    Public Sub DISPLAYREPLY()

        Dim lstrSQL As String = ""
        Dim lintCtr As Integer = 0
        Dim lrowData As DataRow
        Dim lobjData As DataSet
        Dim lobjTable As DataTable
        Dim lobjCmdDB As OleDb.OleDbCommand
        Dim lobjConnDB As OleDb.OleDbConnection
        Dim lstrConString As String
        Dim ladapDB As OleDb.OleDbDataAdapter

        lobjData = New DataSet

        ' ReplyID is joined into the SQL text as a number rather than bound as a parameter.
        lstrSQL = "SELECT * FROM tblReply WHERE ReplyID=" & pintReplyID
        lstrConString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "/Learn.MDB"
        lobjConnDB = New OleDb.OleDbConnection(lstrConString)
        lobjCmdDB = New OleDb.OleDbCommand(lstrSQL, lobjConnDB)
        lobjCmdDB.CommandTimeout = 10

        ' fill a dataset and table using an OleDbDataAdapter
        ladapDB = New OleDbDataAdapter
        ladapDB.SelectCommand = lobjCmdDB
        lobjConnDB.Open()
        ladapDB.Fill(lobjData, "tblData")
        lobjConnDB.Close()
        lobjTable = lobjData.Tables(0)
        ' The box is rebuilt from scratch on each call. When no row matches, only the heading line
        ' remains.
        txtReply.Text = "Possible replies:" & vbNewLine
        ' Each reply gets two lines: its text, then its rude flag followed by the five follow-up
        ' IDs separated by commas.
        For Each lrowData In lobjTable.Rows
            txtReply.Text = txtReply.Text & lrowData("ReplyText") & vbNewLine
            txtReply.Text = txtReply.Text & "Check Rude Cond:" & lrowData("CondRude") & vbNewLine
            txtReply.Text = txtReply.Text & "YesID:" & lrowData("CondYesID") & " , "
            txtReply.Text = txtReply.Text & "NoID:" & lrowData("CondNoID") & " , "
            txtReply.Text = txtReply.Text & "WhyID:" & lrowData("CondWhyID") & " , "
            txtReply.Text = txtReply.Text & "DoubtID:" & lrowData("CondDoubtID") & " , "
            txtReply.Text = txtReply.Text & "ElaborateID:" & lrowData("CondElaborateID") & vbNewLine

        Next lrowData

    End Sub
    ''' <summary>
    ''' A form shown with ShowDialog is not disposed when it closes, so Dispose is called explicitly
    ''' after Close.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The reply editor runs modally, and txtReply is not refreshed afterwards; new replies appear
    ''' only after a reply is selected again.
    ''' </summary>
    Private Sub btnReply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReply.Click
        Dim lfrm As New frmReplyCreate
        lfrm.ShowDialog()

    End Sub
End Class
