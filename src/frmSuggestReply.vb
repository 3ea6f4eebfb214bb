' A dialog that collects up to four suggested replies for a given user input and emails them,
' together with the original and processed input, using the address the user supplies. Callers
' open it through the two-argument ShowDialog, which fills the two input labels that OK later
' copies into the message body. On load, the address remembered in Email.txt under pstrDir is
' prefilled. After a successful send, that file is rewritten with either the address or the marker
' "X". After a failed send, the body can instead be saved to a text file in a folder the user
' picks.
Option Explicit On
Option Strict On
Imports System.IO

Public Class frmSuggestReply

    ''' <summary>
    ''' The labels must be filled before the modal call, because btnOK_Click reads them back when it
    ''' builds the body; the inner parameterless call shows the form modally.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal vstrUserInput As String, ByVal vstrFilterInput As String)
        lblInput.Text = vstrUserInput
        lblProcessedInput.Text = vstrFilterInput
        Me.ShowDialog()
    End Sub

    Private Sub frmSuggestReply_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objStreamReader As StreamReader
        Dim strEmail As String = ""

        Try
            ' If Email.txt is missing, End stops the whole application, so the file must already
            ' exist. An empty file makes ReadLine return Nothing, which Trim turns into "".
            objStreamReader = New StreamReader(pstrDir & "Email.txt")
            strEmail = objStreamReader.ReadLine
            strEmail = Trim(strEmail)

            objStreamReader.Close()
            objStreamReader.Dispose()

        Catch ex As FileNotFoundException
            End
        End Try

        ' "X" is the marker EMAILRESET writes when the address is not to be remembered, so it is
        ' never shown as an address.
        If strEmail <> "X" Then
            txtEmail.Text = strEmail
        End If
    End Sub

    ''' <summary>
    ''' Rewrites Email.txt with a single line, either an address or "X", which the next load reads
    ''' back. Any write error is only shown in a message box.
    ''' </summary>
    Public Sub EMAILRESET(ByVal vstrEmail As String)
        Dim strFilename As String = pstrDir & "Email.txt"

        Try
            Dim objStreamWriter As StreamWriter
            ' CreateText replaces any existing content, so only the latest value survives.
            objStreamWriter = File.CreateText(strFilename)

            objStreamWriter.WriteLine(vstrEmail)
            objStreamWriter.Close()

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, strFilename, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The trimmed text is written back into the boxes, so both checks below and the body use
        ' it.
        txtReply1.Text = Trim(txtReply1.Text)
        txtReply2.Text = Trim(txtReply2.Text)
        txtReply3.Text = Trim(txtReply3.Text)
        txtReply4.Text = Trim(txtReply4.Text)

        txtEmail.Text = Trim(txtEmail.Text)

        If txtEmail.Text = "" Then
            clsGlassBox.ShowMessage("You need to provide your email address to send out the suggestion.", "Error...", MessageBoxIcon.Error, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            txtEmail.Focus()
            Exit Sub
        End If

        ' At least one reply is required, but in any box, not necessarily the first.
        If txtReply1.Text = "" AndAlso txtReply2.Text = "" AndAlso txtReply3.Text = "" AndAlso txtReply4.Text = "" Then
            clsGlassBox.ShowMessage("You have not entered anything. If you would like to cancel, click on Cancel button on the Lower left of the window.", "Error...", MessageBoxIcon.Error, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            txtReply1.Focus()
            Exit Sub
        End If

        Dim strEmailAddress As String = "feedback@replysuggest.example"
        Dim strSubject As String = "My suggested reply/replies"
        Dim strBody As String

        strBody = "Original User Input:" & lblInput.Text & vbCrLf
        strBody &= "Processed Input:" & lblProcessedInput.Text & vbCrLf
        strBody &= "My suggested reply/replies:" & vbCrLf
        strBody &= "************************" & vbCrLf

        ' Line (1) is always added, while the others appear only when filled. For example, if only
        ' box 3 has text, the body holds an empty "(1)" line followed by "(3)" and that text.
        strBody &= "(1)" & txtReply1.Text & vbCrLf
        If txtReply2.Text <> "" Then
            strBody &= "(2)" & txtReply2.Text & vbCrLf
        End If
        If txtReply3.Text <> "" Then
            strBody &= "(3)" & txtReply3.Text & vbCrLf
        End If
        If txtReply4.Text <> "" Then
            strBody &= "(4)" & txtReply4.Text & vbCrLf
        End If

        clsEmail.SendMail(txtEmail.Text, strEmailAddress, strSubject, strBody, "", "")

        ' The outcome is read from pblnEmailSuccess after SendMail returns. On every failure
        ' branch the form stays open and Email.txt is left untouched, so the user can press OK
        ' again.
        If pblnEmailSuccess = False Then

            If clsGlassBox.ShowMessage("Error sending using email." & vbCrLf & _
                          "Would you allow me to save the required info/files to your selected folder, so that you can send the email manually?", "Error Sending, your decision required", MessageBoxIcon.Error, MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                Dim objFolderBrowserDialog As New FolderBrowserDialog

                objFolderBrowserDialog.SelectedPath = "C:\"
                If objFolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                    Dim strFolder As String = objFolderBrowserDialog.SelectedPath
                    ' The fixed name means an earlier SuggestReply.txt in the same folder is
                    ' overwritten.
                    Dim strFilename As String = Path.Combine(strFolder, "SuggestReply.txt")
                    Try
                        Dim objStreamWriter As StreamWriter
                        objStreamWriter = File.CreateText(strFilename)

                        objStreamWriter.WriteLine(strBody)
                        objStreamWriter.Close()
                        clsGlassBox.ShowMessage("A filename SuggestReply.txt has been saved in the folder " & strFolder & "." & vbCrLf & _
                                    "You need to manually send the attached file via your default Email program to us. Sorry for the inconvenience caused.", _
                                    "Filename SuggestReply.txt Saved", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                    Catch ex As Exception
                        Windows.Forms.MessageBox.Show(ex.Message, strFilename, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)

                    End Try
                Else
                    clsGlassBox.ShowMessage("No folder selected, the required file not saved yet.", "Email Failed, Save File Aborted", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                End If
            Else
                clsGlassBox.ShowMessage("Email failed" & vbCrLf & _
                            "The suggested option of saving file to your selected folder not done yet.", "Email Failed, Save File Aborted", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            End If
        Else
            clsGlassBox.ShowMessage("Email sent, thank you for your reply suggestion.", "Email on Reply Suggestion", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            ' Unchecking the box writes "X", which clears any previously remembered address for
            ' the next load.
            If chkRemember.Checked Then
                EMAILRESET(txtEmail.Text)
            Else
                EMAILRESET("X")
            End If

            ' The form closes only after a successful send.
            Me.Close()
            Me.Dispose()
        End If
    End Sub

End Class
