<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTeach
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTeach))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUserInput = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnReply = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSelectReply = New System.Windows.Forms.Button()
        Me.btnUserInput = New System.Windows.Forms.Button()
        Me.btnSuggestReply = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkRude = New System.Windows.Forms.CheckBox()
        Me.txtFilterInput = New System.Windows.Forms.TextBox()
        Me.ReplyID = New System.Windows.Forms.Label()
        Me.txtReplyID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtWordExtend = New System.Windows.Forms.TextBox()
        Me.btnWordExtend = New System.Windows.Forms.Button()
        Me.txtReply = New System.Windows.Forms.TextBox()
        Me.btnReplyID = New System.Windows.Forms.Button()
        Me.btnFilterInput = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnAddReply = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "User Original Input:"
        '
        'txtUserInput
        '
        Me.txtUserInput.Location = New System.Drawing.Point(116, 12)
        Me.txtUserInput.Name = "txtUserInput"
        Me.txtUserInput.ReadOnly = True
        Me.txtUserInput.Size = New System.Drawing.Size(367, 20)
        Me.txtUserInput.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 35)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Sentence to Store in Learn Database:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 224)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(197, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Your suggested possible reply for Eliza:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(19, 463)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(131, 36)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Store into Learning Database"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnReply
        '
        Me.btnReply.Location = New System.Drawing.Point(19, 141)
        Me.btnReply.Name = "btnReply"
        Me.btnReply.Size = New System.Drawing.Size(235, 23)
        Me.btnReply.TabIndex = 10
        Me.btnReply.Text = "Add / Edit / View Reply Database"
        Me.btnReply.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(386, 463)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(131, 36)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "Exit current window"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnSelectReply
        '
        Me.btnSelectReply.Location = New System.Drawing.Point(208, 181)
        Me.btnSelectReply.Name = "btnSelectReply"
        Me.btnSelectReply.Size = New System.Drawing.Size(36, 23)
        Me.btnSelectReply.TabIndex = 13
        Me.btnSelectReply.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSelectReply, "Select a reply from existing learn database")
        Me.btnSelectReply.UseVisualStyleBackColor = True
        '
        'btnUserInput
        '
        Me.btnUserInput.Image = CType(resources.GetObject("btnUserInput.Image"), System.Drawing.Image)
        Me.btnUserInput.Location = New System.Drawing.Point(490, 10)
        Me.btnUserInput.Name = "btnUserInput"
        Me.btnUserInput.Size = New System.Drawing.Size(25, 22)
        Me.btnUserInput.TabIndex = 13
        Me.btnUserInput.UseVisualStyleBackColor = True
        '
        'btnSuggestReply
        '
        Me.btnSuggestReply.Image = CType(resources.GetObject("btnSuggestReply.Image"), System.Drawing.Image)
        Me.btnSuggestReply.Location = New System.Drawing.Point(219, 217)
        Me.btnSuggestReply.Name = "btnSuggestReply"
        Me.btnSuggestReply.Size = New System.Drawing.Size(25, 23)
        Me.btnSuggestReply.TabIndex = 13
        Me.btnSuggestReply.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(13, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(241, 20)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Is the sentence above considered Rude to Eliza?"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkRude
        '
        Me.chkRude.AutoSize = True
        Me.chkRude.Location = New System.Drawing.Point(262, 75)
        Me.chkRude.Name = "chkRude"
        Me.chkRude.Size = New System.Drawing.Size(187, 17)
        Me.chkRude.TabIndex = 14
        Me.chkRude.Text = "Yes (Unticked means normal / no)"
        Me.chkRude.UseVisualStyleBackColor = True
        '
        'txtFilterInput
        '
        Me.txtFilterInput.Location = New System.Drawing.Point(116, 45)
        Me.txtFilterInput.Name = "txtFilterInput"
        Me.txtFilterInput.Size = New System.Drawing.Size(367, 20)
        Me.txtFilterInput.TabIndex = 16
        '
        'ReplyID
        '
        Me.ReplyID.AutoSize = True
        Me.ReplyID.Location = New System.Drawing.Point(62, 186)
        Me.ReplyID.Name = "ReplyID"
        Me.ReplyID.Size = New System.Drawing.Size(48, 13)
        Me.ReplyID.TabIndex = 17
        Me.ReplyID.Text = "ReplyID:"
        '
        'txtReplyID
        '
        Me.txtReplyID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReplyID.Location = New System.Drawing.Point(116, 181)
        Me.txtReplyID.Name = "txtReplyID"
        Me.txtReplyID.ReadOnly = True
        Me.txtReplyID.Size = New System.Drawing.Size(78, 21)
        Me.txtReplyID.TabIndex = 18
        Me.txtReplyID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Word Extension/Replacement:"
        '
        'txtWordExtend
        '
        Me.txtWordExtend.Location = New System.Drawing.Point(173, 98)
        Me.txtWordExtend.MaxLength = 50
        Me.txtWordExtend.Name = "txtWordExtend"
        Me.txtWordExtend.Size = New System.Drawing.Size(289, 20)
        Me.txtWordExtend.TabIndex = 20
        '
        'btnWordExtend
        '
        Me.btnWordExtend.Image = CType(resources.GetObject("btnWordExtend.Image"), System.Drawing.Image)
        Me.btnWordExtend.Location = New System.Drawing.Point(468, 96)
        Me.btnWordExtend.Name = "btnWordExtend"
        Me.btnWordExtend.Size = New System.Drawing.Size(25, 23)
        Me.btnWordExtend.TabIndex = 13
        Me.btnWordExtend.UseVisualStyleBackColor = True
        '
        'txtReply
        '
        Me.txtReply.Location = New System.Drawing.Point(18, 243)
        Me.txtReply.Multiline = True
        Me.txtReply.Name = "txtReply"
        Me.txtReply.ReadOnly = True
        Me.txtReply.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReply.Size = New System.Drawing.Size(750, 214)
        Me.txtReply.TabIndex = 21
        '
        'btnReplyID
        '
        Me.btnReplyID.Image = CType(resources.GetObject("btnReplyID.Image"), System.Drawing.Image)
        Me.btnReplyID.Location = New System.Drawing.Point(262, 181)
        Me.btnReplyID.Name = "btnReplyID"
        Me.btnReplyID.Size = New System.Drawing.Size(25, 23)
        Me.btnReplyID.TabIndex = 13
        Me.btnReplyID.UseVisualStyleBackColor = True
        '
        'btnFilterInput
        '
        Me.btnFilterInput.Image = CType(resources.GetObject("btnFilterInput.Image"), System.Drawing.Image)
        Me.btnFilterInput.Location = New System.Drawing.Point(490, 42)
        Me.btnFilterInput.Name = "btnFilterInput"
        Me.btnFilterInput.Size = New System.Drawing.Size(25, 23)
        Me.btnFilterInput.TabIndex = 13
        Me.btnFilterInput.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(521, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(247, 17)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Step 1: Decide sentence to store."
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(521, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(235, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Step 2: Is this sentence Considered Rude?"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(519, 101)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(237, 30)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Step 3: Need word to reuse for replacing {0} in Reply?"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(293, 139)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(268, 33)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Step 4: Creating New Reply to the above sentence" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Click on the button)"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(293, 172)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(290, 33)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Step 5: Allocate the ReplyID associated with the reply" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Click on ... for sel" & _
            "ction)"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(247, 207)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(475, 33)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Step 6: Review the summary of what Robby would learn." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Then click on ""Store to Learn" & _
            " Database"" button below to complete) this teaching process." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnAddReply
        '
        Me.btnAddReply.Image = CType(resources.GetObject("btnAddReply.Image"), System.Drawing.Image)
        Me.btnAddReply.Location = New System.Drawing.Point(262, 141)
        Me.btnAddReply.Name = "btnAddReply"
        Me.btnAddReply.Size = New System.Drawing.Size(25, 23)
        Me.btnAddReply.TabIndex = 13
        Me.btnAddReply.UseVisualStyleBackColor = True
        '
        'frmTeach
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 521)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtReply)
        Me.Controls.Add(Me.txtWordExtend)
        Me.Controls.Add(Me.txtReplyID)
        Me.Controls.Add(Me.ReplyID)
        Me.Controls.Add(Me.txtFilterInput)
        Me.Controls.Add(Me.chkRude)
        Me.Controls.Add(Me.btnReplyID)
        Me.Controls.Add(Me.btnSuggestReply)
        Me.Controls.Add(Me.btnSelectReply)
        Me.Controls.Add(Me.btnAddReply)
        Me.Controls.Add(Me.btnWordExtend)
        Me.Controls.Add(Me.btnFilterInput)
        Me.Controls.Add(Me.btnUserInput)
        Me.Controls.Add(Me.btnReply)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtUserInput)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTeach"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Robby Learning..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserInput As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnReply As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnUserInput As System.Windows.Forms.Button
    Friend WithEvents btnSuggestReply As System.Windows.Forms.Button
    Friend WithEvents btnSelectReply As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkRude As System.Windows.Forms.CheckBox
    Friend WithEvents txtFilterInput As System.Windows.Forms.TextBox
    Friend WithEvents ReplyID As System.Windows.Forms.Label
    Friend WithEvents txtReplyID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtWordExtend As System.Windows.Forms.TextBox
    Friend WithEvents btnWordExtend As System.Windows.Forms.Button
    Friend WithEvents txtReply As System.Windows.Forms.TextBox
    Friend WithEvents btnReplyID As System.Windows.Forms.Button
    Friend WithEvents btnFilterInput As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnAddReply As System.Windows.Forms.Button

End Class
