<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReplyCreate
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
            Me.btnAddNewID = New System.Windows.Forms.Button()
            Me.btnEdit = New System.Windows.Forms.Button()
            Me.txtReplyID = New System.Windows.Forms.TextBox()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.btnAddExisting = New System.Windows.Forms.Button()
            Me.txtReply = New System.Windows.Forms.TextBox()
            Me.lvReply = New System.Windows.Forms.ListView()
            Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
            Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
            Me.Label2 = New System.Windows.Forms.Label()
            Me.Label3 = New System.Windows.Forms.Label()
            Me.Label4 = New System.Windows.Forms.Label()
            Me.txtCondYes = New System.Windows.Forms.TextBox()
            Me.txtCondNo = New System.Windows.Forms.TextBox()
            Me.txtCondWhy = New System.Windows.Forms.TextBox()
            Me.btnCancel = New System.Windows.Forms.Button()
            Me.Label5 = New System.Windows.Forms.Label()
            Me.txtCondRude = New System.Windows.Forms.TextBox()
            Me.btnSave = New System.Windows.Forms.Button()
            Me.btnExit = New System.Windows.Forms.Button()
            Me.lblTotalRecord = New System.Windows.Forms.Label()
            Me.Label7 = New System.Windows.Forms.Label()
            Me.txtCondDoubt = New System.Windows.Forms.TextBox()
            Me.Label8 = New System.Windows.Forms.Label()
            Me.txtCondElaborate = New System.Windows.Forms.TextBox()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.lstAttributes = New System.Windows.Forms.ListBox()
            Me.lblAttributes = New System.Windows.Forms.Label()
            Me.SuspendLayout()
            '
            'btnAddNewID
            '
            Me.btnAddNewID.Location = New System.Drawing.Point(12, 12)
            Me.btnAddNewID.Name = "btnAddNewID"
            Me.btnAddNewID.Size = New System.Drawing.Size(108, 23)
            Me.btnAddNewID.TabIndex = 18
            Me.btnAddNewID.Text = "ADD New Reply ID"
            Me.ToolTip1.SetToolTip(Me.btnAddNewID, "Add New Reply with Newly Assigned ReplyID")
            Me.btnAddNewID.UseVisualStyleBackColor = True
            '
            'btnEdit
            '
            Me.btnEdit.Enabled = False
            Me.btnEdit.Location = New System.Drawing.Point(138, 148)
            Me.btnEdit.Name = "btnEdit"
            Me.btnEdit.Size = New System.Drawing.Size(146, 23)
            Me.btnEdit.TabIndex = 18
            Me.btnEdit.Text = "Edit Current Selected Reply"
            Me.ToolTip1.SetToolTip(Me.btnEdit, "Edit Current Selected Reply")
            Me.btnEdit.UseVisualStyleBackColor = True
            '
            'txtReplyID
            '
            Me.txtReplyID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtReplyID.Location = New System.Drawing.Point(75, 148)
            Me.txtReplyID.Name = "txtReplyID"
            Me.txtReplyID.ReadOnly = True
            Me.txtReplyID.Size = New System.Drawing.Size(55, 21)
            Me.txtReplyID.TabIndex = 19
            Me.txtReplyID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Location = New System.Drawing.Point(21, 151)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(48, 13)
            Me.Label1.TabIndex = 20
            Me.Label1.Text = "ReplyID:"
            '
            'btnAddExisting
            '
            Me.btnAddExisting.Enabled = False
            Me.btnAddExisting.Location = New System.Drawing.Point(126, 12)
            Me.btnAddExisting.Name = "btnAddExisting"
            Me.btnAddExisting.Size = New System.Drawing.Size(144, 23)
            Me.btnAddExisting.TabIndex = 18
            Me.btnAddExisting.Text = "ADD to Existing Reply ID"
            Me.ToolTip1.SetToolTip(Me.btnAddExisting, "ADD new reply to Existing Reply ID")
            Me.btnAddExisting.UseVisualStyleBackColor = True
            '
            'txtReply
            '
            Me.txtReply.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Me.txtReply.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtReply.Location = New System.Drawing.Point(24, 174)
            Me.txtReply.MaxLength = 150
            Me.txtReply.Multiline = True
            Me.txtReply.Name = "txtReply"
            Me.txtReply.ReadOnly = True
            Me.txtReply.Size = New System.Drawing.Size(339, 59)
            Me.txtReply.TabIndex = 21
            Me.ToolTip1.SetToolTip(Me.txtReply, "This is the reply text that Robby use.")
            '
            'lvReply
            '
            Me.lvReply.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
            Me.lvReply.FullRowSelect = True
            Me.lvReply.GridLines = True
            Me.lvReply.Location = New System.Drawing.Point(12, 41)
            Me.lvReply.MultiSelect = False
            Me.lvReply.Name = "lvReply"
            Me.lvReply.Size = New System.Drawing.Size(612, 97)
            Me.lvReply.TabIndex = 22
            Me.lvReply.UseCompatibleStateImageBehavior = False
            Me.lvReply.View = System.Windows.Forms.View.Details
            '
            'ColumnHeader1
            '
            Me.ColumnHeader1.Text = "ReplyID"
            '
            'ColumnHeader2
            '
            Me.ColumnHeader2.Text = "ReplyText"
            Me.ColumnHeader2.Width = 529
            '
            'Label2
            '
            Me.Label2.Location = New System.Drawing.Point(26, 271)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(68, 17)
            Me.Label2.TabIndex = 14
            Me.Label2.Text = "CondYesID:"
            Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'Label3
            '
            Me.Label3.Location = New System.Drawing.Point(26, 297)
            Me.Label3.Name = "Label3"
            Me.Label3.Size = New System.Drawing.Size(68, 17)
            Me.Label3.TabIndex = 14
            Me.Label3.Text = "CondNoID:"
            Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'Label4
            '
            Me.Label4.Location = New System.Drawing.Point(26, 326)
            Me.Label4.Name = "Label4"
            Me.Label4.Size = New System.Drawing.Size(68, 17)
            Me.Label4.TabIndex = 14
            Me.Label4.Text = "CondWhyID:"
            Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'txtCondYes
            '
            Me.txtCondYes.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Me.txtCondYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtCondYes.Location = New System.Drawing.Point(100, 270)
            Me.txtCondYes.Name = "txtCondYes"
            Me.txtCondYes.ReadOnly = True
            Me.txtCondYes.Size = New System.Drawing.Size(74, 21)
            Me.txtCondYes.TabIndex = 19
            Me.txtCondYes.Text = "0"
            Me.txtCondYes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.ToolTip1.SetToolTip(Me.txtCondYes, "Robby will respond to YES or related words" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by displaying text based on this replyID." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(If 0 means, co" & _
                    "re database will answer it)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
            '
            'txtCondNo
            '
            Me.txtCondNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Me.txtCondNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtCondNo.Location = New System.Drawing.Point(100, 296)
            Me.txtCondNo.Name = "txtCondNo"
            Me.txtCondNo.ReadOnly = True
            Me.txtCondNo.Size = New System.Drawing.Size(74, 21)
            Me.txtCondNo.TabIndex = 19
            Me.txtCondNo.Text = "0"
            Me.txtCondNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.ToolTip1.SetToolTip(Me.txtCondNo, "Robby will respond to NO or related words" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by displaying text based on this replyID." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(If 0 means, cor" & _
                    "e database will answer it)")
            '
            'txtCondWhy
            '
            Me.txtCondWhy.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Me.txtCondWhy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtCondWhy.Location = New System.Drawing.Point(100, 322)
            Me.txtCondWhy.Name = "txtCondWhy"
            Me.txtCondWhy.ReadOnly = True
            Me.txtCondWhy.Size = New System.Drawing.Size(74, 21)
            Me.txtCondWhy.TabIndex = 19
            Me.txtCondWhy.Text = "0"
            Me.txtCondWhy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.ToolTip1.SetToolTip(Me.txtCondWhy, "Robby will respond to WHY or related words" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by displaying text based on this replyID." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(If 0 means, cor" & _
                    "e database will answer it)")
            '
            'btnCancel
            '
            Me.btnCancel.Enabled = False
            Me.btnCancel.Location = New System.Drawing.Point(288, 148)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(75, 23)
            Me.btnCancel.TabIndex = 23
            Me.btnCancel.Text = "Cancel"
            Me.btnCancel.UseVisualStyleBackColor = True
            '
            'Label5
            '
            Me.Label5.Location = New System.Drawing.Point(26, 246)
            Me.Label5.Name = "Label5"
            Me.Label5.Size = New System.Drawing.Size(68, 17)
            Me.Label5.TabIndex = 14
            Me.Label5.Text = "CondRude:"
            Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.ToolTip1.SetToolTip(Me.Label5, "Robby will assess whether user is rude before using this reply." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Put 0 means no such assessment will be carried" & _
                    " out)")
            '
            'txtCondRude
            '
            Me.txtCondRude.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Me.txtCondRude.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtCondRude.Location = New System.Drawing.Point(100, 246)
            Me.txtCondRude.Name = "txtCondRude"
            Me.txtCondRude.ReadOnly = True
            Me.txtCondRude.Size = New System.Drawing.Size(74, 21)
            Me.txtCondRude.TabIndex = 19
            Me.txtCondRude.Text = "0"
            Me.txtCondRude.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.ToolTip1.SetToolTip(Me.txtCondRude, "Normally 0, means neutral." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " If number more than 0, robby will only us" & _
                    "e this" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "when user's rude level to robby exceed this number.")
            '
            'btnSave
            '
            Me.btnSave.Enabled = False
            Me.btnSave.Location = New System.Drawing.Point(384, 297)
            Me.btnSave.Name = "btnSave"
            Me.btnSave.Size = New System.Drawing.Size(114, 31)
            Me.btnSave.TabIndex = 26
            Me.btnSave.Text = "Save/Update reply"
            Me.btnSave.UseVisualStyleBackColor = True
            '
            'btnExit
            '
            Me.btnExit.Location = New System.Drawing.Point(504, 297)
            Me.btnExit.Name = "btnExit"
            Me.btnExit.Size = New System.Drawing.Size(114, 29)
            Me.btnExit.TabIndex = 26
            Me.btnExit.Text = "Exit"
            Me.btnExit.UseVisualStyleBackColor = True
            '
            'lblTotalRecord
            '
            Me.lblTotalRecord.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.lblTotalRecord.Location = New System.Drawing.Point(495, 12)
            Me.lblTotalRecord.Name = "lblTotalRecord"
            Me.lblTotalRecord.Size = New System.Drawing.Size(129, 23)
            Me.lblTotalRecord.TabIndex = 27
            Me.lblTotalRecord.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'Label7
            '
            Me.Label7.Location = New System.Drawing.Point(195, 294)
            Me.Label7.Name = "Label7"
            Me.Label7.Size = New System.Drawing.Size(78, 17)
            Me.Label7.TabIndex = 14
            Me.Label7.Text = "CondDoubtID:"
            Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'txtCondDoubt
            '
            Me.txtCondDoubt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Me.txtCondDoubt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtCondDoubt.Location = New System.Drawing.Point(279, 290)
            Me.txtCondDoubt.Name = "txtCondDoubt"
            Me.txtCondDoubt.ReadOnly = True
            Me.txtCondDoubt.Size = New System.Drawing.Size(74, 21)
            Me.txtCondDoubt.TabIndex = 19
            Me.txtCondDoubt.Text = "0"
            Me.txtCondDoubt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.ToolTip1.SetToolTip(Me.txtCondDoubt, "Robby will respond to DOUBT or related words" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(e.g. of doubt: I am not sure)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by displaying text base" & _
                    "d on this replyID." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(If 0 means, core database will answer it)")
            '
            'Label8
            '
            Me.Label8.Location = New System.Drawing.Point(186, 320)
            Me.Label8.Name = "Label8"
            Me.Label8.Size = New System.Drawing.Size(98, 17)
            Me.Label8.TabIndex = 14
            Me.Label8.Text = "CondElaborateID:"
            Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'txtCondElaborate
            '
            Me.txtCondElaborate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            Me.txtCondElaborate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtCondElaborate.Location = New System.Drawing.Point(289, 317)
            Me.txtCondElaborate.Name = "txtCondElaborate"
            Me.txtCondElaborate.ReadOnly = True
            Me.txtCondElaborate.Size = New System.Drawing.Size(74, 21)
            Me.txtCondElaborate.TabIndex = 19
            Me.txtCondElaborate.Text = "0"
            Me.txtCondElaborate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.ToolTip1.SetToolTip(Me.txtCondElaborate, "Robby will respond to ELABORATE or related words" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(e.g.  of elaborate: tell me more)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "b" & _
                    "y displaying text based on this replyID." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(If 0 means, core database will ans" & _
                    "wer it)")
            '
            'lstAttributes
            '
            Me.lstAttributes.Enabled = False
            Me.lstAttributes.FormattingEnabled = True
            Me.lstAttributes.Location = New System.Drawing.Point(369, 174)
            Me.lstAttributes.Name = "lstAttributes"
            Me.lstAttributes.Size = New System.Drawing.Size(255, 108)
            Me.lstAttributes.TabIndex = 28
            '
            'lblAttributes
            '
            Me.lblAttributes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.lblAttributes.Location = New System.Drawing.Point(369, 146)
            Me.lblAttributes.Name = "lblAttributes"
            Me.lblAttributes.Size = New System.Drawing.Size(255, 23)
            Me.lblAttributes.TabIndex = 29
            Me.lblAttributes.Text = "Attibutes for use in Reply"
            Me.lblAttributes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'frmReplyCreate
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(630, 352)
            Me.Controls.Add(Me.lblAttributes)
            Me.Controls.Add(Me.lstAttributes)
            Me.Controls.Add(Me.lblTotalRecord)
            Me.Controls.Add(Me.btnExit)
            Me.Controls.Add(Me.btnSave)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.lvReply)
            Me.Controls.Add(Me.txtReply)
            Me.Controls.Add(Me.Label1)
            Me.Controls.Add(Me.txtCondElaborate)
            Me.Controls.Add(Me.txtCondDoubt)
            Me.Controls.Add(Me.txtCondWhy)
            Me.Controls.Add(Me.txtCondNo)
            Me.Controls.Add(Me.txtCondRude)
            Me.Controls.Add(Me.txtCondYes)
            Me.Controls.Add(Me.txtReplyID)
            Me.Controls.Add(Me.btnEdit)
            Me.Controls.Add(Me.btnAddExisting)
            Me.Controls.Add(Me.btnAddNewID)
            Me.Controls.Add(Me.Label8)
            Me.Controls.Add(Me.Label7)
            Me.Controls.Add(Me.Label4)
            Me.Controls.Add(Me.Label3)
            Me.Controls.Add(Me.Label5)
            Me.Controls.Add(Me.Label2)
            Me.Name = "frmReplyCreate"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Create/View/Edit a Reply"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
    Friend WithEvents btnAddNewID As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents txtReplyID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAddExisting As System.Windows.Forms.Button
    Friend WithEvents txtReply As System.Windows.Forms.TextBox
    Friend WithEvents lvReply As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCondYes As System.Windows.Forms.TextBox
    Friend WithEvents txtCondNo As System.Windows.Forms.TextBox
    Friend WithEvents txtCondWhy As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCondRude As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTotalRecord As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCondDoubt As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtCondElaborate As System.Windows.Forms.TextBox
    Friend WithEvents lstAttributes As System.Windows.Forms.ListBox
    Friend WithEvents lblAttributes As System.Windows.Forms.Label
End Class
