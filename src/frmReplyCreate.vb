' Maintains the reply records of tblReply in Learn.MDB using a list of replies, a panel of detail
' boxes and an attribute list read from tblZBotInfo in Resource.MDB. GETDATA fills the attribute
' and reply lists at load and fills the detail boxes when a reply is picked. SAVEREPLY writes an
' insert or update and then reloads the list. The button handlers move mstrMode between VIEW,
' ADDNEW, ADDEXISTING and EDITSELECTED and switch which buttons and boxes are usable. btnSave
' hands the current mode to SAVEREPLY once fnValidate passes, while the mintTemp and mstrTemp
' fields keep a snapshot of the last viewed or saved reply, used by Cancel to restore the boxes
' and by an edit save to find its row.
Imports System.IO
Imports System.Data.OleDb

Public Class frmReplyCreate
  ''' <summary>
  ''' Current form state. Only VIEW lets a list selection load details, and each of the other three
  ''' values picks the query in SAVEREPLY and makes Exit ask for confirmation.
  ''' </summary>
  Dim mstrMode As String = "VIEW"
  ''' <summary>
  ''' Snapshot of the reply as last loaded or saved. ReplyID and ReplyText together pick one row,
  ''' since ADDEXISTING can store several rows under the same ReplyID.
  ''' </summary>
  Dim mintTempReplyID As Integer
  Dim mstrTempReplyText As String = ""
  ''' <summary>
  ''' Filled from the loaded row, but SAVEREPLY does not read it; every save stores Category 1.
  ''' </summary>
  Dim mintTempCategory As Integer
  ''' <summary>
  ''' Condition values of the snapshot, put back into the text boxes by Cancel and, for Doubt and
  ''' Elaborate, by Edit.
  ''' </summary>
  Dim mintTempCondRude As Integer
  Dim mintTempCondYesID As Integer
  Dim mintTempCondNoID As Integer
  Dim mintTempCondWhyID As Integer
  Dim mintTempCondDoubtID As Integer
  Dim mintTempCondElaborateID As Integer
  ''' <summary>
  ''' Slot 0 is never filled. Slot n holds the Attribute of the nth row read from tblZBotInfo, so
  ''' list index i maps to slot i + 1. GETDATA(3) sizes it to the rows read.
  ''' </summary>
  Dim mastrAttributes(50) As String


  ''' <summary>
  ''' Loads the attribute list, then the reply list; details are loaded only later, when a reply is
  ''' picked.
  ''' </summary>
  Private Sub frmReplyCreate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Call GETDATA(3) 'View all Attributes
    Call GETDATA(1) 'View all reply
  End Sub


  ''' <summary>
  ''' Runs one of three queries and pushes the result into the form. Types 1 and 2 read Learn.MDB
  ''' and type 3 reads Resource.MDB, each path built by appending the file name to pstrDir, so
  ''' pstrDir must end with a path separator.
  ''' </summary>
  Sub GETDATA(ByVal vintType As Integer)
    'vintType: 1=View All replys
    '          2=View selected reply
    '          3=View all attributes
    Dim strSQL As String = ""
    Dim dstData As New DataSet()
    Dim dtaTable As DataTable
    Dim drsRow As DataRow
    Dim objCmd As OleDbCommand       'To store command to be send to DB
    Dim dbCon As OleDbConnection     'To establish connection with database
    Dim dstAdapt As OleDbDataAdapter 'Adapter (i.e. carrier) to retrieve data
    Dim strConnString = ""

    Select Case vintType
      Case 1  'Select all record replys
        ' Descending order puts the highest ReplyID at the top of the list.
        strSQL = "SELECT * FROM tblReply ORDER BY ReplyID DESC"
        strConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Learn.MDB"
      Case 2  'Select Selected record 
        ' The ID alone can match several rows, so the reply text is bound as a parameter to narrow
        ' the match to the row clicked. CInt relies on the selection handler, which returns before
        ' this call when txtReplyID is empty.
        strSQL = "SELECT * FROM tblReply WHERE ReplyID=" & CInt(txtReplyID.Text)
        strSQL &= " AND ReplyText LIKE ?"
        strConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Learn.MDB"
      Case 3  'Select dynamic information for look up
        strSQL = "SELECT * FROM tblZBotInfo ORDER BY Attribute ASC"
        strConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Resource.MDB"
    End Select


    dbCon = New OleDbConnection(strConnString)
    objCmd = New OleDbCommand(strSQL, dbCon)
    objCmd.CommandTimeout = 10 'upon 10 seconds error
    If vintType = 2 Then
      ' OleDb parameters are positional, so this one value fills the single ? in the WHERE clause.
      objCmd.Parameters.AddWithValue("?", txtReply.Text)
    End If

    dstAdapt = New OleDbDataAdapter
    dstAdapt.SelectCommand = objCmd
    dbCon.Open()
    ' The connection is held open only around Fill; the rows stay in dstData after it closes.
    dstAdapt.Fill(dstData, "tblData")
    dbCon.Close()
    dtaTable = dstData.Tables(0)  'Just get the first table data "tblData"

    Select Case vintType
      Case 1
        Dim objListItem As ListViewItem

        lvReply.Items.Clear()
        ' Column 0 shows ReplyID and the first subitem the reply text; the selection handler reads
        ' both back.
        For Each drsRow In dtaTable.Rows
          objListItem = New ListViewItem
          objListItem.Text = drsRow("ReplyID")
          objListItem.SubItems.Add(drsRow("ReplyText"))
          lvReply.Items.Add(objListItem)
        Next

        ' With no rows, this count text is replaced by the message below.
        lblTotalRecord.Text = "Records Found:" & CStr(dtaTable.Rows.Count)
        If dtaTable.Rows.Count = 0 Then
          lblTotalRecord.Text = "No Record found!!"
        End If
      Case 2
        ' With several matches the loop below still runs over all of them, so the boxes and
        ' snapshot end up holding the last row.
        If dtaTable.Rows.Count > 1 Then
          Call clsGlassBox.ShowMessage("More than one record found! This is not expected at this stage. Program will attempt to continue." & vbCrLf, "Potential Error...", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
        End If
        For Each drsRow In dtaTable.Rows
          With drsRow
            ' Each condition goes both to its text box and to the snapshot. ReplyID and ReplyText
            ' were already stored by the selection handler before this call.
            mintTempCategory = .Item("Category")
            txtCondRude.Text = .Item("CondRude")
            mintTempCondRude = .Item("CondRude")
            txtCondYes.Text = .Item("CondYesID")
            mintTempCondYesID = .Item("CondYesID")
            txtCondNo.Text = .Item("CondNoID")
            mintTempCondNoID = .Item("CondNoID")
            txtCondWhy.Text = .Item("CondWhyID")
            mintTempCondWhyID = .Item("CondWhyID")
            txtCondDoubt.Text = .Item("CondDoubtID")
            mintTempCondDoubtID = .Item("CondDoubtID")
            txtCondElaborate.Text = .Item("CondElaborateID")
            mintTempCondElaborateID = .Item("CondElaborateID")
          End With
        Next

      Case 3 'Select all attributes
        Dim intCounter As Integer = 0
        lstAttributes.Items.Clear()
        ' ReDim to the row count gives slots 0 to Count, matching the 1-based fill below; for
        ' example 3 rows fill slots 1, 2 and 3.
        ReDim mastrAttributes(dtaTable.Rows.Count)

        For Each drsRow In dtaTable.Rows
          intCounter += 1
          mastrAttributes(intCounter) = drsRow("Attribute")
          ' The list shows AttributeText while the array keeps Attribute one position further on;
          ' lstAttributes_Click inserts the Attribute.
          lstAttributes.Items.Add(drsRow("AttributeText"))
        Next

    End Select
  End Sub


  ''' <summary>
  ''' Writes the form's boxes to tblReply. mstrMode chooses the query and vstrType chooses insert or
  ''' update; btnSave passes mstrMode, so the two agree. On success it refreshes the snapshot from
  ''' the boxes, returns the form to VIEW and reloads the reply list.
  ''' </summary>
  Sub SAVEREPLY(ByVal vstrType As String)
    Dim strDBASE As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Learn.MDB"
    Dim objInputFile As StreamReader
    Dim objOutputFile As StreamWriter
    Dim dstData As DataSet = New DataSet()
    Dim drsNewRow As DataRow
    Dim dtaTable As DataTable
    Dim strSQL As String = ""
    Dim intNewReplyID As Integer = 0
    Dim intNewCategory As Integer = 1
    Dim dbCon As OleDbConnection
    Dim dstAdapt As OleDbDataAdapter
    Dim objCmdBuilder As OleDbCommandBuilder

    Select Case mstrMode
      Case "ADDNEW"
        ' LearnReplyID.txt holds a label line and then the last ID used. The label is skipped and
        ' the number incremented, so a stored 41 gives new ID 42.
        objInputFile = New StreamReader(pstrDir & "LearnReplyID.txt")
        objInputFile.ReadLine()
        intNewReplyID = CInt(objInputFile.ReadLine)
        objInputFile.Close()
        objInputFile.Dispose()
        intNewReplyID += 1
        ' Both add modes load the whole table so the adapter and command builder have the schema
        ' for the new row.
        strSQL = "SELECT * FROM tblReply"

      Case "ADDEXISTING"
        strSQL = "SELECT * FROM tblReply"

      Case "EDITSELECTED"
        ' The snapshot ID and text find the row, not the boxes, because the user may have changed
        ' the text that is about to be saved.
        strSQL = "SELECT * FROM tblReply Where ReplyID=" & mintTempReplyID
        strSQL &= " AND ReplyText LIKE ?"

    End Select

    dbCon = New OleDbConnection(strDBASE)
    dstAdapt = New OleDbDataAdapter(strSQL, dbCon)
    If mstrMode = "EDITSELECTED" Then
      dstAdapt.SelectCommand.Parameters.AddWithValue("?", mstrTempReplyText)
    End If
    ' The command builder derives the INSERT and UPDATE commands from the select, so it must exist
    ' before Update is called.
    objCmdBuilder = New OleDbCommandBuilder(dstAdapt)
    dbCon.Open()
    dstAdapt.Fill(dstData, "tblData")
    dtaTable = dstData.Tables(0)

    If vstrType = "ADDNEW" Then
      drsNewRow = dtaTable.NewRow
      ' The Cond boxes are strings that fnValidate has checked to be numeric before they are
      ' stored in the row.
      drsNewRow.Item("ReplyID") = intNewReplyID
      drsNewRow.Item("ReplyText") = txtReply.Text     ' Textbox for reply input
      drsNewRow.Item("Category") = intNewCategory     ' calculated value
      drsNewRow.Item("CondRude") = txtCondRude.Text   ' defaulted to zero
      drsNewRow.Item("CondYesID") = txtCondYes.Text
      drsNewRow.Item("CondNoID") = txtCondNo.Text
      drsNewRow.Item("CondWhyID") = txtCondWhy.Text
      drsNewRow.Item("CondDoubtID") = txtCondDoubt.Text
      drsNewRow.Item("CondElaborateID") = txtCondElaborate.Text
      ' Fixed values are set only on insert; an edit leaves these two columns as they are stored.
      drsNewRow.Item("CondWordSeekID") = "0"
      drsNewRow.Item("Animation") = "X"
      dtaTable.Rows.Add(drsNewRow)            'adds to the datatable
      dstAdapt.Update(dtaTable)               'update at dataadapter level

      'Save the last ID in LearnReplyID.txt
      objOutputFile = File.CreateText(pstrDir & "LearnReplyID.txt")
      objOutputFile.WriteLine("LastLearnReplyID")
      objOutputFile.WriteLine(intNewReplyID)
      objOutputFile.Close()

      Call clsGlassBox.ShowMessage("New ReplyID " & intNewReplyID & " added successfully.", "Record Added", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
      ' Replaces the <?> placeholder with the new ID, which the CInt on the snapshot below needs.
      txtReplyID.Text = intNewReplyID

    ElseIf vstrType = "ADDEXISTING" Then
      drsNewRow = dtaTable.NewRow
      ' The new row reuses the ID of the selected reply, giving one ReplyID several reply rows.
      drsNewRow.Item("ReplyID") = CInt(txtReplyID.Text)
      drsNewRow.Item("ReplyText") = txtReply.Text     ' Textbox for reply input
      drsNewRow.Item("Category") = intNewCategory     ' calculated value
      drsNewRow.Item("CondRude") = txtCondRude.Text   ' defaulted to zero
      drsNewRow.Item("CondYesID") = txtCondYes.Text
      drsNewRow.Item("CondNoID") = txtCondNo.Text
      drsNewRow.Item("CondWhyID") = txtCondWhy.Text
      drsNewRow.Item("CondDoubtID") = txtCondDoubt.Text
      drsNewRow.Item("CondElaborateID") = txtCondElaborate.Text
      drsNewRow.Item("CondWordSeekID") = "0"
      drsNewRow.Item("Animation") = "X"

      dtaTable.Rows.Add(drsNewRow)            'adds to the datatable
      dstAdapt.Update(dtaTable)               'update at dataadapter level

      Call clsGlassBox.ShowMessage("Addtional reply under ReplyID " & txtReplyID.Text & " added successfully.", "Record Added", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)


    ElseIf vstrType = "EDITSELECTED" Then
      If dtaTable.Rows.Count <> 0 Then
        ' Only the first matching row is changed.
        dtaTable.Rows(0).Item("ReplyID") = CInt(txtReplyID.Text)
        dtaTable.Rows(0).Item("ReplyText") = txtReply.Text  ' Textbox for reply input
        dtaTable.Rows(0).Item("Category") = intNewCategory    ' calculated value
        dtaTable.Rows(0).Item("CondRude") = txtCondRude.Text   ' defaulted to zero
        dtaTable.Rows(0).Item("CondYesID") = txtCondYes.Text
        dtaTable.Rows(0).Item("CondNoID") = txtCondNo.Text
        dtaTable.Rows(0).Item("CondWhyID") = txtCondWhy.Text
        dtaTable.Rows(0).Item("CondDoubtID") = txtCondDoubt.Text
        dtaTable.Rows(0).Item("CondElaborateID") = txtCondElaborate.Text
        dstAdapt.Update(dtaTable)               'update at dataadapter level
      Else
        ' No row means the snapshot ID and text match no stored row. The method leaves before the
        ' state reset, so the form stays in EDITSELECTED with Save enabled.
        Call clsGlassBox.ShowMessage("Some unexpected error occurred, could not update the edited content", "Could not update", MessageBoxIcon.Stop, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
        dbCon.Close()
        Exit Sub
      End If

      Call clsGlassBox.ShowMessage("Current ReplyID " & txtReplyID.Text & " has been updated successfully.", "Record Updated", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
    End If

    dbCon.Close()
    dstAdapt.Dispose()
    objCmdBuilder.Dispose()

    ' The snapshot now matches what was stored, so a later Cancel or Edit starts from the saved
    ' values. These CInt calls rely on fnValidate having accepted the boxes.
    mintTempReplyID = CInt(txtReplyID.Text)
    mstrTempReplyText = txtReply.Text
    mintTempCategory = intNewCategory
    mintTempCondRude = CInt(txtCondRude.Text)
    mintTempCondYesID = CInt(txtCondYes.Text)
    mintTempCondNoID = CInt(txtCondNo.Text)
    mintTempCondWhyID = CInt(txtCondWhy.Text)
    mintTempCondDoubtID = CInt(txtCondDoubt.Text)
    mintTempCondElaborateID = CInt(txtCondElaborate.Text)

    btnAddNewID.Enabled = True

    ' Add Existing and Edit need a reply ID to work on.
    If txtReplyID.Text = "" Then
      btnAddExisting.Enabled = False
      btnEdit.Enabled = False
    Else
      btnAddExisting.Enabled = True
      btnEdit.Enabled = True
    End If

    btnCancel.Enabled = False

    txtCondRude.ReadOnly = True
    txtCondYes.ReadOnly = True
    txtCondNo.ReadOnly = True
    txtCondWhy.ReadOnly = True

    mstrMode = "VIEW"
    btnSave.Enabled = False
    txtCondDoubt.ReadOnly = True
    txtCondElaborate.ReadOnly = True
    lstAttributes.Enabled = False

    ' Reloading shows the new or changed row, while the detail boxes keep the saved values.
    Call GETDATA(1) 'refresh

  End Sub

  Private Sub lvReply_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvReply.SelectedIndexChanged
    'anything read in the lvReply ListView, only happened for dialog view mode
    If mstrMode = "VIEW" Then
      btnAddExisting.Enabled = True
      btnEdit.Enabled = True

      Dim objItem As ListViewItem

      ' With several items selected the last one wins. When the selection is cleared the loop does
      ' nothing, so the boxes keep the previous reply and it is read again below.
      For Each objItem In lvReply.SelectedItems()
        txtReplyID.Text = objItem.Text
        txtReply.Text = objItem.SubItems(1).Text
      Next

      If txtReplyID.Text = "" Then Exit Sub

      ' ID and text are stored before GETDATA(2), which fills the rest of the snapshot and takes
      ' its key from these two boxes.
      mintTempReplyID = CInt(txtReplyID.Text)
      mstrTempReplyText = txtReply.Text

      Call GETDATA(2) 'Show the detail in the side
    End If
  End Sub

  Private Sub btnAddNewID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNewID.Click
    ' A new-ID add starts from empty text and zero conditions; Doubt and Elaborate are reset to
    ' zero but not unlocked here.
    mstrMode = "ADDNEW"
    btnAddNewID.Enabled = False
    btnAddExisting.Enabled = False
    btnEdit.Enabled = False
    btnCancel.Enabled = True
    btnSave.Enabled = True

    ' Placeholder shown until SAVEREPLY writes the ID taken from the counter file.
    txtReplyID.Text = "<?>"
    txtReply.Text = ""
    txtCondRude.Text = "0"
    txtCondYes.Text = "0"
    txtCondNo.Text = "0"
    txtCondWhy.Text = "0"
    txtCondDoubt.Text = "0"
    txtCondElaborate.Text = "0"
    lstAttributes.Enabled = True

    txtReply.Focus()

    txtCondRude.ReadOnly = False
    txtCondYes.ReadOnly = False
    txtCondNo.ReadOnly = False
    txtCondWhy.ReadOnly = False

    txtReply.ReadOnly = False

  End Sub
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Restores the boxes from the snapshot and returns to VIEW without touching the database.
    mstrMode = "VIEW"

    txtReplyID.Text = mintTempReplyID
    txtReply.Text = mstrTempReplyText
    txtCondRude.Text = CStr(mintTempCondRude)
    txtCondYes.Text = CStr(mintTempCondYesID)
    txtCondNo.Text = CStr(mintTempCondNoID)
    txtCondWhy.Text = CStr(mintTempCondWhyID)
    txtCondDoubt.Text = CStr(mintTempCondDoubtID)
    txtCondElaborate.Text = CStr(mintTempCondElaborateID)

    btnAddNewID.Enabled = True

    If txtReplyID.Text = "" Then
      btnAddExisting.Enabled = False
      btnEdit.Enabled = False
    Else
      btnAddExisting.Enabled = True
      btnEdit.Enabled = True
    End If
    btnCancel.Enabled = False
    btnSave.Enabled = False

    txtCondRude.ReadOnly = True
    txtCondYes.ReadOnly = True
    txtCondNo.ReadOnly = True
    txtCondWhy.ReadOnly = True

    txtCondDoubt.ReadOnly = True

  End Sub

  Private Sub btnAddExisting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddExisting.Click
    ' Keeps txtReplyID from the selected reply, so the save adds a row under that ID.
    mstrMode = "ADDEXISTING"
    btnAddNewID.Enabled = False
    btnAddExisting.Enabled = False
    btnEdit.Enabled = False
    btnCancel.Enabled = True
    btnSave.Enabled = True
    txtReply.Text = "<Enter another reply here>"

    txtReply.Focus()

    txtCondRude.ReadOnly = False
    txtCondYes.ReadOnly = False
    txtCondNo.ReadOnly = False
    txtCondWhy.ReadOnly = False
    txtCondDoubt.Text = "0"
    txtCondElaborate.Text = "0"
    lstAttributes.Enabled = True

    txtReply.ReadOnly = False
  End Sub

  Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
    ' Only an unfinished add or edit asks for confirmation; answering No keeps the form open.
    If mstrMode = "ADDNEW" OrElse mstrMode = "ADDEXISTING" OrElse mstrMode = "EDITSELECTED" Then
      If clsGlassBox.ShowMessage("You may have unsaved reply, Are you sure you want to Exit?", "Need your confirmation", MessageBoxIcon.Exclamation, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
        Exit Sub
      End If
    End If
    Me.Close()
    Me.Dispose()
  End Sub

  Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

    ' Trimming first makes a reply of only spaces fail the empty check.
    txtReply.Text = Trim(txtReply.Text)

    ' fnValidate shows its own message, so a non-empty result simply stops the save.
    If fnValidate() <> "" Then Exit Sub

    Call SAVEREPLY(mstrMode)
  End Sub

  ''' <summary>
  ''' Collects one line per failed check and returns them joined, or an empty string when every box
  ''' passes. IsNumeric checks only that the text is numeric, not the ranges the messages mention.
  ''' </summary>
  Private Function fnValidate()
    Dim strErrMsg As String = ""

    With Me
      If .txtReply.Text = "" Then
        strErrMsg &= "The reply text is empty! Please enter something!" & vbCrLf
      End If
      If Not IsNumeric(.txtCondRude.Text) Then
        strErrMsg &= "Condition Rude must be in numeric number (normally <10)" & vbCrLf
      End If
      If Not IsNumeric(.txtCondYes.Text) Then
        strErrMsg &= "Condition Yes ID must be in numeric number (One of the replyID)" & vbCrLf
      End If
      If Not IsNumeric(.txtCondNo.Text) Then
        strErrMsg &= "Condition No ID must be in numeric number (One of the replyID)" & vbCrLf
      End If
      If Not IsNumeric(.txtCondWhy.Text) Then
        strErrMsg &= "Condition Why ID must be in numeric number (One of the replyID)" & vbCrLf
      End If
      If Not IsNumeric(.txtCondDoubt.Text) Then
        strErrMsg &= "Condition Doubt ID must be in numeric number (One of the replyID)" & vbCrLf
      End If
      If Not IsNumeric(.txtCondElaborate.Text) Then
        strErrMsg &= "Condition Elaborate ID must be in numeric number (One of the replyID)" & vbCrLf
      End If
    End With

    If strErrMsg <> "" Then
      Call clsGlassBox.ShowMessage(strErrMsg, "Could not update into 'Reply' database", MessageBoxIcon.Stop, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)      'Display invalid message
    End If

    Return strErrMsg
  End Function

  Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
    ' Edit keeps the loaded text with the cursor placed after it and restores Doubt and Elaborate
    ' from the snapshot.
    mstrMode = "EDITSELECTED"
    btnAddNewID.Enabled = False
    btnAddExisting.Enabled = False
    btnEdit.Enabled = False
    btnCancel.Enabled = True
    btnSave.Enabled = True

    txtReply.Focus()
    txtReply.SelectionStart = txtReply.TextLength 'so that the cursor will set at the end of text.

    txtCondRude.ReadOnly = False
    txtCondYes.ReadOnly = False
    txtCondNo.ReadOnly = False
    txtCondWhy.ReadOnly = False
    txtCondDoubt.ReadOnly = False
    txtCondDoubt.Text = CStr(mintTempCondDoubtID)
    txtCondElaborate.Text = CStr(mintTempCondElaborateID)
    lstAttributes.Enabled = True
    txtReply.ReadOnly = False
  End Sub

  Private Sub lstAttributes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAttributes.Click

    txtReply.Focus()
    ' Appends the Attribute behind the clicked item plus a space, so repeated clicks build up a
    ' sequence. With no selection SelectedIndex is -1, which reads slot 0.
    txtReply.Text &= mastrAttributes(lstAttributes.SelectedIndex + 1) & " "
    'However, if you want to clear the highlighted text after appending you need to set the SelectionLength = 0
    txtReply.SelectionStart = txtReply.TextLength
    txtReply.SelectionLength = 0
  End Sub
End Class
