''' <summary>
''' Each reply stage of PROCESSINPUT, driven by Enter in the input box on the shipped databases.
''' </summary>
Public Class ChatTests

    ''' <summary>
    ''' xUnit makes a new instance per test, so each test chats with its own fresh form.
    ''' </summary>
    Private ReadOnly mfrm As frmMain = NewChat()

    Private Function LastTag() As String
        ' Splitting on both CRLF and LF and dropping empty entries makes the last element the tag
        ' of the newest reply, whichever line ending the debug box holds.
        Dim astrLines() As String = mfrm.txtDebug.Text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Return astrLines.Last()
    End Function

    ''' <summary>
    ''' How many different answers a line gets when said vintTries times.
    ''' </summary>
    Private Function DistinctReplies(ByVal vstrInput As String, ByVal vintTries As Integer) As Integer
        ' A set keeps only distinct texts, so the count measures variety: thirty greetings that
        ' cycle through three replies give 3.
        Dim lstReplies As New HashSet(Of String)
        For intTry As Integer = 1 To vintTries
            lstReplies.Add(Say(mfrm, vstrInput))
        Next
        Return lstReplies.Count
    End Function

    ''' <summary>
    ''' Five lines that nothing matches, enough to raise a topic.
    ''' </summary>
    Private Sub SayFiveMisses()
        For intMiss As Integer = 1 To 5
            Say(mfrm, "xyzzy")
        Next
    End Sub

    ''' <summary>
    ''' Each row holds an input, the tag of the stage that must answer it, and a fragment of the
    ''' reply. The tag proves which stage answered, not just what was said; "NotFoundAsk[" is left
    ''' open because the row does not fix its id.
    ''' </summary>
    <Theory>
    <InlineData("who is your best friend", "LearnBase[1001]", "My best friend is you, Ann!")>
    <InlineData("hello", "ExactWord[100]", "Ann")>
    <InlineData("what time is it", "Contain3Words[102]", "It is ")>
    <InlineData("what is the date today", "Contain2Words[103]", "Today is ")>
    <InlineData("are you a robot", "Start&EndWithWords[104]", "Yes, I am a chatbot made by Ann Smith.")>
    <InlineData("maybe later", "StartWithWords[105]", "You do not sound very sure.")>
    <InlineData("that was funny", "EndWithWords[108]", "I am glad you find it funny.")>
    <InlineData("computer games are fun", "ContainWords[109]", "Do computers worry you?")>
    <InlineData("what is your name", "ASKWHAT[128]", "My name is Robby.")>
    <InlineData("can you dance", "ASKCANYOU[125]", "I cannot dance, I have no legs.")>
    <InlineData("can i help you", "NotFoundAsk[", "Probably you can help me, if you tried hard enough.")>
    <InlineData("why am i sad", "ASKWHYSELF[136]", "Perhaps you are sad because you need a friend.")>
    <InlineData("tell me about yourself", "ASKTELLMEABOUT[137]", "I am Robby, a robot who lives in Global City.")>
    <InlineData("i like music", "Person[145]", "Music is wonderful. Do you play an instrument?")>
    <InlineData("i am feeling sad", "Person[143]", "I am sorry to hear that you are sad.")>
    <InlineData("he is my brother", "Person[149]", "Tell me more about your brother.")>
    <InlineData("i feel glad", "Person[180]", "It is nice that you feel glad.")>
    <InlineData("i think my dog hates me", "Person[141]", "Why do you think your dog hates you?")>
    Public Sub EachStageAnswersFromItsTable(ByVal vstrInput As String, ByVal vstrTag As String, ByVal vstrReply As String)
        Dim strChat As String = Say(mfrm, vstrInput)
        Assert.Contains(vstrReply, strChat)
        Assert.Contains(vstrTag, LastTag())
    End Sub

    <Fact>
    Public Sub PlaceholdersAreFilled()
        ' The date placeholder is filled as dd MMM yyyy and the time placeholder as hh:mm tt, both
        ' followed by the user's name or a full stop.
        Assert.Contains("Today is " & Format(DateTime.Today, "dd MMM yyyy") & ".", Say(mfrm, "what is the date today"))
        Assert.Contains("It is " & Format(Date.Now, "hh:mm tt") & " now, Ann.", Say(mfrm, "what time is it"))
    End Sub

    <Fact>
    Public Sub CorrectionsRunBeforeMatching()
        ' The misspelled word must be corrected before matching for the Person stage to find
        ' "music".
        Assert.Contains("Music is wonderful.", Say(mfrm, "i luv music"))
        ' The concatenation runs Say before LastTag, so the tag read is the one for this line;
        ' "hmm hello" still reaches the exact-word match for "hello".
        Assert.Contains("ExactWord[100]", Say(mfrm, "hmm hello") & LastTag())
    End Sub

    <Fact>
    Public Sub FollowUpsAnswerTheLastReplysConditions()
        ' Right after start, a bare "yes" answers the conditions of the last reply shown.
        Assert.Contains("Good to hear.", Say(mfrm, "yes"))
        For Each astrCase() As String In {({"yes", "What instrument do you play?"}), ({"no", "You could learn one"}),
                                        ({"why", "Because music needs someone"}), ({"really", "Yes, I really mean it."}),
                                        ({"go on", "Playing an instrument trains"})}
            ' Each case first makes the music reply the last one, so its Yes, No, Why, Really and
            ' Go on follow-ups can each be reached in turn.
            Say(mfrm, "i like music")
            Assert.Contains(astrCase(1), Say(mfrm, astrCase(0)))
        Next
    End Sub

    <Fact>
    Public Sub WordSeekAnswersAfterAReplyThatSeeks()
        Assert.Contains("Do you have any pets?", Say(mfrm, "i love animals"))
        Assert.Contains("Cats are very independent.", Say(mfrm, "i have a cat"))
        ' The tag names both the seek row and the reply it led to.
        Assert.Contains("SeekFound[SeekID:1,ReplyID:151]", LastTag())
    End Sub

    <Fact>
    Public Sub OneOfSeveralRepliesIsPicked()
        ' Replies are picked at random, so the test relies on thirty tries reaching all three
        ' greetings.
        Assert.Equal(3, DistinctReplies("hello", 30))
    End Sub

    <Fact>
    Public Sub LogicStoresAUserFactThatIsAskedForUntilKnown()
        ' Asked before the fact is known, the bot asks for it; once the user states it, the fact
        ' is stored and given back.
        Assert.Contains("What do you do for a living?", Say(mfrm, "what is my job"))
        Assert.Contains("Teaching is a noble job, Ann.", Say(mfrm, "i am a teacher"))
        Assert.Contains("You told me you are a teacher.", Say(mfrm, "what is my job"))
    End Sub

    <Fact>
    Public Sub SearchTopicJoinsTheTopicReply()
        Assert.Contains("Football? I know a little about it. Football is the most popular sport in the world.", Say(mfrm, "tell me about football"))
        ' A searched topic joins two replies, and the tag records both ids with a plus between
        ' them.
        Assert.Contains("RaiseTopic[138+170]", LastTag())
    End Sub

    <Fact>
    Public Sub ReplyModeDrawsFromItsCategory()
        ' Each radio button picks one reply category and is unchecked afterwards, so only one mode
        ' is on at a time; radAll then draws from all four, so forty jokes must show four distinct
        ' replies.
        For Each objCase In {(mfrm.radStandard, "I do not know many jokes."), (mfrm.radRude, "You are the joke."),
                             (mfrm.radHumour, "It was programmed to."), (mfrm.radWisdom, "Laughter is the best medicine.")}
            objCase.Item1.Checked = True
            Assert.Contains(objCase.Item2, Say(mfrm, "joke"))
            objCase.Item1.Checked = False
        Next
        mfrm.radStandard.Checked = True
        ' Standard mode still lets a Person match answer.
        Assert.Contains("It is nice that you feel glad.", Say(mfrm, "i feel glad"))
        mfrm.radStandard.Checked = False
        mfrm.radAll.Checked = True
        Assert.Equal(4, DistinctReplies("joke", 40))
    End Sub

    <Fact>
    Public Sub TheUsersWordsAreEchoedWithEachPersonSwappedOnce()
        ' "you" becomes "me" and "me" becomes "you" only once each, so the second swap does not
        ' undo the first; a bare "i think" is echoed as "it".
        Assert.Contains("Why do you think me like you?", Say(mfrm, "i think you like me"))
        Assert.Contains("Why do you think it?", Say(mfrm, "i think"))
    End Sub

    <Fact>
    Public Sub AFollowUpWhoseReplyIdHasNoRowsAddsNoReply()
        ' Every reply's yes id now points at an id with no rows, so the follow-up adds an empty
        ' reply line while the tag still records the id.
        RunSql("Learn", "UPDATE tblReply SET CondYesID = 4242")
        Say(mfrm, "who is your best friend")
        Assert.Equal("Ann:yes" & vbCrLf & "Robby:  " & vbCrLf & vbCrLf, Say(mfrm, "yes"))
        Assert.Contains("YesFound[4242]", LastTag())
    End Sub

    <Fact>
    Public Sub ATopicIsRaisedFromManyRowsOfTheModeAndFromNone()
        mfrm.radStandard.Checked = True
        ' Twenty-one extra topic rows are added; the fifth miss must raise one of them or a
        ' shipped topic. With the table emptied, a topic is still raised, tagged with 0.
        RunSql("Reply", String.Concat(Enumerable.Range(1, 21).Select(Function(i) "INSERT INTO tblReplyTopic (ReplyID, ReplyText) VALUES (0, 'Topic " & i & ".');")))
        SayFiveMisses()
        Assert.Matches("Topic \d+\.|Let us talk|Have you seen", mfrm.txtChat.Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Last())
        RunSql("Reply", "DELETE FROM tblReplyTopic")
        SayFiveMisses()
        Assert.Contains("RaiseTopic[0]", LastTag())
    End Sub

    <Fact>
    Public Sub TheDatabasesAreClosedAfterEachReply()
        Say(mfrm, "hello")
        ' The open handles of this process, read from /proc, must show no data file still open
        ' once a reply or a raised topic is done.
        Assert.Empty(OpenDataFiles())
        SayFiveMisses()
        Assert.Contains("RaiseTopic[0]", LastTag())
        Assert.Empty(OpenDataFiles())
    End Sub

    <Fact>
    Public Sub NameChangeGreetsAndIsUsedThenIsAlreadyKnown()
        ' The name is kept with a trailing space and is used in later replies; the same name again
        ' gets the already-known answer, and other phrasings also change it.
        Assert.Contains("Nice to meet you, Bob . I will call you that from now on.", Say(mfrm, "my name is Bob"))
        Assert.Contains("Thank you, Bob !", Say(mfrm, "you are clever"))
        Assert.Contains("You are already currently known to me as 'Bob '.", Say(mfrm, "call me Bob"))
        Assert.Contains("Nice to meet you, Carl .", Say(mfrm, "please call me Carl"))
        Assert.Contains("Nice to meet you, Dan .", Say(mfrm, "you may address me as Dan"))
    End Sub

    <Fact>
    Public Sub NothingMatchedGivesTheStandardReplyThenATopicOnTheFifth()
        ' Four misses in a row each get one of the standard replies; the fifth raises a topic
        ' instead.
        Dim astrStandard() As String = {"I see. Please go on.", "I am not sure I understand you, Ann.", "Can you say that in another way?"}
        For intMiss As Integer = 1 To 4
            Dim strChat As String = Say(mfrm, "xyzzy")
            Assert.Contains(astrStandard, Function(s) strChat.Contains(s))
            Assert.Contains("NotFoundFinal[", LastTag())
        Next
        Say(mfrm, "xyzzy")
        Assert.Contains("RaiseTopic[0]", LastTag())
    End Sub

    <Fact>
    Public Sub TheFifthMissRaisesTheUsersTopic()
        ' A topic word the user said earlier is remembered, and the fifth miss raises it, tagged
        ' NotInTopicList.
        Say(mfrm, "football is fun")
        SayFiveMisses()
        Assert.Contains("Football is the most popular sport in the world.", mfrm.txtChat.Text)
        Assert.Contains("RaiseTopic[NotInTopicList]", LastTag())
    End Sub

    <Fact>
    Public Sub BlankInputIsIgnoredAndSentencesAreJoined()
        ' Input of only spaces adds nothing to the chat.
        Assert.Equal("", Say(mfrm, "   "))
        ' Two sentences in one line are answered together on a single reply line.
        Assert.Matches("Robby:  (Hello Ann!|Hi there, Ann.|Greetings, Ann.) My name is Robby.", Say(mfrm, "hello. what is your name?"))
    End Sub

    <Fact>
    Public Sub HigherRankWins()
        ' Both words match, and the reply of the higher-ranked entry wins.
        Assert.Contains("Hate is a strong word.", Say(mfrm, "love and hate"))
    End Sub

    <Fact>
    Public Sub StartWordNeedsMoreThan99OverAContainMatch()
        ' The earlier question sets the previous stage to ASKWHAT, and then a start-word match
        ' overrides a contain match, as the Supercede tag shows.
        Say(mfrm, "what is your name")
        Assert.Contains("ASKWHAT[128]", LastTag())
        Assert.Contains("A clever person made me: Ann Smith.", Say(mfrm, "who made you"))
        Assert.Contains("StartWithWords-Supercede(ASKWHO)[107]", LastTag())
    End Sub

End Class
