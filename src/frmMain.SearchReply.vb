Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'filter variables

    ''' <summary>
    ''' "X" marks a logic slot as spent. Each slot is passed to AssignLogic at most once, in the
    ''' order 1, 2, 3, and is then set to "X" so a later call skips it.
    ''' </summary>
    Public Sub CheckLogic()

        If mstrLogic1 <> "X" Then
            AssignLogic(mstrLogic1)
            mstrLogic1 = "X"
        End If

        If mstrLogic2 <> "X" Then
            AssignLogic(mstrLogic2)
            mstrLogic2 = "X"
        End If

        If mstrLogic3 <> "X" Then
            AssignLogic(mstrLogic3)
            mstrLogic3 = "X"
        End If

    End Sub

    ''' <summary>
    ''' This appends vstrReplyExtension to mstrReply with {TopicExtract} replaced by the words after
    ''' the last occurrence of the topic phrase in the input, with first and second person swapped.
    ''' </summary>
    Public Sub TopicExtract(ByVal vstrReplyExtension As String)

        'Create variables
        Dim intPos As Integer = 0
        Dim strTemp As String = ""

        'extract topic
        If vstrReplyExtension.Contains("{TopicExtract}") Then
            ' "X" in mstrTopicExtract means there is no topic phrase, so no extraction is tried.
            If mstrTopicExtract <> "X" Then
                intPos = mstrFilterInput.LastIndexOf(mstrTopicExtract)
                If intPos = -1 Then
                    ' When the topic is not in the input, mstrTopicExtract2 is set to "X" and the
                    ' sub leaves at once, so nothing is appended.
                    mstrTopicExtract2 = "X"
                    Exit Sub
                End If
                ' LastIndexOf is zero-based and Mid is one-based, hence the +1. With input "i
                ' think my dog is sick" and topic "think", intPos is 2 and strTemp is "think my
                ' dog is sick".
                strTemp = Mid(mstrFilterInput, intPos + 1, Len(mstrFilterInput))
                ' The start of Len(topic) + 2 skips the topic and the space after it, so the
                ' example gives " my dog is sick ", which is later conjugated to "your dog is
                ' sick".
                Dim strwork As String = " " & Mid(strTemp, Len(mstrTopicExtract) + 2, Len(strTemp) - 1) & " " 'Trimming removed to satisfy reply format
                If Trim(strwork) = "" Then
                    mstrTopicExtract = "X"
                    mstrTopicExtract2 = "X"
                Else
                    Dim blnSwitched As Boolean = False
                    mstrTopicExtract2 = strwork
                    mstrTopicExtract2 = " " & mstrTopicExtract2 & " " 'Begin conjugation process
                    ' " i am " is swapped before " i " so "i am" becomes "you are" and never "you
                    ' am". The phrase is padded with spaces so whole-word patterns also match its
                    ' first and last word, and the case-sensitive Replace only swaps lower-case
                    ' forms. The swapped words are written in upper case, so the second-person
                    ' swaps below leave them alone; the phrase is lower-cased at the end.
                    mstrTopicExtract2 = mstrTopicExtract2.Replace(" i am ", " YOU ARE ")
                    mstrTopicExtract2 = mstrTopicExtract2.Replace(" i ", " YOU ")
                    mstrTopicExtract2 = mstrTopicExtract2.Replace(" me ", " YOU ")
                    mstrTopicExtract2 = mstrTopicExtract2.Replace(" my ", " YOUR ")
                    mstrTopicExtract2 = mstrTopicExtract2.Replace(" yourself ", " MYSELF ")
                    ' Each second-person swap runs only when the original phrase held that form,
                    ' so a phrase with first-person words alone keeps the first-pass result. " you
                    ' are " is swapped before " you " so "you are" becomes "i am".
                    If strwork.Contains(" you have ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you have ", " i have ")
                    If strwork.Contains(" myself ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" myself ", " yourself ")
                    If strwork.Contains(" your ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" your ", " my ")
                    If strwork.Contains(" you are ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you are ", " i am ")
                    If strwork.Contains(" you ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you ", " me ")
                    mstrTopicExtract2 = LCase(Trim(mstrTopicExtract2))
                End If
            End If
        End If
        ' The extension is appended after a space only when a conjugated phrase exists.
        If mstrTopicExtract2 <> "X" Then mstrReply &= " " & vstrReplyExtension.Replace("{TopicExtract}", mstrTopicExtract2)

    End Sub

    ''' <summary>
    ''' This fills the topic placeholders in mstrReply. {TopicExtractFrontIt} takes the text before
    ''' the topic, and every other placeholder takes the text after it. With no phrase, the generic
    ''' words "it", "people", "person" and "there" are used instead.
    ''' </summary>
    Public Sub TopicExtractIt()

        'Create variables
        Dim intPos As Integer = 0
        Dim strTemp As String = ""

        'extract topic
        If mstrReply.Contains("{TopicExtractIt}") OrElse mstrReply.Contains("{TopicExtract}") OrElse mstrReply.Contains("{TopicExtractPeople}") OrElse mstrReply.Contains("{TopicExtractThere}") OrElse mstrReply.Contains("{TopicExtractPerson}") Then
            If mstrTopicExtract <> "X" Then
                intPos = mstrFilterInput.LastIndexOf(mstrTopicExtract)
                If intPos = -1 Then
                    ' A missing topic is marked "X" so later calls skip the search.
                    mstrTopicExtract = "X"
                Else
                    strTemp = Mid(mstrFilterInput, intPos + 1, Len(mstrFilterInput))
                    Dim strwork As String = " " & Mid(strTemp, Len(mstrTopicExtract) + 2, Len(strTemp) - 1) & " " ' Amendments made 10/4/14
                    If strwork = " " Then
                        mstrTopicExtract = "X"
                        mstrTopicExtract2 = "X"
                    Else
                        Dim blnSwitched As Boolean = False
                        mstrTopicExtract2 = strwork
                        mstrTopicExtract2 = " " & mstrTopicExtract2 & " " 'Begin conjugation process
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" i have ", " YOU HAVE ")
                        ' " i have " and " i am " are swapped before " i " so the verb changes
                        ' along with the pronoun.
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" i am ", " YOU ARE ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" i ", " YOU ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" me ", " YOU ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" my ", " YOUR ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" yourself ", " MYSELF ")
                        If strwork.Contains(" you have ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you have ", " i have ")
                        If strwork.Contains(" myself ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" myself ", " yourself ")
                        If strwork.Contains(" your ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" your ", " my ")
                        If strwork.Contains(" you are ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you are ", " i am ")
                        If strwork.Contains(" you ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you ", " me ")
                        mstrTopicExtract2 = LCase(Trim(mstrTopicExtract2))
                        ' A phrase that is empty after trimming counts as no phrase.
                        If mstrTopicExtract2 = "" Then
                            mstrTopicExtract2 = "X"
                        End If
                    End If
                End If
            End If
        End If

        If mstrReply.Contains("{TopicExtractFrontIt}") Then
            If mstrTopicExtract <> "X" Then
                intPos = mstrFilterInput.LastIndexOf(mstrTopicExtract)
                ' A topic at position 0 has no text in front of it, so there is nothing to echo.
                If intPos = -1 Or intPos = 0 Then
                    mstrTopicExtract = "X"
                Else
                    ' Taking intPos - 1 characters drops the space before the topic. With input
                    ' "my dog is sick" and topic "is", intPos is 7 and strTemp is "my dog".
                    strTemp = Mid(mstrFilterInput, 1, intPos - 1)
                    If strTemp <> "" Then
                        Dim blnSwitched As Boolean = False
                        mstrTopicExtract2 = strTemp
                        mstrTopicExtract2 = " " & mstrTopicExtract2 & " " 'Begin conjugation process
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" i have ", " YOU HAVE ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" i am ", " YOU ARE ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" i ", " YOU ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" me ", " YOU ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" my ", " YOUR ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" yourself ", " MYSELF ")
                        ' These checks test substrings without spaces around them, so "your" is
                        ' also found inside "yourself".
                        If strTemp.Contains("you have") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you have ", " i have ")
                        If strTemp.Contains("myself") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" myself ", " yourself ")
                        If strTemp.Contains("your") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" your ", " my ")
                        If strTemp.Contains(" you are ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you are ", " i am ")
                        If strTemp.Contains(" you ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you ", " me ")
                        mstrTopicExtract2 = LCase(Trim(mstrTopicExtract2))
                        If mstrTopicExtract2 = "" Then
                            mstrTopicExtract2 = "X"
                        End If
                    Else
                        mstrTopicExtract = "X"
                        mstrTopicExtract2 = "X"
                    End If
                End If
            End If
        End If


        If mstrTopicExtract2 <> "X" Then
            mstrReply = mstrReply.Replace("{TopicExtractIt}", mstrTopicExtract2)
            mstrReply = mstrReply.Replace("{TopicExtractPeople}", mstrTopicExtract2)
            mstrReply = mstrReply.Replace("{TopicExtractPerson}", mstrTopicExtract2)
            mstrReply = mstrReply.Replace("{TopicExtractThere}", mstrTopicExtract2)
            mstrReply = mstrReply.Replace("{TopicExtractFrontIt}", mstrTopicExtract2)
            mstrReply = mstrReply.Replace("{TopicExtract}", mstrTopicExtract2)
            ' The substituted phrase is also kept in mstrIt.
            mstrIt = mstrTopicExtract2
        Else

            mstrReply = mstrReply.Replace("{TopicExtractIt}", "it")
            mstrReply = mstrReply.Replace("{TopicExtractPeople}", "people")
            mstrReply = mstrReply.Replace("{TopicExtractPerson}", "person")
            mstrReply = mstrReply.Replace("{TopicExtractThere}", "there")
            mstrReply = mstrReply.Replace("{TopicExtractFrontIt}", "it")
            mstrReply = mstrReply.Replace("{TopicExtract}", "it")

        End If

    End Sub

    Public Sub SearchReply(ByVal vintReplyID As Integer, Optional ByVal vstrType As String = "")
        'Purpose : Search for reply to question found in subject search
        'Inputs  : vintReplyID - ID of reply (from Reply table)
        'Returns : mstrReply - relpy text from reply table
        '          mintReplyYesID - yes reply ID
        '          mintReplyNoID - no reply ID
        '          mintReplyWhyID - why reply ID
        '          mintReplyDoubtID - doubt reply ID
        '          mintReplyElaborateID - elaborate reply ID
        '          mstrReplyExtend - Reply extension text

        'Create Variables
        Dim strSQL As String = ""

        If mblnReplyExt = False Then
            strSQL = "SELECT * FROM tblReply WHERE ReplyID=" & vintReplyID
        Else
            strSQL = "SELECT * FROM tblReplyExt WHERE ReplyID=" & vintReplyID
        End If

        ' IDs of 9000000 and above always read tblReplyGen, whatever mblnReplyExt says.
        If vintReplyID >= 9000000 Then strSQL = "SELECT * FROM tblReplyGen WHERE ReplyID=" & vintReplyID

        Dim strConnect As String = ""
        ' The learn database is opened without a password; every other type opens Reply.MDB with
        ' pstrReplyPword.
        If vstrType = "LEARNDATABASE" Then
            strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "/Learn.MDB"
        Else
            strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "/Reply.MDB;Jet OLEDB:Database Password=" & pstrReplyPword
        End If
        Dim dbcon As New OleDbConnection(strConnect)
        Dim dbcom As New OleDbCommand(strSQL, dbcon)
        ' CommandTimeout is in seconds.
        dbcom.CommandTimeout = 10
        dbcon.Open()
        Dim choice As OleDbDataReader = dbcom.ExecuteReader()
        Dim lngStore As Integer = 0

        'read reply topic and add to arrays where topic is selected
        Dim _
            aryReply1(50) As String,
            aryReply2(50) As String,
            aryReply3(50) As String,
            aryReply4(50) As Boolean,
            aryReply5(50) As Integer,
            aryReply6(50) As Integer,
            aryReply7(50) As Integer,
            aryReply8(50) As Integer,
            aryReply9(50) As Integer,
            aryReply10(50) As Integer
        Dim _
            strReplyTemp1(50) As String
        Dim _
            aryReplyTemp1(50) As String,
            aryReplyTemp2(50) As String,
            aryReplyTemp3(50) As String,
            aryReplyTemp4(50) As Boolean,
            aryReplyTemp5(50) As Integer,
            aryReplyTemp6(50) As Integer,
            aryReplyTemp7(50) As Integer,
            aryReplyTemp8(50) As Integer,
            aryReplyTemp9(50) As Integer,
            aryReplyTemp10(50) As Integer
        Dim _
            strReplyTemp2(50) As String

        ' mblnReply is only set for IDs below 9000000; it is never cleared here.
        If vintReplyID < 9000000 Then
            mblnReply = True
        End If

        ' Rows are stored from index 1 and slot 0 stays unused; the arrays have room for 50 rows.
        Do
            If Not choice.Read Then
                Exit Do
            End If
            lngStore += 1
            aryReply1(lngStore) = choice("ReplyID")
            aryReply2(lngStore) = choice("ReplyText")
            aryReply3(lngStore) = choice("Category")
            aryReply4(lngStore) = choice("CondRude")
            aryReply5(lngStore) = choice("CondYesID")
            aryReply6(lngStore) = choice("CondNoID")
            aryReply7(lngStore) = choice("CondWhyID")
            aryReply8(lngStore) = choice("CondDoubtID")
            aryReply9(lngStore) = choice("CondElaborateID")
            aryReply10(lngStore) = choice("CondWordSeekID")
        Loop
        choice.Close()
        dbcon.Close()
        ' An ID with no rows leaves the reply as it was.
        If lngStore = 0 Then Exit Sub

        'check which reply type option is selected and filter as appropriate
        Dim mblnCheck As Boolean = False
        Dim lngCount As Integer = 0

        ' The first checked option wins. Category 1 is standard, 2 rude, 3 humour and 4 wisdom. An
        ' option that matches no rows clears mblnCheck, so the pick falls back to every row read.
        Select Case True
            Case radStandard.Checked
                mblnCheck = True
                For c = 1 To lngStore
                    If aryReply3(c) = 1 Then
                        lngCount += 1
                        aryReplyTemp1(lngCount) = aryReply1(c)
                        aryReplyTemp2(lngCount) = aryReply2(c)
                        aryReplyTemp3(lngCount) = aryReply3(c)
                        aryReplyTemp4(lngCount) = aryReply4(c)
                        aryReplyTemp5(lngCount) = aryReply5(c)
                        aryReplyTemp6(lngCount) = aryReply6(c)
                        aryReplyTemp7(lngCount) = aryReply7(c)
                        aryReplyTemp8(lngCount) = aryReply8(c)
                        aryReplyTemp9(lngCount) = aryReply9(c)
                        aryReplyTemp10(lngCount) = aryReply10(c)
                    End If
                Next
                If lngCount = 0 Then
                    mblnCheck = False
                End If
            Case radRude.Checked
                mblnCheck = True
                For c = 1 To lngStore
                    If aryReply3(c) = 2 Then
                        lngCount += 1
                        aryReplyTemp1(lngCount) = aryReply1(c)
                        aryReplyTemp2(lngCount) = aryReply2(c)
                        aryReplyTemp3(lngCount) = aryReply3(c)
                        aryReplyTemp4(lngCount) = aryReply4(c)
                        aryReplyTemp5(lngCount) = aryReply5(c)
                        aryReplyTemp6(lngCount) = aryReply6(c)
                        aryReplyTemp7(lngCount) = aryReply7(c)
                        aryReplyTemp8(lngCount) = aryReply8(c)
                        aryReplyTemp9(lngCount) = aryReply9(c)
                        aryReplyTemp10(lngCount) = aryReply10(c)
                        strReplyTemp1(lngCount) = strReplyTemp1(c)
                    End If
                Next
                If lngCount = 0 Then
                    mblnCheck = False
                End If

            Case radHumour.Checked
                mblnCheck = True
                For c = 1 To lngStore
                    If aryReply3(c) = 3 Then
                        lngCount += 1
                        aryReplyTemp1(lngCount) = aryReply1(c)
                        aryReplyTemp2(lngCount) = aryReply2(c)
                        aryReplyTemp3(lngCount) = aryReply3(c)
                        aryReplyTemp4(lngCount) = aryReply4(c)
                        aryReplyTemp5(lngCount) = aryReply5(c)
                        aryReplyTemp6(lngCount) = aryReply6(c)
                        aryReplyTemp7(lngCount) = aryReply7(c)
                        aryReplyTemp8(lngCount) = aryReply8(c)
                        aryReplyTemp9(lngCount) = aryReply9(c)
                        aryReplyTemp10(lngCount) = aryReply10(c)
                        strReplyTemp1(lngCount) = strReplyTemp1(c)
                    End If
                Next
                If lngCount = 0 Then
                    mblnCheck = False
                End If

            Case radWisdom.Checked
                mblnCheck = True
                For c = 1 To lngStore
                    If aryReply3(c) = 4 Then
                        lngCount += 1
                        aryReplyTemp1(lngCount) = aryReply1(c)
                        aryReplyTemp2(lngCount) = aryReply2(c)
                        aryReplyTemp3(lngCount) = aryReply3(c)
                        aryReplyTemp4(lngCount) = aryReply4(c)
                        aryReplyTemp5(lngCount) = aryReply5(c)
                        aryReplyTemp6(lngCount) = aryReply6(c)
                        aryReplyTemp7(lngCount) = aryReply7(c)
                        aryReplyTemp8(lngCount) = aryReply8(c)
                        aryReplyTemp9(lngCount) = aryReply9(c)
                        aryReplyTemp10(lngCount) = aryReply10(c)
                        strReplyTemp1(lngCount) = strReplyTemp1(c)
                    End If
                Next
                If lngCount = 0 Then
                    mblnCheck = False
                End If

            ' Any tone leaves mblnCheck False, so the reply is drawn from all rows read.
            Case radAll.Checked
                mblnCheck = False
        End Select

        'finally return topic choice

        If mblnCheck = True Then

            Dim _
                lngArrOccurance As Integer,
                blnCondRude As Boolean

            'If more than one reply to a subject
            If lngCount > 1 Then
                blnCondRude = False
                blnCondRude = aryReplyTemp4.Contains(True)

                Dim objNumGen As New clsRandomGenerator

                ' When any row has CondRude set, the draw repeats until it lands on such a row, so
                ' rude-flagged rows are always chosen over the others.
                If blnCondRude = True Then
                    'If rude replies are included in list of returned replies
                    Do
                        ' The bounds passed are 1 and one past the last filled index, because the
                        ' arrays are filled from index 1.
                        objNumGen.GenerateValue(1, lngCount + 1)
                        lngArrOccurance = objNumGen.randomValue
                    Loop While aryReplyTemp4(lngArrOccurance) = False
                Else
                    'If no rude replies in array
                    objNumGen.GenerateValue(1, lngCount + 1)
                    lngArrOccurance = objNumGen.randomValue
                End If

                ' {0} in the reply text is replaced by the reply extension text.
                If aryReplyTemp2(lngArrOccurance).Contains("{0}") Then
                    'If reply contains reply extension trigger process
                    mstrReply = aryReplyTemp2(lngArrOccurance).Replace("{0}", mstrReplyExtend)
                Else
                    'Reply not includes extension trigger
                    mstrReply = aryReplyTemp2(lngArrOccurance)
                End If
                ' The follow-up IDs are copied from the chosen row, so the yes, no, why, doubt,
                ' elaborate and word-seek answers belong to the reply just picked.
                mintReplyYesID = aryReplyTemp5(lngArrOccurance)
                mintReplyNoID = aryReplyTemp6(lngArrOccurance)
                mintReplyWhyID = aryReplyTemp7(lngArrOccurance)
                mintReplyDoubtID = aryReplyTemp8(lngArrOccurance)
                mintReplyElaborateID = aryReplyTemp9(lngArrOccurance)
                mintReplyWordSeekID = aryReplyTemp10(lngArrOccurance)
                mstrAnimation = strReplyTemp1(lngArrOccurance)

            Else
                'If only one response
                If mstrReplyExtend = "X" AndAlso aryReplyTemp2(1).Contains("{0}") Then
                    'contains reply extension filter trigger word, but no reply extension word put in
                    clsGlassBox.ShowMessage("Contain reply extension, but no extension word put in!", "Error!", MessageBoxIcon.Error,
                                MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                End If
                If Not aryReplyTemp2(1).Contains("{0}") Then
                    mstrReply = aryReplyTemp2(1)
                Else
                    mstrReply = aryReplyTemp2(1).Replace("{0}", mstrReplyExtend)
                End If
                mintReplyYesID = aryReplyTemp5(1)
                mintReplyNoID = aryReplyTemp6(1)
                mintReplyWhyID = aryReplyTemp7(1)
                mintReplyDoubtID = aryReplyTemp8(1)
                mintReplyElaborateID = aryReplyTemp9(1)
                mintReplyWordSeekID = aryReplyTemp10(1)
                mstrAnimation = strReplyTemp1(1)
            End If
        Else
            'if not mblnCheck = True
            If lngStore > 1 Then
                Dim blnCondRude As Boolean = False
                blnCondRude = aryReply4.Contains(True)

                Dim lngArrOccurance As Integer

                Dim objNumGen As New clsRandomGenerator

                If blnCondRude = True Then
                    Do
                        objNumGen.GenerateValue(1, lngStore + 1)
                        lngArrOccurance = objNumGen.randomValue
                    Loop While aryReply4(lngArrOccurance) = False
                Else
                    objNumGen.GenerateValue(1, lngStore + 1)
                    lngArrOccurance = objNumGen.randomValue
                End If

                If aryReply2(lngArrOccurance).Contains("{0}") Then
                    mstrReply = aryReply2(lngArrOccurance).Replace("{0}", mstrReplyExtend)
                Else
                    mstrReply = aryReply2(lngArrOccurance)
                End If
                mintReplyYesID = aryReply5(lngArrOccurance)
                mintReplyNoID = aryReply6(lngArrOccurance)
                mintReplyWhyID = aryReply7(lngArrOccurance)
                mintReplyDoubtID = aryReply8(lngArrOccurance)
                mintReplyElaborateID = aryReply9(lngArrOccurance)
                mintReplyWordSeekID = aryReply10(lngArrOccurance)
                mstrAnimation = strReplyTemp1(lngArrOccurance)

            Else
                'If only one response available
                If mstrReplyExtend = "X" AndAlso aryReply2(1).Contains("{0}") Then
                    'Reply contains extension filter trigger, but no reply extension word put in
                    clsGlassBox.ShowMessage("Contain reply extension, but no extension word put in!", "Error!", MessageBoxIcon.Error,
                                MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                End If
                If Not aryReply2(1).Contains("{0}") Then
                    mstrReply = aryReply2(1)
                Else
                    mstrReply = aryReply2(1).Replace("{0}", mstrReplyExtend)
                End If
                mintReplyYesID = aryReply5(1)
                mintReplyNoID = aryReply6(1)
                mintReplyWhyID = aryReply7(1)
                mintReplyDoubtID = aryReply8(1)
                mintReplyElaborateID = aryReply9(1)
                mintReplyWordSeekID = aryReply10(1)
                mstrAnimation = strReplyTemp1(1)

            End If
        End If

        ' Placeholders are filled only after a reply has been chosen. A nonzero mintRaiseTopic
        ' then starts a topic search.
        ReplaceReply()

        'Check for extract it filter trigger in reply
        TopicExtractIt()
        If mintRaiseTopic <> 0 Then
            SearchTopic(mintRaiseTopic)
        End If

    End Sub

End Class
