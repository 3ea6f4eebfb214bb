' Turns a line typed into txtInput into chatbot replies. The text is cut into sentences, and each
' sentence is normalised word by word into the shared mastrWord and mstrFilterInput fields. It is
' then tried against a fixed sequence of checks until one of them claims it.
' Check_Total_Input_Sentence must run first to fill mastrSentence and mintSentence. INITIALPROCESS
' and RECOMBINEWORDS rewrite the shared word array that CHECKWORD, PROCESSWORD and the
' PROCESS_*_REPLY methods then read, and many form-level flags and IDs are shared with those
' methods. Replies from all sentences are joined and shown once through DISPLAYTALK; when none
' matched, a standard reply or a new topic is used instead.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A sentence stops at the first stage that claims it by jumping to NEXTSENTENCE. The stages
    ''' run in this order: name statement, learned reply, word seek, yes/no/why/doubt/elaborate,
    ''' then the word-pattern replies. mstrDisplayAllType gathers one tag per stage that fired and
    ''' is passed to DISPLAYTALK with the joined replies.
    ''' </summary>
    Public Sub PROCESSINPUT()
        Dim intCount As Integer
        Dim intWordLoop As Integer
        Dim strReplies As String = ""

        ' Cleared so that tags from the previous input do not carry over.
        mstrDisplayAllType = ""

        txtInput.Text = txtInput.Text.Trim

        ' Input that is empty after trimming only returns focus to the box; nothing is echoed and
        ' the miss counter is untouched.
        If txtInput.Text = "" Then
            txtInput.Focus()
            Exit Sub
        End If


        ' The echo uses the current mstrUserName, so a name given in this same input shows only
        ' from the next input on.
        txtDebug.Text = txtDebug.Text & mstrUserName & ":" & txtInput.Text & vbNewLine
        txtChat.Text = txtChat.Text & mstrUserName & ":" & txtInput.Text & vbNewLine

        Check_Total_Input_Sentence()

        ' mastrSentence is used from index 1. If no sentence survives splitting, this loop does
        ' not run and strReplies stays empty, so the input counts as a miss below.
        For intCount = 1 To mintSentence

            mblnReply = False
            mstrReply = ""

            INITIALPROCESS(mastrSentence(intCount))
            Dim strUName As String = ""
            Dim blnfound As Boolean = False

            ' INITIALPROCESS leaves its result in mastrWord, which may hold blanked " " entries;
            ' the words are joined back into one string for the checks below.
            mstrFilterInput = String.Join(" ", mastrWord)
            Dim blnHasUnderscore As Boolean = True
            ' Every underscore becomes a space before the name checks and the later matching.
            Do
                mstrFilterInput = mstrFilterInput.Replace("_", " ")
                blnHasUnderscore = mstrFilterInput.Contains("_")
            Loop While blnHasUnderscore = True
            mstrFilterInput = pfn_RemoveSpaces(mstrFilterInput)
            Dim strFull As String = mstrFilterInput

            ' strFull keeps the original casing, so the name taken from strNameParts keeps the
            ' user's capitals. The prefix tests use the lowercased copy, and Split() with no
            ' argument splits on whitespace.
            Dim strNameParts() As String = strFull.Split()
            mstrFilterInput = LCase(mstrFilterInput)
            ' The prefix groups are tested in order of word count, and each match overwrites
            ' strUName, so the longest matching prefix decides where the name starts. Example: "My
            ' name is Sam" matches "my name " (taking "is Sam "), then "my name is " (taking "Sam
            ' "). Every part is followed by a space, so the stored name ends in a space.
            If mstrFilterInput.StartsWith("my name ") OrElse mstrFilterInput.StartsWith("call me ") OrElse mstrFilterInput.StartsWith("address me ") Then

                strUName = ""
                For Z As Integer = 2 To strNameParts.GetUpperBound(0) Step +1
                    strUName &= strNameParts(Z) & " "
                Next
                blnfound = True
            End If

            If mstrFilterInput.StartsWith("my name is ") OrElse mstrFilterInput.StartsWith("call me as ") OrElse mstrFilterInput.StartsWith("address me as ") OrElse mstrFilterInput.StartsWith("please call me ") OrElse mstrFilterInput.StartsWith("please address me ") Then

                strUName = ""
                For Z As Integer = 3 To strNameParts.GetUpperBound(0) Step +1
                    strUName &= strNameParts(Z) & " "
                Next
                blnfound = True
            End If

            If mstrFilterInput.StartsWith("please call me as ") OrElse mstrFilterInput.StartsWith("please address me as ") OrElse mstrFilterInput.StartsWith("you may call me ") OrElse mstrFilterInput.StartsWith("please address me as ") Then

                strUName = ""
                For Z As Integer = 4 To strNameParts.GetUpperBound(0) Step +1
                    strUName &= strNameParts(Z) & " "
                Next
                blnfound = True
            End If

            If mstrFilterInput.StartsWith("you may address me as ") OrElse mstrFilterInput.StartsWith("you may call me as ") Then

                strUName = ""
                For Z As Integer = 5 To strNameParts.GetUpperBound(0) Step +1
                    strUName &= strNameParts(Z) & " "
                Next
                blnfound = True
            End If

            If blnfound = True Then
                ' A repeated name is answered as already known and ends this sentence too.
                If strUName = mstrUserName Then
                    mstrReply = "You are already currently known to me as '" & mstrUserName & "'. I already knew that!"
                    mblnReply = True
                    GoTo NEXTSENTENCE
                Else
                    ' The field is changed before GreetName is called, so GreetName sees the new
                    ' name.
                    mstrUserName = strUName

                    GreetName()
                    GoTo NEXTSENTENCE
                End If

            End If

            ' The learned table is checked against the whole filtered sentence before any
            ' correction pass changes it.
            CHECKWORD("LEARNDATABASE", mstrFilterInput)
            If mblnReply = True Then
                mstrDisplayAllType = mstrDisplayAllType & "LearnBase[" & mintReplyID & "]"
                GoTo NEXTSENTENCE
            End If


            ' Two rounds of contain and start-with corrections, so a word that one kind exposes in
            ' the first round can still be corrected by the other in the second.
            For intWordLoop = 1 To 2

                CHECKWORD("CORRECT_CONTAIN", mstrFilterInput)
                mstrFilterInput = Trim(mstrFilterInput)
                'filtered sentence for use by function or subs
                mstrFilterInput = pfn_RemoveSpaces(mstrFilterInput)


                CHECKWORD("CORRECT_STARTWITH", mstrFilterInput)
                mstrFilterInput = Trim(mstrFilterInput)
                'filtered sentence for use by function or subs
                mstrFilterInput = pfn_RemoveSpaces(mstrFilterInput)
            Next
            ' The seek ID is copied before the call so that the tag below can show it alongside
            ' mintReplyID. A zero ID means no seek is pending, and the check is skipped.
            Dim intReplyID As Integer = mintReplyWordSeekID
            If mintReplyWordSeekID <> 0 Then
                CHECKWORD("WORDSEEK", mintReplyWordSeekID)
            End If

            If mblnWordSeek = True Then
                mstrDisplayAllType = mstrDisplayAllType & "SeekFound[SeekID:" & intReplyID & ",ReplyID:" & mintReplyID & "]"
                GoTo NEXTSENTENCE
            End If

            ' All five answer-type checks share this copy, while YESNO_TAKEOFF below works on
            ' mstrFilterInput itself.
            Dim strCheckInput As String = mstrFilterInput
            CHECKWORD("YES", strCheckInput)
            ' The first matching answer type ends the sentence whether or not it set mblnReply.
            ' Its tag shows the type's own reply ID when that is nonzero, else mintReplyID.
            If mblnYes = True Then
                If mintReplyYesID <> 0 Then
                    mstrDisplayAllType = mstrDisplayAllType & "YesFound[" & mintReplyYesID & "]"
                Else
                    mstrDisplayAllType = mstrDisplayAllType & "YesFound[" & mintReplyID & "]"
                End If
                GoTo NEXTSENTENCE
            End If

            CHECKWORD("NO", strCheckInput)
            If mblnNo = True Then
                If mintReplyNoID <> 0 Then
                    mstrDisplayAllType = mstrDisplayAllType & "'No'Found[" & mintReplyNoID & "]"
                Else
                    mstrDisplayAllType = mstrDisplayAllType & "'No'Found[" & mintReplyID & "]"
                End If
                GoTo NEXTSENTENCE
            End If

            CHECKWORD("WHY", strCheckInput)
            If mblnWhy = True Then
                If mintReplyWhyID <> 0 Then
                    mstrDisplayAllType = mstrDisplayAllType & "WhyFound[" & mintReplyWhyID & "]"
                Else
                    mstrDisplayAllType = mstrDisplayAllType & "WhyFound[" & mintReplyID & "]"
                End If
                GoTo NEXTSENTENCE
            End If

            CHECKWORD("DOUBT", strCheckInput)
            If mblnDoubt = True Then
                If mintReplyDoubtID <> 0 Then
                    mstrDisplayAllType = mstrDisplayAllType & "DoubtFound[" & mintReplyDoubtID & "]"
                Else
                    mstrDisplayAllType = mstrDisplayAllType & "DoubtFound[" & mintReplyID & "]"
                End If
                GoTo NEXTSENTENCE
            End If

            CHECKWORD("ELABORATE", strCheckInput)
            If mblnElaborate = True Then
                If mintReplyElaborateID <> 0 Then
                    mstrDisplayAllType = mstrDisplayAllType & "ElaborateFound[" & mintReplyElaborateID & "]"
                Else
                    mstrDisplayAllType = mstrDisplayAllType & "ElaborateFound[" & mintReplyID & "]"
                End If
                GoTo NEXTSENTENCE
            End If

            CHECKWORD("YESNO_TAKEOFF", mstrFilterInput)
            'filtered sentence for use by function or subs
            mstrFilterInput = Trim(mstrFilterInput)
            mstrFilterInput = pfn_RemoveSpaces(mstrFilterInput)


            mastrWord = mstrFilterInput.Split(" ")


            ' Articles are blanked rather than removed so the indexes stay stable during the loop;
            ' RECOMBINEWORDS then drops them, e.g. "the cat" becomes " ", "cat" and then "cat".
            For intWordLoop = 0 To mastrWord.GetUpperBound(0)

                If mastrWord(intWordLoop) = "a" OrElse mastrWord(intWordLoop) = "an" OrElse mastrWord(intWordLoop) = "the" Then
                    mastrWord(intWordLoop) = " "
                End If
            Next
            'FINAL CHECK HERE IF FOUND
            RECOMBINEWORDS()
            ' Mode 10 is applied to the last word only.
            PROCESSWORD(mastrWord.GetUpperBound(0), 10)
            ' The reply stages run from the most specific (exact, three words, two words,
            ' start-and-end) to broader ones; the first to set mblnReply wins.
            PROCESS_EXACTWORD_REPLY()
            If mblnReply = True Then
                GoTo NEXTSENTENCE
            End If
            PROCESS_CONTAIN3WORDS_REPLY()
            If mblnReply = True Then
                GoTo NEXTSENTENCE
            End If

            PROCESS_CONTAIN2WORDS_REPLY()
            If mblnReply = True Then
                GoTo NEXTSENTENCE
            End If

            PROCESS_STARTENDWITHWORDS_REPLY()
            If mblnReply = True Then
                GoTo NEXTSENTENCE
            End If

            ' Cleared so that a value left by an earlier stage cannot select the ASK branch.
            mblnAsk = False
            CHECKWORD("ASK", mstrFilterInput)
            If mblnAsk = True Then
                ' "X" means the first word is kept. Otherwise the first word is replaced and the
                ' sentence rebuilt before PROCESS_ASK_REPLY reads mstrFilterInput and mstrType.
                If mstrAskConvert <> "X" Then
                    mastrWord(0) = mstrAskConvert
                End If
                mstrFilterInput = String.Join(" ", mastrWord)
                mstrType = "ASK"
                PROCESS_ASK_REPLY()
            Else
                mblnPerson = False
                ' Only the first word is tested for the PERSON branch.
                CHECKWORD("PERSON", mastrWord(0))
                If mblnPerson = True Then
                    If mstrPersonConvert <> "X" Then
                        mastrWord(0) = mstrPersonConvert
                    End If
                    mstrFilterInput = String.Join(" ", mastrWord)
                    mstrType = "PERSON"
                    PROCESS_PERSON_REPLY()
                Else
                    ' No jump is needed after PROCESS_CONTAINWORD_REPLY or the ASK/PERSON replies,
                    ' because NEXTSENTENCE follows anyway.
                    PROCESS_STARTWITHWORDS_REPLY()
                    If mblnReply = True Then
                        GoTo NEXTSENTENCE
                    End If
                    PROCESS_ENDWITHWORDS_REPLY()
                    If mblnReply = True Then
                        GoTo NEXTSENTENCE
                    End If
                    PROCESS_CONTAINWORD_REPLY()
                End If


            End If


