' Mails the learn database, the log file or both as attachments, and offers to copy them to a
' chosen folder if sending fails. On load the sender address comes from the first line of
' Email.txt in pstrDir. After a successful send, EMAILRESET writes back either the typed address
' or the marker "X". The send result is read from the shared flag pblnEmailSuccess after
' clsEmail.SendMail returns, and that flag alone picks between the success path and the folder
' fallback.
Imports System.IO

Public Class frmSendFile

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
    Me.Dispose()
  End Sub

  ''' <summary>
  ''' Prefills txtEmail from Email.txt. If that file does not exist, End stops the whole
  ''' application, not just this form. A stored "X" leaves the box empty.
  ''' </summary>
  Private Sub frmSendFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim objFile As StreamReader
    Dim strEmail As String

    strEmail = ""
    Try
      objFile = New StreamReader(pstrDir & "Email.txt")
      strEmail = objFile.ReadLine()
      ' On an empty file ReadLine returns Nothing, and Trim turns that into an empty string, so
      ' the box ends up blank.
      strEmail = Trim(strEmail)
      objFile.Close()
      objFile.Dispose()
    Catch ex As System.IO.FileNotFoundException
      End
    End Try

    If strEmail <> "X" Then
      Me.txtEmail.Text = strEmail
    End If
  End Sub

  ''' <summary>
  ''' Replaces the whole content of Email.txt with one line. Failures are only shown in a message
  ''' box and are not passed to the caller.
  ''' </summary>
  Public Sub EMAILRESET(ByVal vstrEmail As String)

    Dim strFile As String
    strFile = pstrDir & "Email.txt"
    Try
      Dim objFile As StreamWriter = File.CreateText(strFile)
      objFile.WriteLine(vstrEmail)
      objFile.Close()
      Exit Sub

    Catch ex As Exception
      'Shouldn't occur.
      MessageBox.Show(ex.Message, strFile, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Try
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim strTo As String
      Dim strSubject As String
      Dim strBody As String
      Dim strAttachFile As String  'Full path of document with filename that you wish to attach
      Dim strAttachFile2 As String
    Dim strFolderPath As String

    ' At least one box must be ticked, otherwise there is nothing to attach.
    If chkSendLearn.Checked = False And chkSendLog.Checked = False Then
      clsGlassBox.ShowMessage(
"You have unticked both options, no file attachment can be sent.", _
   "Error!", MessageBoxIcon.Error, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
      Exit Sub
    End If 'chkSendLearn.Checked And chkSendLog.Checked = False Then

    strTo = "contact@devteam.example"
    strSubject = "My contribution for developement of current chatbot."
    strBody = ""
    ' The body lists each chosen file on its own line. With both boxes ticked it reads "File
    ' attached:", "(Learn database file)", "(Log File)".
    strBody = strBody & "File attached:" & vbCrLf
    If chkSendLearn.Checked = True Then
      strBody = strBody & "(Learn database file)" & vbCrLf
    End If

    If chkSendLog.Checked = True Then
      strBody = strBody & "(Log File)" & vbCrLf
    End If

    strAttachFile = ""
    strAttachFile2 = ""

    ' When only one file is sent it always goes in the first attachment slot and the second is
    ' passed as "". Learn.mdb comes from pstrDir and the log from the application base directory.
    If chkSendLearn.Checked = True Then
      If chkSendLog.Checked = True Then
        strAttachFile = pstrDir & "Learn.mdb"
        strAttachFile2 = AppDomain.CurrentDomain.BaseDirectory + "Log.txt"
        clsEmail.SendMail(txtEmail.Text, strTo, strSubject, strBody, _
                  strAttachFile, strAttachFile2)
      Else
        strAttachFile = pstrDir & "Learn.mdb"
        clsEmail.SendMail(txtEmail.Text, strTo, strSubject, strBody, _
                  strAttachFile, "")
      End If
    Else
      If chkSendLog.Checked = True Then
        strAttachFile = AppDomain.CurrentDomain.BaseDirectory + "Log.txt"
        clsEmail.SendMail(txtEmail.Text, strTo, strSubject, strBody, _
                  strAttachFile, "")
      End If
    End If

    ' The outcome is read from the shared flag, not from a return value of SendMail.
    If pblnEmailSuccess = False Then
      If clsGlassBox.ShowMessage( _
     "Error sending using email." & vbCrLf _
     & "Would you allow me to save the required info/files to your selected folder, so that you can send the email manually?", _
                "Error Sending, your decision required", MessageBoxIcon.Error, MessageBoxButtons.YesNo, _
                 MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
        Dim objFolderDlg As New FolderBrowserDialog
        objFolderDlg.SelectedPath = "C:\"
        If objFolderDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
          strFolderPath = objFolderDlg.SelectedPath
          Try
            If chkSendLearn.Checked = True Then
              ' File.Copy without overwrite throws if the folder already holds a file of that
              ' name. The Catch below reports that, and any later copy is skipped.
              System.IO.File.Copy(pstrDir & "Learn.mdb", Path.Combine(strFolderPath, "Learn.mdb"))
            End If
            If chkSendLog.Checked = True Then
              System.IO.File.Copy(pstrDir & "Log.txt", Path.Combine(strFolderPath, "Log.txt"))
            End If
            clsGlassBox.ShowMessage( _
                 "File(s) has been saved in the folder " & strFolderPath & "." & vbCrLf _
                 & "You need to manually send the attached file via your default Email program to us. Sorry for the inconvenience caused.", _
                "Filename " & strAttachFile & " " & strAttachFile2 & " saved", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
          Catch ex As Exception
            MessageBox.Show(ex.Message, "Error saving", MessageBoxButtons.OK, MessageBoxIcon.Information)
          End Try
        Else
          clsGlassBox.ShowMessage( _
                      "No folder selected, the required file not saved yet.", _
                     "Email Failed, Save File Aborted", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
        End If 'objFolderDlg.ShowDialog = DialogResult.OK Then
      Else
        clsGlassBox.ShowMessage( _
        "Email failed." & vbCrLf & _
        "The suggested option of saving file to your selected folder not done yet.", _
        "Email Failed, Save File Aborted", MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
      End If 'If ShowMessage(
    Else

      clsGlassBox.ShowMessage( _
       "Attached file(s) sent, thank you for your generous help.", _
          "Email File(s)", MessageBoxIcon.None, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)

      ' After a successful send the log is overwritten with a single empty line.
      If chkSendLog.Checked = True Then
        Try
          Dim objFile As StreamWriter = File.CreateText(AppDomain.CurrentDomain.BaseDirectory + "Log.txt")
          objFile.WriteLine("")
          objFile.Close()
        Catch ex As Exception
          'Should not occur.
          MessageBox.Show(ex.Message, AppDomain.CurrentDomain.BaseDirectory + "Log.txt", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
      End If 'chkSendLog.Checked = True Then

      ' The address is remembered only after a successful send. Unticking the box stores "X", so
      ' the next load shows an empty box.
      If chkRemember.Checked = True Then
        EMAILRESET(txtEmail.Text)
      Else
        EMAILRESET("X")
      End If

      ' The form closes only on success; after a failure it stays open so the user can try again.
      Me.Close()
      Me.Dispose()
    End If
  End Sub

End Class
