Partial Public Class frmMain
    Inherits Form

#Region "Declarations"

  
    'check PROCESS_PERSON_REPLY for additional information
    'the reply will not be displayed until PROCESS_PERSON_REPLY has processed

#End Region

#Region "Check Reply Subs"
    ''' <summary>
    ''' Screens sentences about the user, the bot or others by their opening words. Longer openings
    ''' are tried first, then shorter ones, then the first word alone. If none of these gives a
    ''' reply, the start, end and contain screenings run.
    ''' </summary>
    Sub PROCESS_PERSON_REPLY()
        'actually screen the user input includes check on 
        'person to make sure converting all you, I, he, she and etc.
        mblnReply = False

        'from this level, the eliza reply will not be output to rich textbox control
        'so replacewords will be used to convert all words is neccessary types of contraction

        Dim intWordCount As Integer
        Dim strOpening As String

        'due to the simple logic being applied (see below), convertwords for person will be at the last step
        'if something is missing and no reply output occurs, convertwords for person will give unpredicted results
        'eg i think you needed => <reply>you needed</reply>

        'eg. if the user input 'i thought i was tired' then this part is not important
        'if the user input was 'i thought i was you' then this part is important
        'in general, 'i you' should be captured in the first screening, following the following code, since two words is required for this reply to work
        'thus, there is not much special code needed here
        mastrWord = mstrFilterInput.Split(" ")
        ' Split always returns at least one element, so mastrWord(0) exists even for empty input.
        ' Repeated spaces produce empty words, which then match no opening.
        intWordCount = mastrWord.GetUpperBound(0) + 1

        'start screening based on user input name
        If intWordCount >= 4 Then
            ' The four-word openings run before the shorter ones, so "i think you are ..." goes to
            ' PERSONYOU instead of falling to the single-word "i" case and PERSONSELF.
            strOpening = mastrWord(0) & " " & mastrWord(1) & " " & mastrWord(2) & " " & mastrWord(3)

            'note: for this particular reply, ELIZA assume user does not mean to insult or to mock her
            Select Case strOpening

                Case "i think you are", "i suppose you are", "i guess you are"
                    CHECKWORD("CONTAINWORDS_PERSONYOU", mstrFilterInput)

                Case "i would like to"
                    CHECKWORD("CONTAINWORDS_PERSONSELFWANT", mstrFilterInput)
                    ' If nothing wanted is matched, it falls back to the general self patterns.
                    If mblnReply = False Then CHECKWORD("CONTAINWORDS_PERSONSELF", mstrFilterInput)

            End Select
        End If

        If mblnReply = False Then
            ' A reply text that is already set also stops the shorter screenings, even when
            ' mblnReply is False.
            If mstrReply = "" Then
                If intWordCount >= 3 Then
                    strOpening = mastrWord(0) & " " & mastrWord(1) & " " & mastrWord(2)

                    'note: for this particular reply, ELIZA assume user does not mean to insult or to mock her
                    Select Case strOpening

                        Case "i am feeling", "i am experiencing", "i am sensing"
                            CHECKWORD("CONTAINWORDS_PERSONSELFFEEL", mstrFilterInput)


                        Case "i am having"
                            CHECKWORD("CONTAINWORDS_PERSONSELFHAVE", mstrFilterInput)

                        Case "i want to", "i wish to", "i hope to", "i need to", "i have to", "i desire to", "i want that", "i wish that", "i hope that", "i need that", "i desire that"
                            CHECKWORD("CONTAINWORDS_PERSONSELFWANT", mstrFilterInput)

                        Case "i do not", "i does not", "i will not", "i did not", "i am not"
                            CHECKWORD("CONTAINWORDS_PERSONSELFDONT", mstrFilterInput)

                    End Select

                End If

                If mblnReply = False Then
                    If mstrReply = "" Then
                        If intWordCount >= 2 Then
                            strOpening = mastrWord(0) & " " & mastrWord(1)

                            'note: for this particular reply, ELIZA assume user does not mean to insult or to mock her
                            Select Case strOpening

                                Case "i like", "i favour", "i prefer", "i love"
                                    CHECKWORD("CONTAINWORDS_PERSONSELFLIKE", mstrFilterInput)

                                Case "i can"
                                    CHECKWORD("CONTAINWORDS_PERSONSELF", mstrFilterInput)

                                Case "i need", "i desire", "i want", "i hope", "i wish"
                                    CHECKWORD("CONTAINWORDS_PERSONSELFWANT", mstrFilterInput)


                                Case "i am", "me am", "my am", "mine am", "myself am", "i is", "me is", "my is", "mine is", "myself is", "i are", "me are", "my are", "mine are", "myself are", "we are"
                                    CHECKWORD("CONTAINWORDS_PERSONSELF", mstrFilterInput)

                                Case "i feel", "i sense", "i experience", "i felt", "i sensed", "i experienced", "i feeling", "i sensing", "i experiencing"
                                    CHECKWORD("CONTAINWORDS_PERSONSELFFEEL", mstrFilterInput)

                                Case "i have", "me have", "my have", "mine have", "myself have"
                                    CHECKWORD("CONTAINWORDS_PERSONSELFHAVE", mstrFilterInput)

                                Case "i dont", "i doesnt", "i wont"
                                    CHECKWORD("CONTAINWORDS_PERSONSELFDONT", mstrFilterInput)
                                    ' Jumping past the single-word check keeps "i dont ..." from
                                    ' also being tried as a general "i" statement.
                                    GoTo FinalScreening

                                Case "i cant", "i cannot"
                                    CHECKWORD("CONTAINWORDS_PERSONSELFDONT", mstrFilterInput)
                                    ' Same reason as above: "i cant ..." must not fall through to
                                    ' the general "i" screening.
                                    GoTo FinalScreening

                                Case "you are", "you is", "you am"
                                    CHECKWORD("CONTAINWORDS_PERSONYOU", mstrFilterInput)

                            End Select

                        End If

                        If mblnReply = False Then
                            If mstrReply = "" Then
                                ' This is reached only when no two-, three- or four-word opening
                                ' gave a reply.
                                Select Case mastrWord(0)

                                    Case "i", "me", "my", "mine", "myself", "we", "our"

                                        CHECKWORD("CONTAINWORDS_PERSONSELF", mstrFilterInput)

                                    Case "you", "your"

                                        CHECKWORD("CONTAINWORDS_PERSONYOU", mstrFilterInput)
                                        ' If no statement about the bot matches, the input is
                                        ' tried as a question about the bot.
                                        If mblnReply = False Then CHECKWORD("CONTAINWORDS_ASKYOUOBJ", mstrFilterInput)

                                    Case "he", "him", "she", "her", "they", "them", "others"
                                        CHECKWORD("CONTAINWORDS_PERSONOTHER", mstrFilterInput)
                                End Select
                            End If

                        End If
                    End If
                End If
            End If
        End If

' Every path lands here, including the jumps from the negative openings above.
FinalScreening:
        'if all fails, go to another screening
        If mblnReply = False Then

            ' This is counted only when the person screening misses, before the other screenings
            ' are tried.
            mintReplyNotFound = mintReplyNotFound + 1
            ' The order is start, then end, then contain. Each of these resets mblnReply itself,
            ' so only the stage that matched leaves it True.
            PROCESS_STARTWITHWORDS_REPLY()
            If mblnReply = True Then
                'do nothing
            Else
                PROCESS_ENDWITHWORDS_REPLY()
                If mblnReply = True Then
                    'do nothing
                Else
                    PROCESS_CONTAINWORD_REPLY()
                    If mblnReply = True Then
                        'do nothing
                    Else

                        'if reply is not found for the fifth time, raise new topic
                        'this part is to keep the conversation from getting stale
                        If mintReplyNotFound >= 5 Then

                            ' Set before RaiseNewTopic so the new topic is known to come from
                            ' repeated misses, not from a search topic.
                            mblnReply5NotFound = True
                            RaiseNewTopic()
                            'do not print for now, this should only appear after the new topic has been given
                        Else

                            'if all fails at last, give random reply
                            If mstrReply = "" Then STANDARDREPLY()
                            ' The logged ID is whatever mintReplyID holds after STANDARDREPLY, or
                            ' after the earlier stages if a reply text was already set.
                            mstrDisplayAllType = mstrDisplayAllType & "PersonNotFound" & "[" & mintReplyID & "]"
                        End If
                    End If
                End If
            End If

        Else
            'if the reply is found, final screening by containwords will be made here
            'here is very flexble, no need to reword input and mblnReply can be kept true

            'you needed => <reply>what in particular you needed</reply>
            'however person, interesting and good as a reply are actually not good enough for 'you needed'
            'also, 'you needed some time to yourself' and 'you needed some space' are in the same boat
            'thus, it would be impossible to tailor-fit the EXACTWORDS, STARTWITHWORDS, etc.
            'and it would also be impossible to include all words within ENDWITHWORDS and CONTAINWORDS
            'therefore ContainWordReply is very loose and quite questionable
            'however, if used properly, very context-sensitive topic can be raised
            'person is a special case, where more specific screenings are placed earlier

            'CONTAINWORDS REPLY has the double meaning thus can be ignored if:
            'mblnreply = false then, either mintReplyNotFound >= 5 or new topic is raised
            CHECKWORD("CONTAINWORDS", mstrFilterInput)

            'for DB Search purposes
            'if mblnSearchTopic = true then raise a new topic search
            If mblnSearchTopic = True Then
                'clear reply to create opportunity for new search
                mintTempReplyID = mintReplyID
                ' Saved so the person reply is still there after RaiseNewTopic changes mintReplyID
                ' and mstrReply.
                mstrTempReply = mstrReply


                RaiseNewTopic()
            End If

            'do not print for now, this should only appear after the new topic has been given
            If mblnRaiseNewTopic = False Then
                ' mblnOverwrite marks that the CONTAINWORDS check above replaced the person reply,
                ' and the log records that.
                If mblnOverwrite = False Then mstrDisplayAllType = mstrDisplayAllType & "Person" & "[" & mintReplyID & "]" Else mstrDisplayAllType = mstrDisplayAllType & "ContainWords-Supercede(Person)" & "[" & mintReplyID & "]"

            Else
                ' The flag is cleared here so the next input starts without a pending new topic.
                mblnRaiseNewTopic = False
            End If

        End If

    End Sub

    Sub PROCESS_EXACTWORD_REPLY()

        ' mblnReply is not reset here, so its value after this call comes from CHECKWORD.
        CHECKWORD("EXACTWORD", mstrFilterInput)

        'for DB Search purposes
        'if this exist, raise a new topic search
        If mblnReply = True Then

            If mblnSearchTopic = True Then
                'clear reply to create opportunity for new search
                mintTempReplyID = mintReplyID
                mstrTempReply = mstrReply

                RaiseNewTopic()
            End If

            ' While a new topic is pending, nothing is logged for this stage and the flag is
            ' cleared.
            If mblnRaiseNewTopic = False Then mstrDisplayAllType = mstrDisplayAllType & "ExactWord" & "[" & mintReplyID & "]" Else mblnRaiseNewTopic = False
        End If

    End Sub

    Sub PROCESS_OBJECT_REPLY()

        ' This is reset so that a True left by an earlier stage is not taken as a match here.
        mblnReply = False

        mastrWord = mstrFilterInput.Split(" ")

        'reply in general will not reword input into the advanced pronouns

        CHECKWORD("CONTAINWORDS_ASKWHAT", mstrFilterInput)

        'for DB Search purposes
        'if mblnSearchTopic = true then raise a new topic search
        If mblnReply = True Then

            If mblnSearchTopic = True Then
                'clear reply to create opportunity for new search
                mintTempReplyID = mintReplyID
                mstrTempReply = mstrReply

                RaiseNewTopic()
            End If

            If mblnRaiseNewTopic = False Then mstrDisplayAllType = mstrDisplayAllType & "AskWhat" & "[" & mintReplyID & "]" Else mblnRaiseNewTopic = False

        End If
    End Sub

    Sub PROCESS_CONTAIN2WORDS_REPLY()

        ' This is reset so that only a match made by CHECKWORD below counts.
        mblnReply = False

        CHECKWORD("CONTAIN2WORDS", mstrFilterInput)

        'for DB Search purposes
        'if mblnSearchTopic = true then raise a new topic search
        If mblnReply = True Then
            If mblnSearchTopic = True Then
                'clear reply to create opportunity for new search
                mintTempReplyID = mintReplyID
                mstrTempReply = mstrReply

                RaiseNewTopic()
            End If

            If mblnRaiseNewTopic = False Then mstrDisplayAllType = mstrDisplayAllType & "Contain2Words" & "[" & mintReplyID & "]" Else mblnRaiseNewTopic = False
        End If
    End Sub

    Sub PROCESS_CONTAIN3WORDS_REPLY()

        ' This is reset so that only a match made by CHECKWORD below counts.
        mblnReply = False

        CHECKWORD("CONTAIN3WORDS", mstrFilterInput)

        'for DB Search purposes
        'if mblnSearchTopic = true then raise a new topic search
        If mblnReply = True Then

            If mblnSearchTopic = True Then
                'clear reply to create opportunity for new search
                mintTempReplyID = mintReplyID
                mstrTempReply = mstrReply

                RaiseNewTopic()
            End If

            If mblnRaiseNewTopic = False Then mstrDisplayAllType = mstrDisplayAllType & "Contain3Words" & "[" & mintReplyID & "]" Else mblnRaiseNewTopic = False
        End If
    End Sub

    Sub PROCESS_STARTENDWITHWORDS_REPLY()

        ' This is reset so that only a match made by CHECKWORD below counts.
        mblnReply = False

        CHECKWORD("STARTENDWITHWORDS", mstrFilterInput)

        'for DB Search purposes
        'if mblnSearchTopic = true then raise a new topic search
        If mblnReply = True Then

            If mblnSearchTopic = True Then
                'clear reply to create opportunity for new search
                mintTempReplyID = mintReplyID
                mstrTempReply = mstrReply

                RaiseNewTopic()
            End If

            If mblnRaiseNewTopic = False Then mstrDisplayAllType = mstrDisplayAllType & "Start&EndWithWords" & "[" & mintReplyID & "]" Else mblnRaiseNewTopic = False
        End If

    End Sub

    Sub PROCESS_STARTWITHWORDS_REPLY()

        ' This is reset so that, after a person miss, only a start-word match counts.
        mblnReply = False

        CHECKWORD("STARTWITHWORDS", mstrFilterInput)

        ' After a start-word match, CONTAINWORDS is checked as well and may replace the reply,
        ' which is shown by mblnOverwrite.
        If mblnReply = True Then

            'due to the simple logic being applied (see below), replacewords will be at the last step
            'if something is missing and no reply output occurs, replacewords will give unpredicted results
            'eg "he thinks i hate him" => <reply>he hate i</reply>

            'contains words now become a higher attention than startwith/endwith words 

            'CONTAINWORDS REPLY has the double meaning, where the display of reply in this function should be accurate
            'if the word STARTENDWITHWORDS then the screening should be identified here
            'mblnReply may be changed to false after the final screening

            'this should occur here
            CHECKWORD("CONTAINWORDS", mstrFilterInput)

            'for DB Search purposes
            'if mblnSearchTopic = true then raise a new topic search
            If mblnSearchTopic = True Then
                'clear reply to create opportunity for new search
                mintTempReplyID = mintReplyID
                mstrTempReply = mstrReply


                RaiseNewTopic()
            End If

            If mblnRaiseNewTopic = False Then
                If mblnOverwrite = False Then
                    mstrDisplayAllType = mstrDisplayAllType & "StartWithWords" & "[" & mintReplyID & "]"
                Else
                    mstrDisplayAllType = mstrDisplayAllType & "ContainWords-Supercede(StartWith)" & "[" & mintReplyID & "]"
                End If
            Else
                mblnRaiseNewTopic = False
            End If

        End If
    End Sub

    Sub PROCESS_ENDWITHWORDS_REPLY()

        ' This is reset so that a miss in the start-word stage does not carry over here.
        mblnReply = False

        CHECKWORD("ENDWITHWORDS", mstrFilterInput)

        ' After an end-word match, CONTAINWORDS is checked as well and may replace the reply,
        ' which is shown by mblnOverwrite.
        If mblnReply = True Then

            'due to the simple logic being applied (see below), replacewords will be at the last step
            'if something is missing and no reply output occurs, replacewords will give unpredicted results
            'eg "he thinks i hate him" => <reply>he hate i</reply>

            'contains words now become a higher attention than startwith/endwith words 'CONTAINWORDS REPLY has the double meaning, where the display of reply in this function should be accurate
            'if the word STARTENDWITHWORDS then the screening should be identified here
            'mblnReply may be changed to false after the final screening

            'this should occur here
            CHECKWORD("CONTAINWORDS", mstrFilterInput)

            'for DB Search purposes
            'if mblnSearchTopic = true then raise a new topic search
            If mblnSearchTopic = True Then
                'clear reply to create opportunity for new search
                mintTempReplyID = mintReplyID
                mstrTempReply = mstrReply


                RaiseNewTopic()
            End If

            If mblnRaiseNewTopic = False Then
                If mblnOverwrite = False Then
                    mstrDisplayAllType = mstrDisplayAllType & "EndWithWords" & "[" & mintReplyID & "]"
                Else
                    mstrDisplayAllType = mstrDisplayAllType & "ContainWords-Supercede(EndWith)" & "[" & mintReplyID & "]"
                End If
            Else
                mblnRaiseNewTopic = False
            End If

        End If
    End Sub

    Sub PROCESS_CONTAINWORD_REPLY()

        ' This is reset so that this last stage before the standard reply starts from no match.
        mblnReply = False

        CHECKWORD("CONTAINWORDS", mstrFilterInput)

        If mblnReply = True Then
            'for DB Search purposes
            'if mblnSearchTopic = true then raise a new topic search
            If mblnSearchTopic = True Then
                'clear reply to create opportunity for new search
                mintTempReplyID = mintReplyID
                mstrTempReply = mstrReply

                RaiseNewTopic()
            End If

            'do not print for now, this should only appear after the new topic has been given
            If mblnRaiseNewTopic = False Then mstrDisplayAllType = mstrDisplayAllType & "ContainWords" & "[" & mintReplyID & "]"
        End If
    End Sub

    ''' <summary>
    ''' This is the last fallback, used only when every screening misses and no reply text is set
    ''' yet.
    ''' </summary>
    Sub STANDARDREPLY()
        'this replies is either a query to raise doubts against venomous output or to force the new output to be reinterpretted differently
        'venomous output deals with indecent word
        'at the moment, only query random word is used
        'note: the id will be large
        SearchReply(9999999, "")
    End Sub


#End Region

End Class
