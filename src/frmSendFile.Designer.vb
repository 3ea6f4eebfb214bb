<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendFile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkRemember = New System.Windows.Forms.CheckBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSendLog = New System.Windows.Forms.CheckBox
        Me.chkSendLearn = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Location = New System.Drawing.Point(109, 191)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(302, 41)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "The only information that will be emailed to developer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is based on the conten" & _
            "ts of your selection in this window only, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No other informati" & _
            "on will be collected."
        '
        'chkRemember
        '
        Me.chkRemember.AutoSize = True
        Me.chkRemember.Checked = True
        Me.chkRemember.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRemember.Location = New System.Drawing.Point(489, 145)
        Me.chkRemember.Name = "chkRemember"
        Me.chkRemember.Size = New System.Drawing.Size(95, 30)
        Me.chkRemember.TabIndex = 16
        Me.chkRemember.Text = "Remember Me" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Upon Sent" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkRemember.UseVisualStyleBackColor = True
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(169, 148)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(314, 22)
        Me.txtEmail.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 143)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(138, 26)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Your Email Address:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Required for sending email)"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(12, 191)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 36)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "CANCEL"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(432, 196)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(154, 36)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK, Send my suggestion to developer"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkSendLog)
        Me.GroupBox1.Controls.Add(Me.chkSendLearn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(572, 116)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Make your Selection"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(504, 26)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Please select file(s) that you would like to send to developer for future improve" & _
            "ment of the current chatbot." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Tick or untick to make you selection)"
        '
        'chkSendLog
        '
        Me.chkSendLog.AutoSize = True
        Me.chkSendLog.Location = New System.Drawing.Point(24, 80)
        Me.chkSendLog.Name = "chkSendLog"
        Me.chkSendLog.Size = New System.Drawing.Size(343, 30)
        Me.chkSendLog.TabIndex = 20
        Me.chkSendLog.Text = "Send the Log File (The conversation between you and the chatbot)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Log file will automat" & _
            "ically clear itself upon sending the file]"
        Me.chkSendLog.UseVisualStyleBackColor = True
        '
        'chkSendLearn
        '
        Me.chkSendLearn.AutoSize = True
        Me.chkSendLearn.Checked = True
        Me.chkSendLearn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSendLearn.Location = New System.Drawing.Point(24, 57)
        Me.chkSendLearn.Name = "chkSendLearn"
        Me.chkSendLearn.Size = New System.Drawing.Size(344, 17)
        Me.chkSendLearn.TabIndex = 19
        Me.chkSendLearn.Text = "Send The Learn Database (What you have taught the robot so far)."
        Me.chkSendLearn.UseVisualStyleBackColor = True
        '
        'frmSendFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 252)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.chkRemember)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "frmSendFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send file(s) to developer for future improvement of chatbot"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkRemember As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSendLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendLearn As System.Windows.Forms.CheckBox
End Class
