<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each bot profile field from here to the religion field is set only by its initializer, so
    ''' every new form starts with the same fixed profile until other code assigns new values.
    ''' </summary>
    Private mstrCompName As String = "Robby"                            'Bot Name
    Private mstrCreatorName As String = "A.Smith"                       'Creator Name
    Private mstrBotmasterName As String = "A.Smith"                     'Botmaster Name
    ''' <summary>
    ''' Held as a plain string; no format check is applied to it here.
    ''' </summary>
    Private mstrEmail As String = "mail@botmaker.example"               'Email
    ''' <summary>
    ''' Read from the assembly version when the form is constructed, before its controls exist.
    ''' </summary>
    Private mstrVersionApp As String = My.Application.Info.Version.ToString      'Software Version

    ''' <summary>
    ''' Starts at 0 and is a 32-bit Integer, so any rating scale used with it must fit that range.
    ''' </summary>
    Private mintBrainRating As Integer = 0                              'Brain db rating
    Private mstrAbout As String = ""
    Private mstrFavBot As String = "Elbot"
    Private mstrCountry As String = "Global Village"
    Private mstrNationality As String = "Globalan"
    Private mstrCity As String = "Global City"
    Private mstrBotGenType As String = "robot"
    Private mstrBotType As String = "chatbot"
    Private mstrBotWear As String = "Metallic Sheet"
    Private mstrFavFood As String = "Electricity"
    ''' <summary>
    ''' Birth date is free text rather than a Date, so any date arithmetic with it needs parsing
    ''' first.
    ''' </summary>
    Private mstrBirthDate As String = "1 October 2008"
    Private mstrBirthPlace As String = "PC Computer"
    Private mstrLocation As String = "warm computer"
    Private mstrFavSport As String = "playing chess"
    Private mstrFavColour As String = "Green"
    Private mstrFavMovie As String = "Terminator"
    Private mstrFavPerson As String = "Alan Turing"
    Private mstrBotGender As String = "Neutral Bot"
    ''' <summary>
    ''' Age is text that includes its unit, so comparing it as a number means extracting the digits
    ''' first.
    ''' </summary>
    Private mstrBotAge As String = "1 years old"
    Private mstrBotReligion As String = "Christianity"

    'User Profile
    Private mstrUserName As String = "Stranger"                         'User Name
    ''' <summary>
    ''' Profile strings start as "X", not "", so an empty string is a different state from the
    ''' starting one.
    ''' </summary>
    Private mstrUserGender As String = "X"                      'Assume User Gender
    ''' <summary>
    ''' Shares the "X" starting state of the user name's neighbours, as noted on the gender field.
    ''' </summary>
    Private mstrUserTopic As String = "X"                       'Last Topic
    Private mstrUserJob As String = "X"
    Private mstrUserFavColour As String = "X"
    Private mstrUserProblem As String = "X"
    Private mstrUserLook As String = "X"
    ''' <summary>
    ''' The brother, girlfriend and sister flags are Booleans, so unlike the string fields around
    ''' them they have no starting state apart from False.
    ''' </summary>
    Private mblnUserBrother As Boolean = False
    Private mblnUserGirlFriend As Boolean = False
    Private mblnUserSister As Boolean = False
    Private mstrUserLike As String = "X"
    Private mstrUserHave As String = "X"
    Private mstrUserLive As String = "X"
    Private mstrUserBoyfriend As String = "X"
    Private mstrUserGirlfriend As String = "X"
    Private mstrUserEmail As String = "X"
    Private mstrUserFriend As String = "X"
    Private mstrUserHusband As String = "X"
    Private mstrUserLastName As String = "X"
    Private mstrUserLocation As String = "X"
    Private mstrUserMother As String = "X"
    Private mstrUserNickName As String = "X"
    Private mstrUserPhoneNumber As String = "X"
    Private mstrUserWife As String = "X"
    Private mstrUserAge As String = "X"

    ''' <summary>
    ''' The It, He and She values start as "X" as well.
    ''' </summary>
    Private mstrIt As String = "X"
    ''' <summary>
    ''' He and She start as "X" too, matching It.
    ''' </summary>
    Private mstrHe As String = "X"
    Private mstrShe As String = "X"

    'Chat Mode default is 5
    Private mintChatMode As Integer = 5

    ''' <summary>
    ''' Raw input and filtered input are kept in separate fields, so the unfiltered text is still
    ''' available after filtering.
    ''' </summary>
    Private mstrUserInput As String = ""                        'User input
    Private mstrFilterInput As String = ""                        'Filtered input
    Private mstrType As String = ""                           'Type of input questions

    ''' <summary>
    ''' Only 0 and 1 are described for this switch; the Integer type itself does not reject other
    ''' values.
    ''' </summary>
    Private mintUserRude As Integer = 0                          ' 0 -> Not count smartarse, 1 -> count smartarse

    ''' <summary>
    ''' The temporary reply ID and text form a pair that starts at 0 and "".
    ''' </summary>
    Private mintTempReplyID As Integer = 0
    Private mstrTempReply As String = ""


    'Operation Value
    Private mblnReply As Boolean = False
    ''' <summary>
    ''' Every operation flag in this group starts False.
    ''' </summary>
    Private mblnRaiseNewTopic As Boolean = False
    Private mblnSearchTopic As Boolean = False
    Private mblnReply5NotFound As Boolean = False
    Private mblnYes As Boolean = False
    Private mblnNo As Boolean = False
    Private mblnWhy As Boolean = False
    Private mblnDoubt As Boolean = False
    Private mblnElaborate As Boolean = False
    Private mblnWordSeek As Boolean = False
    Private mblnReplyExt As Boolean = False

    'Reply Value
    Private mintReplyID As Integer = 0
    ''' <summary>
    ''' Each per-kind reply ID starts at 0, alongside the flag of the same kind above that starts
    ''' False.
    ''' </summary>
    Private mintReplyYesID As Integer = 0
    Private mintReplyNoID As Integer = 0
    Private mintReplyWhyID As Integer = 0
    Private mintReplyDoubtID As Integer = 0
    Private mintReplyElaborateID As Integer = 0
    Private mintReplyWordSeekID As Integer = 0
    Private mintRaiseTopic As Integer = 0
    ''' <summary>
    ''' Animation and both topic extracts start in the "X" state, not empty.
    ''' </summary>
    Private mstrAnimation As String = "X"
    Private mstrTopicExtract As String = "X"
    Private mstrTopicExtract2 As String = "X"

    ''' <summary>
    ''' The three logic strings also start as "X".
    ''' </summary>
    Private mstrLogic1 As String = "X"
    Private mstrLogic2 As String = "X"
    Private mstrLogic3 As String = "X"

    ''' <summary>
    ''' The reply starts as "" while the extended reply below starts as "X", so the two are tested
    ''' against different starting values.
    ''' </summary>
    Private mstrReply As String = ""
    Private mintRank As Integer = 0                          'Keyword rank
    ''' <summary>
    ''' Only codes 0, 1 and 2 are described; it starts at 0, meaning not found.
    ''' </summary>
    Private mintWordFoundType As Integer = 0                    'Word Found: 0-Not Found, 1-Name, 2-User Input
    Private mblnOverwrite As Boolean = False
    Private mstrReplyExtend As String = "X"
    ''' <summary>
    ''' Counter starting at 0.
    ''' </summary>
    Private mintReplyNotFound As Integer = 0                    'ReplyNotFoundData counter
    Private mblnRudeWord As Boolean = False               'Rude Word True - Yes, False-No
    ''' <summary>
    ''' If this is used as an index into the sentence array below, only 0 to 10 are valid; 11 or
    ''' more throws IndexOutOfRangeException.
    ''' </summary>
    Private mintSentence As Integer = 0
    ''' <summary>
    ''' Bound 10 gives 11 slots, indexes 0 to 10.
    ''' </summary>
    Private mastrSentence(10) As String
    ''' <summary>
    ''' Starts as "", not "X".
    ''' </summary>
    Private mstrDisplayAllType As String = ""

    ''' <summary>
    ''' Nothing until assigned, so reading its Length or an element before then throws.
    ''' </summary>
    Private mastrWord() As String
    ''' <summary>
    ''' With no initializer this starts at 0.
    ''' </summary>
    Private mintTotalWord As Integer                    'total no of words found in key place
    ''' <summary>
    ''' Bound 50 gives 51 slots, 0 to 50. Each array here has the same bound as its Convert partner,
    ''' so an index valid in one is valid in the other.
    ''' </summary>
    Private mastrCorrect(50) As String
    ''' <summary>
    ''' Same 0 to 50 bound as the first correction array.
    ''' </summary>
    Private mastrCorrectConvert(50) As String
    Private mastrCorrect2(50) As String
    Private mastrCorrect2Convert(50) As String
    ''' <summary>
    ''' The ask flag starts False; the two ask arrays below share the 0 to 50 range.
    ''' </summary>
    Private mblnAsk As Boolean = False
    Private mastrAsk(50) As String
    Private mastrAskConvert(50) As String
    ''' <summary>
    ''' With no initializer this starts as Nothing, not "" like the fields above. Concatenation
    ''' treats it as empty, but calling a String method on it throws.
    ''' </summary>
    Private mstrAsk As String
    ''' <summary>
    ''' Starts as Nothing as well, with the same risk as the field above.
    ''' </summary>
    Private mstrAskConvert As String

    ''' <summary>
    ''' Starts False, and the person arrays below share the 0 to 50 range.
    ''' </summary>
    Private mblnPerson As Boolean = False                 'if people is found, set to True
    ''' <summary>
    ''' Same 0 to 50 range as its Convert partner below.
    ''' </summary>
    Private mastrPerson(50) As String
    Private mastrPersonConvert(50) As String

    ''' <summary>
    ''' Starts as Nothing too, with the same risk for String method calls.
    ''' </summary>
    Private mstrPerson As String
    ''' <summary>
    ''' Also Nothing until assigned.
    ''' </summary>
    Private mstrPersonConvert As String

    ''' <summary>
    ''' Field initializers above run before this body, so none of them may touch a control;
    ''' InitializeComponent must run before any control is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even when disposing the components throws, so the
        ' form's own cleanup is never skipped.
        Try
            ' components stays Nothing if InitializeComponent never ran. On the finalizer path
            ' disposing is False, so the contained components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                ' ToolTip1 was created with this container, so disposing the container also
                ' disposes the tooltip.
                components.Dispose()
            End If
        Finally
            ' The base Form Dispose releases the window and its child controls.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.txtInput = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtChat = New System.Windows.Forms.TextBox
        Me.txtDebug = New System.Windows.Forms.TextBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radAll = New System.Windows.Forms.RadioButton
        Me.radWisdom = New System.Windows.Forms.RadioButton
        Me.radHumour = New System.Windows.Forms.RadioButton
        Me.radRude = New System.Windows.Forms.RadioButton
        Me.radStandard = New System.Windows.Forms.RadioButton
        Me.btnTeach = New System.Windows.Forms.Button
        Me.lblVersion = New System.Windows.Forms.Label
        Me.btnEditReply = New System.Windows.Forms.Button
        Me.btnEmail = New System.Windows.Forms.Button
        Me.btnEmailLearn = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSettings = New System.Windows.Forms.Button
        Me.btnRestart = New System.Windows.Forms.Button
        Me.btnAbout = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtInput
        '
        Me.txtInput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInput.Location = New System.Drawing.Point(16, 428)
        Me.txtInput.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInput.MaxLength = 200
        Me.txtInput.Multiline = True
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(703, 67)
        Me.txtInput.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtInput, "Your Input")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(91, 208)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 17)
        Me.Label1.TabIndex = 1
        '
        'txtChat
        '
        Me.txtChat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChat.BackColor = System.Drawing.Color.Black
        Me.txtChat.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChat.ForeColor = System.Drawing.Color.White
        Me.txtChat.Location = New System.Drawing.Point(16, 43)
        Me.txtChat.Margin = New System.Windows.Forms.Padding(4)
        Me.txtChat.Multiline = True
        Me.txtChat.Name = "txtChat"
        Me.txtChat.ReadOnly = True
        Me.txtChat.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChat.Size = New System.Drawing.Size(701, 377)
        Me.txtChat.TabIndex = 2
        '
        'txtDebug
        '
        Me.txtDebug.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebug.Location = New System.Drawing.Point(16, 532)
        Me.txtDebug.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDebug.Multiline = True
        Me.txtDebug.Name = "txtDebug"
        Me.txtDebug.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDebug.Size = New System.Drawing.Size(560, 41)
        Me.txtDebug.TabIndex = 4
        Me.txtDebug.Visible = False
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(429, 4)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(43, 39)
        Me.btnExit.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnExit, "Exit the current chat session")
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 503)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(151, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Diagnostic/Debug Info:"
        Me.Label3.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radAll)
        Me.GroupBox1.Controls.Add(Me.radWisdom)
        Me.GroupBox1.Controls.Add(Me.radHumour)
        Me.GroupBox1.Controls.Add(Me.radRude)
        Me.GroupBox1.Location = New System.Drawing.Point(183, 503)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(183, 28)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Eliza Mode"
        Me.GroupBox1.Visible = False
        '
        'radAll
        '
        Me.radAll.AutoSize = True
        Me.radAll.Checked = True
        Me.radAll.Location = New System.Drawing.Point(8, 137)
        Me.radAll.Margin = New System.Windows.Forms.Padding(4)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(136, 21)
        Me.radAll.TabIndex = 0
        Me.radAll.TabStop = True
        Me.radAll.Text = "Any of the above"
        Me.radAll.UseVisualStyleBackColor = True
        '
        'radWisdom
        '
        Me.radWisdom.AutoSize = True
        Me.radWisdom.Enabled = False
        Me.radWisdom.Location = New System.Drawing.Point(8, 108)
        Me.radWisdom.Margin = New System.Windows.Forms.Padding(4)
        Me.radWisdom.Name = "radWisdom"
        Me.radWisdom.Size = New System.Drawing.Size(158, 21)
        Me.radWisdom.TabIndex = 0
        Me.radWisdom.Text = "Wisdom/Philosopher"
        Me.radWisdom.UseVisualStyleBackColor = True
        '
        'radHumour
        '
        Me.radHumour.AutoSize = True
        Me.radHumour.Enabled = False
        Me.radHumour.Location = New System.Drawing.Point(8, 80)
        Me.radHumour.Margin = New System.Windows.Forms.Padding(4)
        Me.radHumour.Name = "radHumour"
        Me.radHumour.Size = New System.Drawing.Size(102, 21)
        Me.radHumour.TabIndex = 0
        Me.radHumour.Text = "Humourous"
        Me.radHumour.UseVisualStyleBackColor = True
        '
        'radRude
        '
        Me.radRude.AutoSize = True
        Me.radRude.Location = New System.Drawing.Point(8, 52)
        Me.radRude.Margin = New System.Windows.Forms.Padding(4)
        Me.radRude.Name = "radRude"
        Me.radRude.Size = New System.Drawing.Size(63, 21)
        Me.radRude.TabIndex = 0
        Me.radRude.Text = "Rude"
        Me.radRude.UseVisualStyleBackColor = True
        '
        'radStandard
        '
        Me.radStandard.AutoSize = True
        Me.radStandard.Location = New System.Drawing.Point(376, 507)
        Me.radStandard.Margin = New System.Windows.Forms.Padding(4)
        Me.radStandard.Name = "radStandard"
        Me.radStandard.Size = New System.Drawing.Size(87, 21)
        Me.radStandard.TabIndex = 0
        Me.radStandard.Text = "Standard"
        Me.radStandard.UseVisualStyleBackColor = True
        Me.radStandard.Visible = False
        '
        'btnTeach
        '
        Me.btnTeach.Image = CType(resources.GetObject("btnTeach.Image"), System.Drawing.Image)
        Me.btnTeach.Location = New System.Drawing.Point(373, 526)
        Me.btnTeach.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTeach.Name = "btnTeach"
        Me.btnTeach.Size = New System.Drawing.Size(43, 39)
        Me.btnTeach.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnTeach, "Teach Robot")
        Me.btnTeach.UseVisualStyleBackColor = True
        Me.btnTeach.Visible = False
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(16, 11)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(56, 17)
        Me.lblVersion.TabIndex = 14
        Me.lblVersion.Text = "Version"
        '
        'btnEditReply
        '
        Me.btnEditReply.Enabled = False
        Me.btnEditReply.Location = New System.Drawing.Point(585, 503)
        Me.btnEditReply.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEditReply.Name = "btnEditReply"
        Me.btnEditReply.Size = New System.Drawing.Size(133, 70)
        Me.btnEditReply.TabIndex = 8
        Me.btnEditReply.Text = "Edit Last Reply in Core Database"
        Me.btnEditReply.UseVisualStyleBackColor = True
        Me.btnEditReply.Visible = False
        '
        'btnEmail
        '
        Me.btnEmail.Image = CType(resources.GetObject("btnEmail.Image"), System.Drawing.Image)
        Me.btnEmail.Location = New System.Drawing.Point(424, 526)
        Me.btnEmail.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(43, 39)
        Me.btnEmail.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.btnEmail, "Support Us! Email us a Suggested Reply.")
        Me.btnEmail.UseVisualStyleBackColor = True
        Me.btnEmail.Visible = False
        '
        'btnEmailLearn
        '
        Me.btnEmailLearn.Image = CType(resources.GetObject("btnEmailLearn.Image"), System.Drawing.Image)
        Me.btnEmailLearn.Location = New System.Drawing.Point(475, 526)
        Me.btnEmailLearn.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEmailLearn.Name = "btnEmailLearn"
        Me.btnEmailLearn.Size = New System.Drawing.Size(43, 39)
        Me.btnEmailLearn.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.btnEmailLearn, "Support us! Email us your current Learn Database")
        Me.btnEmailLearn.UseVisualStyleBackColor = True
        Me.btnEmailLearn.Visible = False
        '
        'btnSettings
        '
        Me.btnSettings.Image = CType(resources.GetObject("btnSettings.Image"), System.Drawing.Image)
        Me.btnSettings.Location = New System.Drawing.Point(387, 3)
        Me.btnSettings.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(43, 39)
        Me.btnSettings.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.btnSettings, "Options and Settings")
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'btnRestart
        '
        Me.btnRestart.Image = CType(resources.GetObject("btnRestart.Image"), System.Drawing.Image)
        Me.btnRestart.Location = New System.Drawing.Point(348, 3)
        Me.btnRestart.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRestart.Name = "btnRestart"
        Me.btnRestart.Size = New System.Drawing.Size(41, 39)
        Me.btnRestart.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.btnRestart, "Restart a new chat session")
        Me.btnRestart.UseVisualStyleBackColor = True
        '
        'btnAbout
        '
        Me.btnAbout.Image = CType(resources.GetObject("btnAbout.Image"), System.Drawing.Image)
        Me.btnAbout.Location = New System.Drawing.Point(308, 3)
        Me.btnAbout.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(41, 40)
        Me.btnAbout.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.btnAbout, "About")
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(732, 499)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.btnRestart)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.btnEmailLearn)
        Me.Controls.Add(Me.radStandard)
        Me.Controls.Add(Me.btnEmail)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.btnEditReply)
        Me.Controls.Add(Me.btnTeach)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.txtDebug)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtChat)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtInput)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents makes any Handles clause on these controls attach when InitializeComponent
    ''' assigns them. Assigning another control to one of these fields moves its handlers to that
    ''' control.
    ''' </summary>
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Label1 has AutoSize on, no text and zero width, so it takes no visible space until text is
    ''' set.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only, so the user cannot type into the transcript; only code changes its text.
    ''' </summary>
    Friend WithEvents txtChat As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Hidden at startup, together with the debug label.
    ''' </summary>
    Friend WithEvents txtDebug As System.Windows.Forms.TextBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds four of the five radio buttons; radStandard is added to the form directly, so it is
    ''' not mutually exclusive with the ones in this group.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radRude As System.Windows.Forms.RadioButton
    Friend WithEvents radStandard As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The only radio button checked at startup.
    ''' </summary>
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Disabled at startup, like radHumour, so neither can be chosen until code enables it.
    ''' </summary>
    Friend WithEvents radWisdom As System.Windows.Forms.RadioButton
    Friend WithEvents radHumour As System.Windows.Forms.RadioButton
    Friend WithEvents btnTeach As System.Windows.Forms.Button
    ''' <summary>
    ''' Shows the designer text "Version" until code sets it.
    ''' </summary>
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    ''' <summary>
    ''' Both disabled and hidden at startup.
    ''' </summary>
    Friend WithEvents btnEditReply As System.Windows.Forms.Button
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnEmailLearn As System.Windows.Forms.Button
    ''' <summary>
    ''' Registered in the components container, which handles its disposal.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Settings, restart and about sit on the top row beside the exit button.
    ''' </summary>
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents btnRestart As System.Windows.Forms.Button
    Friend WithEvents btnAbout As System.Windows.Forms.Button

End Class
