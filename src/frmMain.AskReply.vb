Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Classifies a question by its opening words and hands it to CHECKWORD with the matching word
    ''' list. Longer openers are tried first (four words, then three, two and one), then a general
    ''' ASK list. CHECKWORD reports a hit through mblnReply, so every stage tests that flag before
    ''' going on. The category found is appended to mstrDisplayAllType with the reply ID.
    ''' </summary>
    Sub PROCESS_ASK_REPLY()
        Dim intWord As Integer
        ' Reset first, because every later stage decides whether to run from this flag.
        mblnReply = False
        ' Splits on single spaces only, so a doubled space yields an empty word and shifts the
        ' phrase matching. Split always returns at least one element, so mastrWord(0) exists even
        ' for empty input.
        mastrWord = mstrFilterInput.Split(" ")
        ' Word count, e.g. "why are you sad" gives 4. Each phrase table below needs at least one
        ' word after the phrase, hence the guards of phrase length plus one.
        Dim intWordCount As Integer = mastrWord.GetUpperBound(0) + 1
        Dim strBuilder As String = ""
        ' Category label for the display log. It stays empty when nothing matches.
        Dim strCategory As String = ""
        ' Marks that a tell-me style phrase has already run the ASKTELLME check, so the final
        ' fallback does not repeat it.
        Dim blnSearchTopic As Boolean = False

        'Notes,
        '1)try to know is the user only sending ask statement

        '"let us talk about"
        '"let us discuss about"
        '"let us talk on"
        '"let us discuss on"      
        '"shall we talk about"
        '"shall we discuss about"
        '"shall we talk on"
        '"shall we discuss on"
        '"can we talk about"
        '"can we discuss about"
        '"can we talk on"
        '"can we discuss on"      
        '"can you talk about"
        '"can you discuss about"
        '"can you talk on"
        '"can you discuss on"      
        If intWordCount >= 4 Then
            ' Four-word openers are tested before the three-word "tell me about" or "can you talk"
            ' cases. If this stage fails, the same input still goes through the shorter tables.
            Select Case mastrWord(0) & " " & mastrWord(1) & " " & mastrWord(2) & " " & mastrWord(3)
                Case "let us talk about",
                     "let us discuss about",
                     "let us talk on",
                     "let us discuss on",
                     "shall we talk about",
                     "shall we discuss about",
                     "shall we talk on",
                     "shall we discuss on",
                     "can we talk about",
                     "can we discuss about",
                     "can we talk on",
                     "can we discuss on",
                     "can you talk about",
                     "can you discuss about",
                     "can you talk on",
                     "can you discuss on",
                     "tell me more about"
                    ' Set before CHECKWORD, so it holds even when the ASKTELLME list does not
                    ' match.
                    blnSearchTopic = True
                    CHECKWORD("CONTAINWORDS_ASKTELLME", mstrFilterInput)
                    If mblnReply = True Then
                        strCategory = "ASKTELLMEABOUT"
                    End If
            End Select
        End If

        ' mstrReply is not cleared in this method. If it already holds text while mblnReply is
        ' False, the search stops and goes straight to PROCESS_ASK_END. This same check is
        ' repeated before each later stage.
        If mblnReply = False Then
            If mstrReply = "" Then
            Else
                GoTo PROCESS_ASK_END
            End If
            If intWordCount >= 3 Then
                ' Three-word openers. The order of CHECKWORD calls within each case is a priority
                ' order, and the first list that sets mblnReply decides the category.
                Select Case mastrWord(0) & " " & mastrWord(1) & " " & mastrWord(2)
                    '"why am i"
                    '"why am me"
                    '"why am my"
                    '"why am mine"
                    '"why am myself"
                    '
                    '"why is i"
                    '"why is me"
                    '"why is my"
                    '"why is mine"
                    '"why is myself"
                    '
                    '"why are i"
                    '"why are me"
                    '"why are my"
                    '"why are mine"
                    '"why are myself"   
                    '
                    '"why do i" 
                    '"why do me"
                    '"why do my"
                    '"why do mine"
                    '"why do myself"      
                    '
                    '"why does i"
                    '"why does me"
                    '"why does my"
                    '"why does mine"
                    '"why does myself"
                    Case "why am i",
                         "why am me",
                         "why am my",
                         "why am mine",
                         "why am myself",
                         "why is i",
                         "why is me",
                         "why is my",
                         "why is mine",
                         "why is myself",
                         "why are i",
                         "why are me",
                         "why are my",
                         "why are mine",
                         "why are myself",
                         "why do i",
                         "why do me",
                         "why do my",
                         "why do mine",
                         "why do myself",
                         "why does i",
                         "why does me",
                         "why does my",
                         "why does mine",
                         "why does myself"
                        ' A bare three-word phrase with nothing after it is not sent to CHECKWORD
                        ' and falls through to the shorter tables.
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKWHYSELF", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHYSELF"
                            End If
                        End If
                    ' Tries ASKTELLME, then ASKAREWHYYOU, then ASKYOUOBJ. Each later list is
                    ' checked only if the earlier ones missed.
                    Case "are you interested",
                         "is you interested"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKTELLME", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKTELLMEABOUT"
                            End If
                            If mblnReply = False Then
                                CHECKWORD("CONTAINWORDS_ASKAREWHYYOU", mstrFilterInput)
                                If mblnReply = True Then
                                    strCategory = "ASKAREWHYYOU"
                                End If
                            End If
                            If mblnReply = False Then
                                CHECKWORD("CONTAINWORDS_ASKYOUOBJ", mstrFilterInput)
                                If mblnReply = True Then
                                    strCategory = "ASKYOUOBJ"
                                End If
                            End If
                        End If
                    '"why am you"
                    '"why is you"
                    '"why are you"
                    Case "why am you",
                         "why is you",
                         "why are you"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKAREWHYYOU", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKAREWHYYOU"
                            End If
                            If mblnReply = False Then
                                CHECKWORD("CONTAINWORDS_ASKYOUOBJ", mstrFilterInput)
                                If mblnReply = True Then
                                    strCategory = "ASKYOUOBJ"
                                End If
                            End If
                        End If
                    '"why am he"
                    '"why is he"
                    '"why are he"
                    '
                    '"why am him"
                    '"why is him"
                    '"why are him"
                    '
                    '"why am she"
                    '"why is she"
                    '"why are she"
                    '
                    '"why am her"
                    '"why is her"
                    '"why are her"
                    '
                    '"why am they"
                    '"why is they"
                    '"why are they"
                    '
                    '"why am others"
                    '"why is others"
                    '"why are others"
                    Case "why am he",
                         "why is he",
                         "why are he",
                         "why am him",
                         "why is him",
                         "why are him",
                         "why am she",
                         "why is she",
                         "why are she",
                         "why am her",
                         "why is her",
                         "why are her",
                         "why am they",
                         "why is they",
                         "why are they",
                         "why am others",
                         "why is others",
                         "why are others"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKWHY", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHY"
                            End If
                        End If
                    '"why do you"
                    '"why does you"
                    Case "why do you",
                         "why does you"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKAREWHYYOU", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKAREWHYYOU"
                            End If
                        End If
                    '"why do he"
                    '"why does he"
                    '
                    '"why do him"
                    '"why does him"
                    '
                    '"why do she"
                    '"why does she"
                    '
                    '"why do her"
                    '"why does her"
                    '
                    '"why do they"
                    '"why does they"
                    '
                    '"why do others"
                    '"why does others"
                    '
                    '"why do them"
                    '"why does them"
                    Case "why do he",
                         "why does he",
                         "why do him",
                         "why does him",
                         "why do she",
                         "why does she",
                         "why do her",
                         "why does her",
                         "why do they",
                         "why does they",
                         "why do others",
                         "why does others",
                         "why do them",
                         "why does them"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKWHY", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHY"
                            End If
                        End If
                    '"why cant i"
                    '"why cant me"  
                    '"why cant myself"  
                    '"why cant mine"  
                    '
                    '"why dont i" 
                    '"why dont me"   
                    '"why dont myself"   
                    '"why dont mine"   
                    '  
                    '"why doesnt i"
                    '"why doesnt me"
                    '"why doesnt myself"
                    '"why doesnt mine"
                    Case "why cant i",
                         "why cant me",
                         "why cant myself",
                         "why cant mine",
                         "why dont i",
                         "why dont me",
                         "why dont myself",
                         "why dont mine",
                         "why doesnt i",
                         "why doesnt me",
                         "why doesnt myself",
                         "why doesnt mine"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKCANSELF", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKCANSELF"
                            End If
                        End If
                    '"why cant you"
                    '"why cant your"
                    Case "why cant you",
                         "why cant your",
                         "why dont you",
                         "why dont your",
                         "why doesnt you",
                         "why doesnt your"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKCANYOU", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKCANYOU"
                            End If
                        End If
                    '"why cant he"
                    '"why cant him"
                    '
                    '"why cant she"
                    '"why cant her"
                    '
                    '"why cant they"
                    '"why cant others"
                    '
                    '"why cant them"
                    '  
                    '"why dont he" 
                    '"why dont him"
                    '
                    '"why dont she"
                    '"why dont her"
                    '
                    '"why dont they"
                    '"why dont others"
                    '
                    '"why dont them"
                    '  
                    '"why doesnt he"
                    '"why doesnt him"
                    '
                    '"why doesnt she"
                    '"why doesnt her"
                    '
                    '"why doesnt they"
                    '"why doesnt others"
                    '
                    '"why doesnt them"
                    Case "why cant he",
                         "why cant him",
                         "why cant she",
                         "why cant her",
                         "why cant they",
                         "why cant others",
                         "why cant them",
                         "why dont he",
                         "why dont him",
                         "why dont she",
                         "why dont her",
                         "why dont they",
                         "why dont others",
                         "why dont them",
                         "why doesnt he",
                         "why doesnt him",
                         "why doesnt she",
                         "why doesnt her",
                         "why doesnt they",
                         "why doesnt others",
                         "why doesnt them"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKWHY", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHY"
                            End If
                        End If
                    '"do you want"
                    '"do you desire"
                    '"do you like"
                    '"do you need"
                    '"do you require"
                    '
                    '"does you want"
                    '"does you desire"
                    '"does you like"
                    '"does you need"
                    '"does you require"
                    '
                    '"will you want"
                    '"will you desire"
                    '"will you like"
                    '"will you need"
                    '"will you require"
                    '
                    '"would you want"
                    '"would you desire"
                    '"would you like"
                    '"would you need"
                    '"would you require"
                    '
                    '"may you want"
                    '"may you desire"
                    '"may you like"
                    '"may you need"
                    '"may you require"
                    '
                    '"might you want"
                    '"might you desire"
                    '"might you like"
                    '"might you need"
                    '"might you require"
                    '
                    '"shall you want"
                    '"shall you desire"
                    '"shall you like"
                    '"shall you need"
                    '"shall you require"
                    ' 
                    '"should you want"
                    '"should you desire"
                    '"should you like"
                    '"should you need"
                    '"should you require"
                    Case "do you want",
                         "do you desire",
                         "do you like",
                         "do you need",
                         "do you require",
                         "does you want",
                         "does you desire",
                         "does you like",
                         "does you need",
                         "does you require",
                         "will you want",
                         "will you desire",
                         "will you like",
                         "will you need",
                         "will you require",
                         "would you want",
                         "would you desire",
                         "would you like",
                         "would you need",
                         "would you require",
                         "may you want",
                         "may you desire",
                         "may you like",
                         "may you need",
                         "may you require",
                         "might you want",
                         "might you desire",
                         "might you like",
                         "might you need",
                         "might you require",
                         "shall you want",
                         "shall you desire",
                         "shall you like",
                         "shall you need",
                         "shall you require",
                         "should you want",
                         "should you desire",
                         "should you like",
                         "should you need",
                         "should you require"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKDOYOULIKEWANT", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKDOYOULIKEWANT"
                            End If
                        End If
                    '"do you have"
                    '"would you have"
                    '"does you have"
                    '"will you have"
                    '"have you got"
                    Case "do you have",
                         "would you have",
                         "does you have",
                         "will you have",
                         "have you got"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKDOYOUHAVE", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKDOYOUHAVE"
                            End If
                        End If

                    '"do you know"
                    '"will you know"
                    '"may you know"
                    '"might you know"
                    Case "do you know",
                         "will you know",
                         "may you know",
                         "might you know"
                        ' "do you know" tries ASKCANYOU before ASKWHAT and ASKWHO, while "do you
                        ' understand" below tries ASKWHAT first.
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKCANYOU", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKCANYOU"
                            End If
                            If mblnReply = False Then
                                CHECKWORD("CONTAINWORDS_ASKWHAT", mstrFilterInput)
                                If mblnReply = True Then
                                    strCategory = "ASKWHAT"
                                End If
                            End If
                            If mblnReply = False Then
                                CHECKWORD("CONTAINWORDS_ASKWHO", mstrFilterInput)
                                If mblnReply = True Then
                                    strCategory = "ASKWHO"
                                End If
                            End If
                        End If
                    '"do you understand"
                    '"will you understand"
                    '"may you understand"
                    '"might you understand"
                    Case "do you understand",
                         "will you understand",
                         "may you understand",
                         "might you understand"
                        If intWordCount >= 4 Then
                            CHECKWORD("CONTAINWORDS_ASKWHAT", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHAT"
                            End If
                            If mblnReply = False Then
                                CHECKWORD("CONTAINWORDS_ASKCANYOU", mstrFilterInput)
                                If mblnReply = True Then
                                    strCategory = "ASKCANYOU"
                                End If
                            End If
                        End If
                    '"tell me about"
                    '"tell me on"
                    '"let us discuss"
                    '"let us explore"
                    '"can you discuss"
                    '"can you talk"
                    '"can we discuss"
                    '"can we talk"
                    '"shall we discuss"
                    Case "tell me about",
                         "tell me on",
                         "let us discuss",
                         "let us explore",
                         "can you discuss",
                         "can you talk",
                         "can we discuss",
                         "can we talk",
                         "shall we discuss"
                        ' Same tell-me handling as the four-word table, with ASKWHAT and ASKWHO as
                        ' further fallbacks.
                        If intWordCount >= 4 Then
                            blnSearchTopic = True
                            CHECKWORD("CONTAINWORDS_ASKTELLME", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKTELLMEABOUT"
                            End If
                            If mblnReply = False Then
                                CHECKWORD("CONTAINWORDS_ASKWHAT", mstrFilterInput)
                                If mblnReply = True Then
                                    strCategory = "ASKWHAT"
                                End If
                            End If
                            If mblnReply = False Then
                                CHECKWORD("CONTAINWORDS_ASKWHO", mstrFilterInput)
                                If mblnReply = True Then
                                    strCategory = "ASKWHO"
                                End If
                            End If
                        End If
                End Select
            End If

            If mblnReply = False Then
                If mstrReply = "" Then
                Else
                    GoTo PROCESS_ASK_END
                End If

                ' The If() keeps a one-word input from indexing past the array. Such input becomes
                ' "word " with a trailing space and matches no case here.
                Select Case mastrWord(0) & " " & If(intWordCount >= 2, mastrWord(1), "")
                    '"am i"
                    '"are i"
                    '"is i"
                    '"do i"
                    '"does i"
                    '"do me"
                    '"does me"
                    Case "am i",
                         "are i",
                         "is i",
                         "do i",
                         "does i",
                         "do me",
                         "does me"
                        If intWordCount >= 3 Then
                            CHECKWORD("CONTAINWORDS_ASKSELF", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKSELF"
                            End If
                        End If
                    '"am you"
                    '"are your"
                    '"is your"
                    '"is you"
                    '"are you"
                    '"will you"
                    '"shall you"
                    Case "am you",
                         "are your",
                         "is your",
                         "is you",
                         "are you",
                         "will you",
                         "shall you"
                        ' Unlike the other cases, ASKYOUOBJ is checked even when ASKAREWHYYOU
                        ' already matched. The label changes to the Supercede form only when
                        ' mblnOverwrite is set, so if only ASKYOUOBJ matches and mblnOverwrite is
                        ' False, strCategory stays empty.
                        If intWordCount >= 3 Then
                            CHECKWORD("CONTAINWORDS_ASKAREWHYYOU", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKAREWHYYOU"
                            End If
                            CHECKWORD("CONTAINWORDS_ASKYOUOBJ", mstrFilterInput)
                            If mblnReply = True Then
                                If mblnOverwrite = True Then
                                    strCategory = "ASKYOUOBJ-Supercede(" & strCategory & ")"
                                End If
                            End If
                        End If
                    '"am he"
                    '"are he"
                    '"is he"
                    '"do he"
                    '"does he"
                    '"am him"
                    '"are him"
                    '"is him"
                    '"do him"
                    '"does him"
                    '
                    '"am she"
                    '"are she"
                    '"is she"
                    '"do she"
                    '"does she"
                    '"am her"
                    '"are her"
                    '"is her"
                    '"do her"
                    '"does her"
                    '
                    '"am they"
                    '"are they"
                    '"is they"
                    '"do they"
                    '"does they"
                    '"am them"
                    '"are them"
                    '"is them"
                    '"do them"
                    '"does them"
                    '
                    '"am others"
                    '"are others"
                    '"is others"
                    '"do others"
                    '"does others"
                    Case "am he",
                         "are he",
                         "is he",
                         "do he",
                         "does he",
                         "am him",
                         "are him",
                         "is him",
                         "do him",
                         "does him",
                         "am she",
                         "are she",
                         "is she",
                         "do she",
                         "does she",
                         "am her",
                         "are her",
                         "is her",
                         "do her",
                         "does her",
                         "am they",
                         "are they",
                         "is they",
                         "do they",
                         "does they",
                         "am them",
                         "are them",
                         "is them",
                         "do them",
                         "does them",
                         "am others",
                         "are others",
                         "is others",
                         "do others",
                         "does others"
                        ' Third-person two-word openers get no category of their own. They fall
                        ' through to the single-word and general ASK checks below.
                        mblnReply = False
                    '"can i" 
                    '"can me" 
                    '"can my" 
                    '"can mine" 
                    '"can myself" 
                    '
                    '"shall i" 
                    '"shall me" 
                    '"shall my" 
                    '"shall mine" 
                    '"shall myself" 
                    '
                    '"may i" 
                    '"will i" 
                    Case "can i",
                         "can me",
                         "can my",
                         "can mine",
                         "can myself",
                         "shall i",
                         "shall me",
                         "shall my",
                         "shall mine",
                         "shall myself",
                         "may i",
                         "will i"
                        If intWordCount >= 3 Then
                            CHECKWORD("CONTAINWORDS_ASKCANSELF", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKCANSELF"
                            End If
                        End If
                        ' When "can i"-style input finds no category, a reply is built by echoing
                        ' the words after the first two. mblnReply stays False, so the later
                        ' checks see a non-empty mstrReply and jump to PROCESS_ASK_END, where
                        ' mintReplyNotFound goes up a second time. STANDARDREPLY is then skipped
                        ' because mstrReply is no longer empty, and the echo is kept as the reply.
                        If mblnReply = False Then
                            mintReplyNotFound = mintReplyNotFound + 1
                            ' Needs at least one word after the two-word opener. With exactly "can
                            ' i" the miss is counted but no echo reply is built.
                            If intWordCount > 2 Then
                                For intWord = 2 To mastrWord.GetUpperBound(0)
                                    strBuilder = strBuilder & mastrWord(intWord) & " "
                                Next
                                ' The order of replacements matters: "you are" and "your" must be
                                ' swapped before the bare "you", or they would come out as "me
                                ' are" and "mer". Example: "can i help you" gives "help you ",
                                ' then "help me", then "Probably you can help me, if you tried
                                ' hard enough." Replace works on substrings, so "you" inside a
                                ' longer word is swapped too.
                                strBuilder = strBuilder.Replace("you are", "i am")
                                strBuilder = strBuilder.Replace("your", "my")
                                strBuilder = strBuilder.Replace("you", "me")
                                strBuilder = Trim(strBuilder)
                                mstrReply = "Probably you can " & strBuilder & ", if you tried hard enough."
                            End If
                        End If

                    '"can you" 
                    '"can your"
                    '"do you"
                    '"does you"
                    Case "can you",
                         "can your",
                         "do you",
                         "does you"
                        If intWordCount >= 3 Then
                            CHECKWORD("CONTAINWORDS_ASKCANYOU", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKCANYOU"
                            End If
                        End If
                    '"can we"
                    '"can us"
                    '"shall we"
                    '"shall us"
                    '"let us"
                    '"let we"
                    Case "can we",
                         "can us",
                         "shall we",
                         "shall us",
                         "let us",
                         "let we"
                        If intWordCount >= 3 Then
                            CHECKWORD("CONTAINWORDS_ASKCANYOU", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKCANYOU"
                            End If
                        End If
                    Case "have you"
                        If intWordCount >= 3 Then
                            CHECKWORD("CONTAINWORDS_ASKDOYOUHAVE", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKDOYOUHAVE"
                            End If
                        End If
                    Case "why you",
                         "why your"
                        If intWordCount >= 3 Then
                            CHECKWORD("CONTAINWORDS_ASKAREWHYYOU", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKAREWHYYOU"
                            End If
                            If mblnReply = False Then
                                CHECKWORD("CONTAINWORDS_ASKCANYOU", mstrFilterInput)
                                If mblnReply = True Then
                                    strCategory = "ASKCANYOU"
                                End If
                            End If
                        End If
                    Case "why i",
                         "why me",
                         "why my",
                         "why mine",
                         "why myself"
                        If intWordCount >= 3 Then
                            CHECKWORD("CONTAINWORDS_ASKWHYSELF", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHYSELF"
                            End If
                        End If
                    Case "tell me"
                        If intWordCount >= 3 Then
                            blnSearchTopic = True
                            CHECKWORD("CONTAINWORDS_ASKTELLME", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKTELLMEABOUT"
                            End If
                        End If
                End Select
            End If

            If mblnReply = False Then
                If mstrReply = "" Then
                Else
                    GoTo PROCESS_ASK_END
                End If
                ' mastrWord(0) always exists, so no length guard is needed for the Select itself.
                Select Case mastrWord(0)
                    ' "what" and "explain" try ASKWHAT first, then ASKWHO. The ASKWHO fallback
                    ' sits outside the intWordCount >= 2 guard, so a lone "what" still reaches it.
                    Case "what", "explain"
                        If intWordCount >= 2 Then
                            CHECKWORD("CONTAINWORDS_ASKWHAT", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHAT"
                            End If
                        End If
                        If mblnReply = False Then
                            CHECKWORD("CONTAINWORDS_ASKWHO", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHO"
                            End If
                        End If
                    Case "who"
                        If intWordCount >= 2 Then
                            CHECKWORD("CONTAINWORDS_ASKWHO", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHO"
                            End If
                            If mblnReply = False Then
                                CHECKWORD("CONTAINWORDS_ASKWHAT", mstrFilterInput)
                                If mblnReply = True Then
                                    ' A "who" question that matches the ASKWHAT list is labelled
                                    ' ASKWHATOBJ, not ASKWHAT. The label is only used in the
                                    ' display log.
                                    strCategory = "ASKWHATOBJ"
                                End If
                            End If
                        End If
                    Case "when"
                        If intWordCount >= 2 Then
                            CHECKWORD("CONTAINWORDS_ASKWHEN", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHEN"
                            End If
                        End If
                    Case "where"
                        If intWordCount >= 2 Then
                            CHECKWORD("CONTAINWORDS_ASKWHERE", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHERE"
                            End If
                        End If
                    Case "why"
                        If intWordCount >= 2 Then
                            CHECKWORD("CONTAINWORDS_ASKWHY", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKWHY"
                            End If
                        End If
                    Case "how"
                        If intWordCount >= 2 Then
                            CHECKWORD("CONTAINWORDS_ASKHOW", mstrFilterInput)
                            If mblnReply = True Then
                                strCategory = "ASKHOW"
                            End If
                        End If
                End Select
            End If
            If mblnReply = False Then
                If mstrReply = "" Then
                Else
                    GoTo PROCESS_ASK_END
                End If
                If mblnReply = False Then
                    ' General ask list, used when no opener-specific list matched.
                    CHECKWORD("CONTAINWORDS_ASK", mstrFilterInput)
                    If mblnReply = True Then
                        strCategory = "ASK"
                    End If
                End If
            End If
            If mblnReply = False Then
                If mstrReply = "" Then
                Else
                    GoTo PROCESS_ASK_END
                End If
                ' ASKTELLME is tried on the whole input as a last resort, but only when no tell-me
                ' phrase already ran that same check.
                If blnSearchTopic = False Then
                    CHECKWORD("CONTAINWORDS_ASKTELLME", mstrFilterInput)
                    If mblnReply = True Then
                        strCategory = "ASKTELLMEABOUT"
                    End If
                End If
            End If
        End If 'If mblnReply = False Then
' Every early exit from the stages above lands here.
PROCESS_ASK_END:

        ' A new topic was already raised, so nothing more is done. The flag is left set here and
        ' only cleared on the reply path below.
        If mblnRaiseNewTopic = True Then
            Return
        End If

        ' No category matched. The miss is counted, then the start-words, end-words and
        ' contain-word procedures are tried in that order, and the first to set mblnReply ends the
        ' method.
        If mblnReply = False Then
            mintReplyNotFound = mintReplyNotFound + 1
            PROCESS_STARTWITHWORDS_REPLY()
            If mblnReply = True Then
                Return
            End If
            PROCESS_ENDWITHWORDS_REPLY()
            If mblnReply = True Then
                Return
            End If
            PROCESS_CONTAINWORD_REPLY()
            If mblnReply = True Then
                Return
            End If
            ' After five counted misses the assistant changes the subject instead of giving a
            ' standard reply. The counter is not reset in this method.
            If mintReplyNotFound >= 5 Then
                mblnReply5NotFound = True
                RaiseNewTopic()
                Return
            End If

            ' Only fills in a standard reply when nothing has set reply text yet. Reply text already
            ' set, such as the "can i" echo, is marked as the sentence's answer so it is kept.
            If mstrReply = "" Then
                STANDARDREPLY()
            Else
                mblnReply = True
            End If
            ' Logs the miss together with the current reply ID.
            mstrDisplayAllType = mstrDisplayAllType & "NotFoundAsk" & "[" & mintReplyID & "]"
        Else
            'New-2010-02-09
            If mblnSearchTopic = True Then
                ' The current reply ID and text are kept in the temp fields so they are still
                ' available after RaiseNewTopic runs.
                mintTempReplyID = mintReplyID
                mstrTempReply = mstrReply
                RaiseNewTopic()
            End If
            ' The raise-new-topic flag is consumed here, and in that case the usual start-words
            ' check and log entry are skipped.
            If mblnRaiseNewTopic = True Then
                mblnRaiseNewTopic = False
            Else
                ' Runs after a category has already matched. Its mblnOverwrite result decides
                ' whether the log records the category or a StartWithWords supersession of it.
                CHECKWORD("STARTWITHWORDS", mstrFilterInput)
                If mblnOverwrite = False Then
                    mstrDisplayAllType = mstrDisplayAllType & strCategory & "[" & mintReplyID & "]"
                Else
                    mstrDisplayAllType = mstrDisplayAllType & "StartWithWords-Supercede(" & strCategory & ")" & "[" & mintReplyID & "]"
                End If
            End If
        End If
    End Sub

End Class
