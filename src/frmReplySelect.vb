' Shows the reply table so the user can pick one reply ID. On load, every row is listed in a list
' view, newest ID first. Selecting a row copies its ID into the ID box and queries that ID again
' to show its category and text. The select button stores the ID in the shared pintReplyID and
' closes the form. The exit button closes the form without storing anything.
Option Explicit On

Imports System.Data
Imports System.Data.OleDb

Public Class frmReplySelect

    Private Sub frmReplySelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GETDATA(1)
        LvReply.Focus()
        ' Selecting the first item raises SelectedIndexChanged, so the detail box is already
        ' filled when the form opens.
        If LvReply.Items.Count > 0 Then
            LvReply.Items(0).Selected = True
        End If
        LvReply.Select()
    End Sub

    Sub GETDATA(ByVal vintType As Integer)
        Dim strQuery As String = ""
        Dim DS As New DataSet
        Dim dr As DataRow
        Dim dt As DataTable
        Dim strConn As String
        Dim cmdQuery As OleDbCommand
        Dim cnnDB As OleDbConnection
        Dim da As OleDbDataAdapter

        ' Mode 1 fills the list view and mode 2 fills the detail text. Any other value leaves the
        ' query empty.
        Select Case vintType
            Case 1 'show all records
                strQuery = "SELECT * FROM tblReply ORDER BY ReplyID DESC"
            Case 2 'get by reply id
                ' CInt throws if the ID box is not numeric. The box is normally filled from the
                ' ReplyID text of the selected list item.
                strQuery = "SELECT * FROM tblReply WHERE ReplyID=" & CInt(txtReplyID.Text) & " ORDER BY Category ASC, ReplyText ASC"
        End Select

        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Learn.MDB"
        cnnDB = New OleDbConnection(strConn)
        cmdQuery = New OleDbCommand(strQuery, cnnDB)
        cmdQuery.CommandTimeout = 10
        da = New OleDbDataAdapter
        da.SelectCommand = cmdQuery
        cnnDB.Open()
        da.Fill(DS, "tblData")
        cnnDB.Close()
        ' The DataSet is new and starts empty, so table 0 is the "tblData" table just filled.
        dt = DS.Tables(0)
        Select Case vintType
            Case 1 'show all records
                LvReply.Items.Clear()

                Dim item As ListViewItem
                For Each dr In dt.Rows
                    item = New ListViewItem
                    item.Text = dr("ReplyID")
                    item.SubItems.Add(dr("ReplyText"))
                    item.SubItems.Add(dr("Category"))
                    item.SubItems.Add(dr("CondRude"))
                    item.SubItems.Add(dr("CondYesID"))
                    item.SubItems.Add(dr("CondNoID"))
                    item.SubItems.Add(dr("CondWhyID"))
                    LvReply.Items.Add(item)
                Next
            Case 2 'select matching records
                txtReplyDetail.Text = "Possible replies under selected ID:" & vbCrLf
                For Each dr In dt.Rows
                    txtReplyDetail.Text &= "[Category]: " & pfnCategory(dr("Category")) & vbCrLf
                    txtReplyDetail.Text &= dr("ReplyText") & vbCrLf & vbCrLf
                Next
        End Select

        ' In mode 2 this shows how many rows matched the selected ID, not how many rows are in the
        ' list.
        lblTotalRecord.Text = "Records found:" & dt.Rows.Count
        If dt.Rows.Count = 0 Then
            lblTotalRecord.Text = "No Record found!!"
            Exit Sub
        End If
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        pintReplyID = txtReplyID.Text
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub LvReply_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LvReply.SelectedIndexChanged
        Dim item As ListViewItem

        ' Moving between rows raises this event once with no selection, so the box keeps the
        ' previous ID until the new row is selected.
        For Each item In LvReply.SelectedItems
            txtReplyID.Text = item.Text
        Next item

        If txtReplyID.Text = "" Then Exit Sub

        GETDATA(2)

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