NEXTSENTENCE:
            ' strReplies collects every sentence's reply, each prefixed by a space.
            If mblnReply = True Then
                strReplies &= " " & mstrReply
            End If

            ' Every shared flag and ID is reset so one sentence cannot steer the next; a new flag
            ' used by the checks belongs here too. mblnReply5NotFound is also cleared, so after
            ' the loop it is true only when set below.
            mstrReply = ""
            mintWordFoundType = 0
            mintRank = 0
            mblnRaiseNewTopic = False
            mblnReply5NotFound = False
            mblnSearchTopic = False
            mblnReply = False
            mblnYes = False
            mblnNo = False
            mblnWhy = False
            mblnDoubt = False
            mblnWordSeek = False
            mblnAsk = False
            mblnPerson = False
            mblnRudeWord = False
            mblnElaborate = False
            mblnReplyExt = False
            mintRaiseTopic = 0

        Next
        ' The miss counter rises only when no sentence produced a reply. When the counter reaches
        ' 5 or more, RaiseNewTopic takes over and nothing is sent to DISPLAYTALK here.
        If strReplies = "" Then
            mintReplyNotFound = mintReplyNotFound + 1
            If mintReplyNotFound >= 5 Then
                mblnReply5NotFound = True
                RaiseNewTopic()
                Exit Sub
            Else
                STANDARDREPLY()
                ' mastrWord holds the words of the last sentence processed.
                txtDebug.Text = txtDebug.Text & "FinalFilteredWord: " & String.Join(" ", mastrWord) & vbNewLine
                DISPLAYTALK(mstrReply, "NotFoundFinal[" & mintReplyID & "]")
            End If
        End If

        ' mstrDisplayAllType may also hold tags from sentences that matched a stage without
        ' producing a reply.
        If strReplies <> "" Then
            DISPLAYTALK(strReplies, mstrDisplayAllType)
        End If

    End Sub


    Public Sub Check_Total_Input_Sentence()
        Dim strParts() As String
        Dim intCount As Integer
        Dim strInput As String
        Dim intLength As Integer
        strInput = txtInput.Text
        intLength = strInput.Length
        ' The character codes are the ASCII codes for "?", "!" and ",", and each of them becomes a
        ' sentence break. Setting intCount to 0 restarts the scan from the first character after
        ' every replacement. The result matches a single pass: "Hi! You?" becomes "Hi. You.".
        For intCount = 1 To intLength
            Select Case Asc(Mid(strInput, intCount, 1))
                Case 63, 33, 44
                    Mid(strInput, intCount, 1) = "."
                    intCount = 0
            End Select
        Next
        ' Empty parts are skipped, and only parts at split indexes 0 to 6 are considered, so at
        ' most seven sentences are kept. Example: "a..b" splits into "a", "", "b", giving two
        ' sentences stored at indexes 1 and 2.
        mintSentence = 0
        strParts = strInput.Split(".")
        For intCount = 0 To strParts.GetUpperBound(0)
            strParts(intCount) = strParts(intCount).Trim
            If strParts(intCount) <> "" AndAlso intCount < 7 Then
                mintSentence = mintSentence + 1
                mastrSentence(mintSentence) = strParts(intCount)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Blanked words become extra spaces in the joined string; Trim removes them at the ends, and
    ''' the re-split rebuilds mastrWord from what remains.
    ''' </summary>
    Public Sub RECOMBINEWORDS()
        mstrFilterInput = String.Join(" ", mastrWord)
        mstrFilterInput = pfn_RemoveSpaces(mstrFilterInput)
        mstrFilterInput = mstrFilterInput.Trim
        mastrWord = mstrFilterInput.Split(" ")
    End Sub

    Public Sub INITIALPROCESS(ByVal vstrinput As String)

        Dim intCount As Integer
        Dim intWordLoop As Integer
        Dim intWordLoop1 As Integer
        Dim intWordLoop2 As Integer
        Dim intWordLoop3 As Integer
        Dim intWordLoop4 As Integer
        Dim intWordLoop5 As Integer
        Dim intWordLoop6 As Integer
        Dim intWordLoop7 As Integer
        Dim intWordLoop8 As Integer
        Dim intWordLoop9 As Integer


        'filtered sentence for use by function or subs
        mstrFilterInput = vstrinput
        mstrFilterInput = pfn_RemoveSpaces(mstrFilterInput)
        'we started with our chosen sentence variable or given sentence
        'now we remove excess spaces
        mastrWord = mstrFilterInput.Split(" ")


        ' mastrCorrect and mastrCorrectConvert are parallel arrays matched on whole words. The
        ' inner loop goes on after a hit, so a converted word is compared with the remaining
        ' entries and can be converted again by a later one.
        For intCount = 0 To mastrWord.GetUpperBound(0)
            For intWordLoop = 0 To mastrCorrect.GetUpperBound(0)
                If mastrWord(intCount) = mastrCorrect(intWordLoop) Then
                    mastrWord(intCount) = mastrCorrectConvert(intWordLoop)
                End If
            Next
        Next

        RECOMBINEWORDS()

        ' Mode 1 runs on every word but the last, and mode 2 on the last only; the later passes
        ' cover all words. Each For reads its upper bound once at the start, so a length change
        ' made by PROCESSWORD is seen only by the following pass.
        For intWordLoop1 = 0 To mastrWord.GetUpperBound(0) - 1
            PROCESSWORD(intWordLoop1, 1)
        Next
        ' With a one-word sentence the loop above runs zero times (0 to -1), so that word gets
        ' only mode 2.
        PROCESSWORD(mastrWord.GetUpperBound(0), 2)
        For intWordLoop2 = 0 To mastrWord.GetUpperBound(0)
            PROCESSWORD(intWordLoop2, 3)
        Next

        For intWordLoop3 = 0 To mastrWord.GetUpperBound(0)
            PROCESSWORD(intWordLoop3, 4)
        Next

        For intWordLoop4 = 0 To mastrWord.GetUpperBound(0)
            PROCESSWORD(intWordLoop4, 5)
        Next

        For intWordLoop5 = 0 To mastrWord.GetUpperBound(0)
            PROCESSWORD(intWordLoop5, 6)
        Next

        For intWordLoop6 = 0 To mastrWord.GetUpperBound(0)
            PROCESSWORD(intWordLoop6, 7)
        Next

        For intWordLoop7 = 0 To mastrWord.GetUpperBound(0)
            PROCESSWORD(intWordLoop7, 8) 'for words that dont need responses
        Next

        For intWordLoop8 = 0 To mastrWord.GetUpperBound(0)
            PROCESSWORD(intWordLoop8, 12)
        Next

        For intWordLoop9 = 0 To mastrWord.GetUpperBound(0)
            PROCESSWORD(intWordLoop9, 13)
        Next
        For intWordLoop2 = 0 To mastrWord.GetUpperBound(0)
            PROCESSWORD(intWordLoop2, 14)
        Next
        For intWordLoop3 = 0 To mastrWord.GetUpperBound(0)
            PROCESSWORD(intWordLoop3, 15)
        Next

        For intWordLoop8 = 0 To mastrWord.GetUpperBound(0)
            ' Mode 9 runs after all other modes.
            PROCESSWORD(intWordLoop8, 9) 'PROCESS TRAILING WORD EXCLUDING SPACES
        Next
        ' Needs two or more words. The first word of an adjacent pair is blanked, so the last copy
        ' of a run is kept: "very very very" becomes " ", " ", "very".
        If mastrWord.GetUpperBound(0) > 0 Then

            ' Blanked duplicates are left in mastrWord without recombining; PROCESSINPUT joins the
            ' words again right after this call.
            Dim intWord As Integer
            For intWord = 0 To mastrWord.GetUpperBound(0) - 1
                If mastrWord(intWord) = mastrWord(intWord + 1) Then
                    mastrWord(intWord) = " "
                End If
            Next
        End If

    End Sub

End Class
