' Picks a reply for a reply ID from an Access database through OleDb, then fills the topic
' placeholders in it with the user's own words, swapping pronouns between speaker and listener.
' SearchReply reads every row for the ID and narrows them by the tone option checked on the form.
' It draws one row at random and stores its text and follow-up IDs in form fields. It then calls
' ReplaceReply, TopicExtractIt and, when a topic is raised, SearchTopic. TopicExtract and
' TopicExtractIt cut the words after (or before) mstrTopicExtract out of mstrFilterInput and write
' the swapped phrase into mstrReply. These methods pass everything through shared form fields,
' with the string "X" marking a field as empty or already used.
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'filter variables

    Public Sub CheckLogic()

        ' Each of the three logic slots is handed to AssignLogic and then reset to "X", the empty
        ' marker, so a second call does nothing until the slots are filled again. The slots are
        ' handled in the order 1, 2, 3.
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
    ''' Appends vstrReplyExtension to mstrReply, with its {TopicExtract} placeholder replaced by the
    ''' words the user typed after mstrTopicExtract and the pronouns swapped. The phrase is also
    ''' left in mstrTopicExtract2, which the append step at the end reads.
    ''' </summary>
    Public Sub TopicExtract(ByVal vstrReplyExtension As String)

        'Create variables
        Dim intPos As Integer = 0
        Dim strTemp As String = ""

        'extract topic
        If vstrReplyExtension.Contains("{TopicExtract}") Then
            ' "X" in mstrTopicExtract means no topic word is set, so no new phrase is cut.
            If mstrTopicExtract <> "X" Then
                ' LastIndexOf finds the last case-sensitive occurrence of the topic word, so the
                ' phrase is taken from its final mention. The 0-based index is turned into a
                ' 1-based Mid start below.
                intPos = mstrFilterInput.LastIndexOf(mstrTopicExtract)
                ' If the topic word is not in the input, the phrase is marked empty and the method
                ' leaves without appending anything.
                If intPos = -1 Then
                    mstrTopicExtract2 = "X"
                    Exit Sub
                End If
                ' Mid is 1-based, so intPos + 1 starts strTemp at the topic word itself. The
                ' length only needs to be large enough to reach the end of the input.
                strTemp = Mid(mstrFilterInput, intPos + 1, Len(mstrFilterInput))
                ' Skips the topic word and the one character after it, and keeps the rest of the
                ' input. For the input "i worry about my job" with topic "about", intPos is 8 and
                ' strTemp is "about my job". The start is 5 + 2 = 7, so strwork is " my job ".
                Dim strwork As String = " " & Mid(strTemp, Len(mstrTopicExtract) + 2, Len(strTemp) - 1) & " " 'Trimming removed to satisfy reply format
                ' When the topic word ends the input, nothing follows it, so both the topic and
                ' the phrase are cleared to "X" and the extension is not appended.
                If Trim(strwork) = "" Then
                    mstrTopicExtract = "X"
                    mstrTopicExtract2 = "X"
                Else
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
                    ' These tests check strwork, the text before any swap, so a second-person form
                    ' made by the upper-case swaps above never triggers them. The Replace itself
                    ' works on the partly swapped phrase. " you have " and " you are " run before
                    ' " you ", so they become "i have" and "i am" rather than "me have" or "me
                    ' are".
                    If strwork.Contains(" you have ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you have ", " i have ")
                    If strwork.Contains(" myself ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" myself ", " yourself ")
                    If strwork.Contains(" your ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" your ", " my ")
                    If strwork.Contains(" you are ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you are ", " i am ")
                    If strwork.Contains(" you ") Then mstrTopicExtract2 = mstrTopicExtract2.Replace(" you ", " me ")
                    ' Trim removes the padding, and LCase folds the upper-case swapped words back.
                    ' In the example, "  my job  " became "  YOUR job  " and ends as "your job".
                    mstrTopicExtract2 = LCase(Trim(mstrTopicExtract2))
                End If
            End If
        End If
        ' This line runs even when the placeholder test or the topic test above failed. In that
        ' case mstrTopicExtract2 may still hold a phrase from an earlier call. The extension is
        ' appended after a space whenever that field is not "X".
        If mstrTopicExtract2 <> "X" Then mstrReply &= " " & vstrReplyExtension.Replace("{TopicExtract}", mstrTopicExtract2)

    End Sub

    ''' <summary>
    ''' Fills every topic placeholder already in mstrReply and appends nothing. The tail
    ''' placeholders get the words after the topic word, while {TopicExtractFrontIt} gets the words
    ''' before it. When no phrase is found, each placeholder falls back to a fixed word.
    ''' </summary>
    Public Sub TopicExtractIt()

        'Create variables
        Dim intPos As Integer = 0
        Dim strTemp As String = ""

        'extract topic
        If mstrReply.Contains("{TopicExtractIt}") OrElse mstrReply.Contains("{TopicExtract}") OrElse mstrReply.Contains("{TopicExtractPeople}") OrElse mstrReply.Contains("{TopicExtractThere}") OrElse mstrReply.Contains("{TopicExtractPerson}") Then
            ' This is the same tail cut as in TopicExtract. Here a missing topic word clears
            ' mstrTopicExtract rather than the phrase, and that also stops the front cut below.
            If mstrTopicExtract <> "X" Then
                intPos = mstrFilterInput.LastIndexOf(mstrTopicExtract)
                If intPos = -1 Then
                    mstrTopicExtract = "X"
                Else
                    strTemp = Mid(mstrFilterInput, intPos + 1, Len(mstrFilterInput))
                    Dim strwork As String = " " & Mid(strTemp, Len(mstrTopicExtract) + 2, Len(strTemp) - 1) & " " ' Amendments made 10/4/14
                    If strwork = " " Then
                        mstrTopicExtract = "X"
                        mstrTopicExtract2 = "X"
                    Else
                        mstrTopicExtract2 = strwork
                        mstrTopicExtract2 = " " & mstrTopicExtract2 & " " 'Begin conjugation process
                        ' " i have " is swapped first, into upper case, so the later " you have "
                        ' swap cannot turn it back.
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" i have ", " YOU HAVE ")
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
                        ' A phrase that trims to nothing is stored as "X", which sends the
                        ' placeholders to their default words at the end.
                        If mstrTopicExtract2 = "" Then
                            mstrTopicExtract2 = "X"
                        End If
                    End If
                End If
            End If
        End If

        ' This runs after the tail cut, so when both kinds of placeholder are present, this phrase
        ' overwrites mstrTopicExtract2 and every placeholder gets the front text.
        If mstrReply.Contains("{TopicExtractFrontIt}") Then
            If mstrTopicExtract <> "X" Then
                intPos = mstrFilterInput.LastIndexOf(mstrTopicExtract)
                ' Index 0 means the topic word opens the input, so nothing stands in front of it,
                ' and -1 means it is absent. Either way the topic is cleared.
                If intPos = -1 Or intPos = 0 Then
                    mstrTopicExtract = "X"
                Else
                    ' Takes the intPos - 1 characters before the topic word, which drops the space
                    ' between them. For "my dog is ill" with topic "is", intPos is 7 and strTemp
                    ' is "my dog".
                    strTemp = Mid(mstrFilterInput, 1, intPos - 1)
                    If strTemp <> "" Then
                        mstrTopicExtract2 = strTemp
                        mstrTopicExtract2 = " " & mstrTopicExtract2 & " " 'Begin conjugation process
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" i have ", " YOU HAVE ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" i am ", " YOU ARE ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" i ", " YOU ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" me ", " YOU ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" my ", " YOUR ")
                        mstrTopicExtract2 = mstrTopicExtract2.Replace(" yourself ", " MYSELF ")
                        ' These tests look for the words without surrounding spaces, unlike the
                        ' Replace calls. So a match such as "your" inside "yourself" only leads to
                        ' a Replace that finds nothing to change.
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


        ' Any phrase now held, including one left from an earlier call, is written into all six
        ' placeholders and kept in mstrIt. Replace changes nothing where a placeholder is absent.
        If mstrTopicExtract2 <> "X" Then
            mstrReply = mstrReply.Replace("{TopicExtractIt}", mstrTopicExtract2)
            mstrReply = mstrReply.Replace("{TopicExtractPeople}", mstrTopicExtract2)
            mstrReply = mstrReply.Replace("{TopicExtractPerson}", mstrTopicExtract2)
            mstrReply = mstrReply.Replace("{TopicExtractThere}", mstrTopicExtract2)
            mstrReply = mstrReply.Replace("{TopicExtractFrontIt}", mstrTopicExtract2)
            mstrReply = mstrReply.Replace("{TopicExtract}", mstrTopicExtract2)
            mstrIt = mstrTopicExtract2
        Else

            ' With no phrase, each placeholder gets a generic word so the sentence still reads.
            ' For example, "tell me about {TopicExtractIt}" becomes "tell me about it".
            mstrReply = mstrReply.Replace("{TopicExtractIt}", "it")
            mstrReply = mstrReply.Replace("{TopicExtractPeople}", "people")
            mstrReply = mstrReply.Replace("{TopicExtractPerson}", "person")
            mstrReply = mstrReply.Replace("{TopicExtractThere}", "there")
            mstrReply = mstrReply.Replace("{TopicExtractFrontIt}", "it")
            mstrReply = mstrReply.Replace("{TopicExtract}", "it")

        End If

    End Sub

    ''' <summary>
    ''' Besides the outputs listed below, this also sets mblnReply and mstrAnimation. It ends by
    ''' resolving the topic placeholders and, when mintRaiseTopic is set, passing that topic to
    ''' SearchTopic.
    ''' </summary>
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

        ' mblnReplyExt chooses between the main reply table and the extended one. IDs of 9000000
        ' and above always come from tblReplyGen, whatever that flag says.
        If mblnReplyExt = False Then
            strSQL = "SELECT * FROM tblReply WHERE ReplyID=" & vintReplyID
        Else
            strSQL = "SELECT * FROM tblReplyExt WHERE ReplyID=" & vintReplyID
        End If

        If vintReplyID >= 9000000 Then strSQL = "SELECT * FROM tblReplyGen WHERE ReplyID=" & vintReplyID

        Dim strConnect As String = ""
        ' The type "LEARNDATABASE" reads Learn.MDB with no password, and any other type reads
        ' Reply.MDB, opened with the password in pstrReplyPword. Both files sit in the folder held
        ' in pstrDir and use the Jet 4.0 OLE DB provider.
        If vstrType = "LEARNDATABASE" Then
            strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "/Learn.MDB"
        Else
            strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "/Reply.MDB;Jet OLEDB:Database Password=" & pstrReplyPword
        End If
        Dim dbcon As New OleDbConnection(strConnect)
        Dim dbcom As New OleDbCommand(strSQL, dbcon)
        ' The command waits at most 10 seconds before raising a timeout error.
        dbcom.CommandTimeout = 10
        dbcon.Open()
        Dim rdReply As OleDbDataReader = dbcom.ExecuteReader()
        ' intStore counts the rows read. Because slot 0 is never used, it is also the highest
        ' filled slot.
        Dim intStore As Integer = 0

        'read reply topic and add to arrays where topic is selected
        Dim _
            astrReplyID(50) As String,
            astrReplyText(50) As String,
            astrReplyCategory(50) As String,
            ablnReplyRude(50) As Boolean,
            aintReplyYesID(50) As Integer,
            aintReplyNoID(50) As Integer,
            aintReplyWhyID(50) As Integer,
            aintReplyDoubtID(50) As Integer,
            aintReplyElaborateID(50) As Integer,
            aintReplyWordSeekID(50) As Integer
        Dim _
            astrReplyAnimation(50) As String
        ' This second set of slots is filled only by the tone filter and holds the rows of the
        ' chosen category, from slot 1 up to intCount.
        Dim _
            strReplyID(50) As String,
            strReplyText(50) As String,
            strReplyCategory(50) As String,
            blnReplyRude(50) As Boolean,
            intReplyYesID(50) As Integer,
            intReplyNoID(50) As Integer,
            intReplyWhyID(50) As Integer,
            intReplyDoubtID(50) As Integer,
            intReplyElaborateID(50) As Integer,
            intReplyWordSeekID(50) As Integer

        ' mblnReply is set for any non-generated ID before the rows are read, even if none come
        ' back.
        If vintReplyID < 9000000 Then
            mblnReply = True
        End If

        Do
            If Not rdReply.Read Then
                Exit Do
            End If
            ' Slots start at 1 and each array has 51 slots (0 to 50), so an ID may have at most 50
            ' rows.
            intStore += 1
            ' Each column is converted as it is stored, so every row needs a value in each of
            ' these columns.
            astrReplyID(intStore) = rdReply("ReplyID")
            astrReplyText(intStore) = rdReply("ReplyText")
            astrReplyCategory(intStore) = rdReply("Category")
            ablnReplyRude(intStore) = rdReply("CondRude")
            aintReplyYesID(intStore) = rdReply("CondYesID")
            aintReplyNoID(intStore) = rdReply("CondNoID")
            aintReplyWhyID(intStore) = rdReply("CondWhyID")
            aintReplyDoubtID(intStore) = rdReply("CondDoubtID")
            aintReplyElaborateID(intStore) = rdReply("CondElaborateID")
            aintReplyWordSeekID(intStore) = rdReply("CondWordSeekID")
        Loop
        ' The reader and connection are closed before any choosing, so the rest of the method
        ' works only on the arrays.
        rdReply.Close()
        dbcon.Close()
        ' An ID with no rows leaves the reply as it was.
        If intStore = 0 Then Exit Sub

        'check which reply type option is selected and filter as appropriate
        Dim blnFoundCategoryMatch As Boolean = False
        Dim intCount As Integer = 0

        ' The first checked option wins. Category 1 is standard, 2 rude, 3 humour and 4 wisdom. An
        ' option that matches no rows clears blnFoundCategoryMatch, so the pick falls back to every
        ' row read.
        Select Case True
            ' Category is held as a string, so the test against a number relies on VB converting
            ' the two sides before comparing. Matching rows are packed from slot 1 of the second
            ' set. If no option is checked, no case runs and blnFoundCategoryMatch stays False, so
            ' all rows are used.
            Case radStandard.Checked
                blnFoundCategoryMatch = True
                For c = 1 To intStore
                    If astrReplyCategory(c) = 1 Then
                        intCount += 1
                        strReplyID(intCount) = astrReplyID(c)
                        strReplyText(intCount) = astrReplyText(c)
                        strReplyCategory(intCount) = astrReplyCategory(c)
                        blnReplyRude(intCount) = ablnReplyRude(c)
                        intReplyYesID(intCount) = aintReplyYesID(c)
                        intReplyNoID(intCount) = aintReplyNoID(c)
                        intReplyWhyID(intCount) = aintReplyWhyID(c)
                        intReplyDoubtID(intCount) = aintReplyDoubtID(c)
                        intReplyElaborateID(intCount) = aintReplyElaborateID(c)
                        intReplyWordSeekID(intCount) = aintReplyWordSeekID(c)
                    End If
                Next
                If intCount = 0 Then
                    blnFoundCategoryMatch = False
                End If
            Case radRude.Checked
                blnFoundCategoryMatch = True
                For c = 1 To intStore
                    If astrReplyCategory(c) = 2 Then
                        intCount += 1
                        strReplyID(intCount) = astrReplyID(c)
                        strReplyText(intCount) = astrReplyText(c)
                        strReplyCategory(intCount) = astrReplyCategory(c)
                        blnReplyRude(intCount) = ablnReplyRude(c)
                        intReplyYesID(intCount) = aintReplyYesID(c)
                        intReplyNoID(intCount) = aintReplyNoID(c)
                        intReplyWhyID(intCount) = aintReplyWhyID(c)
                        intReplyDoubtID(intCount) = aintReplyDoubtID(c)
                        intReplyElaborateID(intCount) = aintReplyElaborateID(c)
                        intReplyWordSeekID(intCount) = aintReplyWordSeekID(c)
                        astrReplyAnimation(intCount) = astrReplyAnimation(c)
                    End If
                Next
                If intCount = 0 Then
                    blnFoundCategoryMatch = False
                End If

            Case radHumour.Checked
                blnFoundCategoryMatch = True
                For c = 1 To intStore
                    If astrReplyCategory(c) = 3 Then
                        intCount += 1
                        strReplyID(intCount) = astrReplyID(c)
                        strReplyText(intCount) = astrReplyText(c)
                        strReplyCategory(intCount) = astrReplyCategory(c)
                        blnReplyRude(intCount) = ablnReplyRude(c)
                        intReplyYesID(intCount) = aintReplyYesID(c)
                        intReplyNoID(intCount) = aintReplyNoID(c)
                        intReplyWhyID(intCount) = aintReplyWhyID(c)
                        intReplyDoubtID(intCount) = aintReplyDoubtID(c)
                        intReplyElaborateID(intCount) = aintReplyElaborateID(c)
                        intReplyWordSeekID(intCount) = aintReplyWordSeekID(c)
                        astrReplyAnimation(intCount) = astrReplyAnimation(c)
                    End If
                Next
                If intCount = 0 Then
                    blnFoundCategoryMatch = False
                End If

            Case radWisdom.Checked
                blnFoundCategoryMatch = True
                For c = 1 To intStore
                    If astrReplyCategory(c) = 4 Then
                        intCount += 1
                        strReplyID(intCount) = astrReplyID(c)
                        strReplyText(intCount) = astrReplyText(c)
                        strReplyCategory(intCount) = astrReplyCategory(c)
                        blnReplyRude(intCount) = ablnReplyRude(c)
                        intReplyYesID(intCount) = aintReplyYesID(c)
                        intReplyNoID(intCount) = aintReplyNoID(c)
                        intReplyWhyID(intCount) = aintReplyWhyID(c)
                        intReplyDoubtID(intCount) = aintReplyDoubtID(c)
                        intReplyElaborateID(intCount) = aintReplyElaborateID(c)
                        intReplyWordSeekID(intCount) = aintReplyWordSeekID(c)
                        astrReplyAnimation(intCount) = astrReplyAnimation(c)
                    End If
                Next
                If intCount = 0 Then
                    blnFoundCategoryMatch = False
                End If

            ' Any tone leaves blnFoundCategoryMatch False, so the reply is drawn from all rows read.
            Case radAll.Checked
                blnFoundCategoryMatch = False
        End Select

        'finally return topic choice

        If blnFoundCategoryMatch = True Then

            Dim _
                intChosen As Integer,
                blnCondRude As Boolean

            'If more than one reply to a subject
            If intCount > 1 Then
                blnCondRude = False
                ' Unused slots above intCount hold False, so Contains(True) sees only the matching
                ' rows. If any of those rows is marked rude, the draw repeats until it lands on a
                ' rude one, so rude replies always win over plain ones.
                blnCondRude = blnReplyRude.Contains(True)

                Dim objNumGen As New clsRandomGenerator

                If blnCondRude = True Then
                    'If rude replies are included in list of returned replies
                    Do
                        objNumGen.GenerateValue(1, intCount + 1)
                        intChosen = objNumGen.randomValue
                    Loop While blnReplyRude(intChosen) = False
                Else
                    'If no rude replies in array
                    objNumGen.GenerateValue(1, intCount + 1)
                    intChosen = objNumGen.randomValue
                End If

                If strReplyText(intChosen).Contains("{0}") Then
                    'If reply contains reply extension trigger process
                    mstrReply = strReplyText(intChosen).Replace("{0}", mstrReplyExtend)
                Else
                    'Reply not includes extension trigger
                    mstrReply = strReplyText(intChosen)
                End If
                ' The yes, no, why, doubt, elaborate and word-seek IDs come from the same slot as
                ' the chosen text, which keeps them paired with it.
                mintReplyYesID = intReplyYesID(intChosen)
                mintReplyNoID = intReplyNoID(intChosen)
                mintReplyWhyID = intReplyWhyID(intChosen)
                mintReplyDoubtID = intReplyDoubtID(intChosen)
                mintReplyElaborateID = intReplyElaborateID(intChosen)
                mintReplyWordSeekID = intReplyWordSeekID(intChosen)
                mstrAnimation = astrReplyAnimation(intChosen)

            Else
                'If only one response
                If mstrReplyExtend = "X" AndAlso strReplyText(1).Contains("{0}") Then
                    'contains reply extension filter trigger word, but no reply extension word put in
                    clsGlassBox.ShowMessage("Contain reply extension, but no extension word put in!", "Error!", MessageBoxIcon.Error,
                                MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                End If
                ' The warning above does not stop the method. The placeholder is still replaced,
                ' with "X" when no extension was set.
                If Not strReplyText(1).Contains("{0}") Then
                    mstrReply = strReplyText(1)
                Else
                    mstrReply = strReplyText(1).Replace("{0}", mstrReplyExtend)
                End If
                mintReplyYesID = intReplyYesID(1)
                mintReplyNoID = intReplyNoID(1)
                mintReplyWhyID = intReplyWhyID(1)
                mintReplyDoubtID = intReplyDoubtID(1)
                mintReplyElaborateID = intReplyElaborateID(1)
                mintReplyWordSeekID = intReplyWordSeekID(1)
                mstrAnimation = astrReplyAnimation(1)
            End If
        Else
            'if not blnFoundCategoryMatch = True
            If intStore > 1 Then
                Dim blnCondRude As Boolean = False
                ' This is the same rude-first draw as above, but over every row read, because no
                ' category narrowed them.
                blnCondRude = ablnReplyRude.Contains(True)

                Dim intChosen As Integer

                Dim objNumGen As New clsRandomGenerator

                If blnCondRude = True Then
                    Do
                        objNumGen.GenerateValue(1, intStore + 1)
                        intChosen = objNumGen.randomValue
                    Loop While ablnReplyRude(intChosen) = False
                Else
                    objNumGen.GenerateValue(1, intStore + 1)
                    intChosen = objNumGen.randomValue
                End If

                If astrReplyText(intChosen).Contains("{0}") Then
                    mstrReply = astrReplyText(intChosen).Replace("{0}", mstrReplyExtend)
                Else
                    mstrReply = astrReplyText(intChosen)
                End If
                mintReplyYesID = aintReplyYesID(intChosen)
                mintReplyNoID = aintReplyNoID(intChosen)
                mintReplyWhyID = aintReplyWhyID(intChosen)
                mintReplyDoubtID = aintReplyDoubtID(intChosen)
                mintReplyElaborateID = aintReplyElaborateID(intChosen)
                mintReplyWordSeekID = aintReplyWordSeekID(intChosen)
                mstrAnimation = astrReplyAnimation(intChosen)

            Else
                'If only one response available
                If mstrReplyExtend = "X" AndAlso astrReplyText(1).Contains("{0}") Then
                    'Reply contains extension filter trigger, but no reply extension word put in
                    clsGlassBox.ShowMessage("Contain reply extension, but no extension word put in!", "Error!", MessageBoxIcon.Error,
                                MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                End If
                If Not astrReplyText(1).Contains("{0}") Then
                    mstrReply = astrReplyText(1)
                Else
                    mstrReply = astrReplyText(1).Replace("{0}", mstrReplyExtend)
                End If
                ' As in the other branches, the follow-up IDs are taken from the same slot as the
                ' text, here slot 1 of the unfiltered rows.
                mintReplyYesID = aintReplyYesID(1)
                mintReplyNoID = aintReplyNoID(1)
                mintReplyWhyID = aintReplyWhyID(1)
                mintReplyDoubtID = aintReplyDoubtID(1)
                mintReplyElaborateID = aintReplyElaborateID(1)
                mintReplyWordSeekID = aintReplyWordSeekID(1)
                mstrAnimation = astrReplyAnimation(1)

            End If
        End If

        ' ReplaceReply runs on the chosen text before the topic placeholders are filled, so
        ' TopicExtractIt works on its output.
        ReplaceReply()

        'Check for extract it filter trigger in reply
        TopicExtractIt()
        ' A nonzero mintRaiseTopic is passed to SearchTopic only after the reply text is complete.
        If mintRaiseTopic <> 0 Then
            SearchTopic(mintRaiseTopic)
        End If

    End Sub

End Class
