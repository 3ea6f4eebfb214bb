Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'mstrCompName - Stores the name for the computer to be displayed in the txtChat textbox, normally
    '               it defaults to ELIZA:
    'e.g. ELIZA:Hi how can I help you?

    'EXAMPLE: mstrCompName = "ELIZA"
    '         DISPLAYTALK("Hi how can I help you?", "")


    'mstrUserInput - Holds the message or answer typed into the txtInput textbox
    '                at runtime.

    'EXAMPLE - User Types into the txtInput textbox: "Hi, I'm new on here, do you have a name?"
    '          There is a sub procedure call PROCESSINPUT() which takes what is in the txtInput
    '          textbox and loads it into mstrUserInput. The program then analyses what the
    '          user has typed in. Of course it could have put some garbage into the
    '          txtInput textbox. Therefore the program must respond to that.
    '          For a full explanation of the working of mstrUserInput see PROCESSINPUT()


    'mblnReply - is a flag. If a match is found in the topic data then mblnReply is set
    '            to True.


    'mblnRaiseNewTopic - Is a flag. The target of this is that new topics can be inserted
    '                    into the chat. mblnRaiseNewTopic can be true only if a certain
    '                    condition is met. The obvious defaults are that ELIZA cannot find
    '                    anything in her topic data that matches to what the user has typed in
    '                    i.e. ELIZA has come to a dead end, there is no subject matter left, 
    '                    no further reply can be made. In such a case she will introduce a 
    '                    random topic of her own. ELIZA will only introduce her own topic if 
    '                    : (a) there is no topic matches found at all;
    '                    : (b) either, or both of the following flags are true(i.e. mblnReply5NotFound =
    '                          - or - mblnSearchTopic = True)
    'EXAMPLE - 
    '                    mblnReply - True*
    '                    mblnSearchTopic - True*
    '                    mblnReply5NotFound - True*
    '                    mblnRaiseNewTopic - True*
    '                     *if any of these flags need to be True
    '                      for ELIZA to raise a new topic then they will be indicated
    '                      as such.


    'mblnSearchTopic - Is a special flag. If this flag is set to True it
    '                  triggers a subroutine which searches the topic data
    '                  file.
    'If the user types in something like: "Hmm, I don't know,I'm not sure about that,
    'i have no idea." ELIZA comes to a full stop. There is no topic data for "hmm"
    '"i don't know" etc. In such a situation, rather than just lingering, ELIZA
    'will search the topic data for something random to keep the conversation 
    'going. This is what this flag does


    'If the input is from the user contains a "question" then ELIZA
    'must respond in a different way than normal. In a natural answer
    'a question is usually followed by a question!!!


    'mstrTopicExtract - Will hold a single sentence which matches the
    '                   users response. This variable will then be 
    '                   used to find a reply for this sentence.

    'mintRank - a counter that increments everytime a match in the topic file
    '           has been made. This is used to weight a topic line match.
    '           The higher the match in the topic file the higher the weight
    '           will be for a particular reply



    'This array is only used to breakdown words to help find discrepencies

    ''' <summary>
    ''' Cleans one word of the word array in place; vintType picks which symbol rule runs (1 to
    ''' 15, listed below). An empty word returns at once and skips RECOMBINEWORDS. Every
    ''' non-empty word, whatever its type, ends in RECOMBINEWORDS, even when nothing changed.
    ''' </summary>
    Public Sub PROCESSWORD(ByVal vintWord As Integer, _
                           ByVal vintType As Integer)
        'This subroutine actually will extract unwanted stuff

        Dim lintTmpPos As Integer
        Dim lintTmpLength As Integer

        Dim lintPercentPos As Integer
        Dim lintLastPos As Integer
        Dim lstrAmount As String

        Dim lintAmpSign As Integer
        Dim lintAmpCt As Integer

        Dim lintLessPos As Integer
        Dim lintLessCt As Integer

        Dim lintMorePos As Integer
        Dim lintMoreCt As Integer

        Dim lintEqualPos As Integer
        Dim lintEqualCt As Integer

        Dim lintQTkChr As Integer

        Dim lintPlusPos As Integer
        Dim lintPlusCt As Integer
        Dim lintMinusPos As Integer
        Dim lintMinusCt As Integer
        Dim lintMultPos As Integer
        Dim lintMultCt As Integer
        Dim lintDivPos As Integer
        Dim lintDivCt As Integer


        'If there is nothing in the word, then exit this sub procedure
        If mastrWord(vintWord) = "" Then Exit Sub


        'vintType is passed into the subroutine to indicate the 
        'type of unwanted character which needs to be removed from mastrWord(vintWord)
        '1 - Specific Punctuation
        '2 - Special Characters
        '3 - currency
        '4 - weight
        '5 - & Changed to 'and'
        '6 - less than <
        '7 - more than >
        '8 - equal sign =
        '9 - comma ,
        '10 - Question Mark
        '11 - underscore _
        '12 - Plus Sign +
        '13 - Minus Sign -
        '14 - multiplication sign *
        '15 - Division Sign /

        Select Case vintType

            Case 1 'Specific Punctuation i.e. "., :; ..." etc., are all removed
                lintTmpLength = mastrWord(vintWord).Length

                For lintTmpPos = 1 To lintTmpLength
                    Select Case Asc(Mid(mastrWord(vintWord), lintTmpPos, 1))
                        ' The codes cover ! " # ' ( ) . : ; ? @ [ \ ] ^ _ ` and everything
                        ' from { upward. $ % & * + , - / < = > are not in the set, so cases 3
                        ' to 15 can still handle them. The apostrophe is in the set, so
                        ' "don't" becomes "don t".
                        Case 33 To 35, 39 To 41, 46, 58 To 59, 63, 64, 91 To 96, 123 To 255
                            ' Mid assignment swaps one character for one space, so the length
                            ' never changes and lintTmpLength stays a valid bound. A space is
                            ' not in the set, so each character is blanked at most once.
                            Mid(mastrWord(vintWord), lintTmpPos, 1) = " "
                            ' Setting the counter to 0 makes Next resume at 1, so the scan
                            ' restarts from the first character after every replacement.
                            lintTmpPos = 0
                    End Select
                Next lintTmpPos

                Call REMOVESPACES(mastrWord(vintWord))


            Case 2 'Special Characters i.e. x***, #@, %^@#$, %^ etc.. are removed
                ' The loop stops one short of the end on purpose. The last character is tested
                ' separately below against a different set.
                lintTmpLength = mastrWord(vintWord).Length - 1

                lintTmpPos = 1
                Do

                    ' Do...Loop While runs at least once, so a one-character word still has
                    ' position 1 checked even though lintTmpLength is 0.
                    Select Case Asc(Mid(mastrWord(vintWord), lintTmpPos, 1))
                        Case 33 To 35, 39 To 41, 46, 58 To 59, 63, 64, 91 To 96, 123 To 255
                            Mid(mastrWord(vintWord), lintTmpPos, 1) = " "
                            ' The counter goes to 0 and the increment below brings it back to
                            ' 1, restarting the scan as in case 1.
                            lintTmpPos = 0
                    End Select
                    lintTmpPos += 1
                Loop While lintTmpPos <= lintTmpLength

                lintTmpLength = mastrWord(vintWord).Length

                'Trims off any single special characters at the end of the word
                Select Case Asc(Mid(mastrWord(vintWord), lintTmpLength, 1))
                    ' This end-of-word set also blanks $ & * + , - . / < = > but not ! ? or %.
                    ' For example "hi?" keeps its "?" here, and case 10 removes it.
                    Case 34 To 36, 38 To 47, 58 To 62, 64, 91 To 96, 123 To 255
                        Mid(mastrWord(vintWord), lintTmpLength, 1) = " "
                End Select

                Call REMOVESPACES(mastrWord(vintWord))


            Case 3 'Currency
                'Removes any unwanted special characters when there is a currency present e.g. $word, $wo$rd$
                If mastrWord(vintWord) = "$" Then 'Change $ to a underscore
                    ' A lone "$" becomes "_". Case 11 trims a trailing underscore, which would
                    ' leave this word empty.
                    mastrWord(vintWord) = "_" ' these tokens will be cought at PROCESSINPUT
                    'no need to catch them in PROCESSTOPIC here
                Else
                    lintTmpPos = 0
                    ' A leading $ survives only when the rest is numeric. "$20" and "$5.00"
                    ' stay as they are, while "$word" becomes " word" before REMOVESPACES.
                    If Mid(mastrWord(vintWord), 1, 1) = "$" Then 'dealing with a prefix
                        lintTmpLength = mastrWord(vintWord).Length

                        ' Mid with a length past the end simply returns the rest of the word
                        ' after the $.
                        lstrAmount = Mid(mastrWord(vintWord), 2, lintTmpLength)

                        If IsNumeric(lstrAmount) = False Then
                            Mid(mastrWord(vintWord), 1) = " "
                            Call REMOVESPACES(mastrWord(vintWord))
                        End If
                    Else
                        If mastrWord(vintWord) = "" Then Exit Select
                        Do
                            ' IndexOf is zero-based and starts at the second character, hence
                            ' the +1 for Mid. The loop ends because every pass blanks the $ it
                            ' found.
                            lintTmpPos = mastrWord(vintWord).IndexOf("$", 1)
                            If lintTmpPos = -1 Then
                                Exit Do
                            Else
                                Mid(mastrWord(vintWord), lintTmpPos + 1) = " "
                                Call REMOVESPACES(mastrWord(vintWord))
                            End If
                        Loop
                    End If
                End If


            Case 4 'Weight %
                'Removes any unwanted special characters when there is a weight present e.g. %word, %wo%rd%
                'This is the same as case 3 excepts its a weight instead of currency
                If mastrWord(vintWord) = "%" Then 'Change % to a underscore
                    ' A lone "%" becomes "_", the same as the lone "$" in case 3.
                    mastrWord(vintWord) = "_"
                Else
                    lintPercentPos = 0
                    lintLastPos = mastrWord(vintWord).Length
                    ' A trailing % survives only after a number. "50%" stays, while "word%"
                    ' becomes "word " before REMOVESPACES.
                    If Mid(mastrWord(vintWord), lintLastPos) = "%" Then
                        lstrAmount = Mid(mastrWord(vintWord), 1, lintLastPos - 1)
                        If IsNumeric(lstrAmount) = False Then
                            Mid(mastrWord(vintWord), lintLastPos) = " "
                            Call REMOVESPACES(mastrWord(vintWord))
                        End If
                    Else
                        Do
                            ' Each % from the second character on is blanked in turn until
                            ' IndexOf returns -1.
                            lintPercentPos = mastrWord(vintWord).IndexOf("%", 1)
                            If lintPercentPos = -1 Then
                                Exit Do
                            Else
                                Mid(mastrWord(vintWord), lintPercentPos + 1) = " "
                                Call REMOVESPACES(mastrWord(vintWord))
                            End If
                        Loop
                    End If
                End If


            Case 5 ' & Sign
                ' The same pattern is used for & < > = + - * /: a lone symbol becomes its
                ' word. One symbol inside a word becomes the word padded with spaces. Two or
                ' more become plain spaces. No symbol leaves the word unchanged.
                If mastrWord(vintWord) = "&" Then 'change & to and
                    mastrWord(vintWord) = "and"
                Else
                    lintAmpCt = 0
                    'If in the case of frozen foods we wish to eliminate the & sign in groceries
                    'who wish to refer to this sort shop by its proper name i.e. 'frozen&meats or frozen & meats'
                    For lintAmpSign = 1 To mastrWord(vintWord).Length
                        If Mid(mastrWord(vintWord), lintAmpSign, 1) = "&" Then lintAmpCt += 1
                    Next

                    If lintAmpCt <> 0 Then
                        If lintAmpCt = 1 Then
                            ' "salt&pepper" becomes "salt and pepper". The padding spaces are
                            ' kept, since REMOVESPACES runs only in the multi-symbol branch.
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("&", " and ")
                        End If

                        If lintAmpCt > 1 Then
                            ' "a&b&c" becomes "a b c". The words are not inserted when the
                            ' symbol repeats.
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("&", " ")
                            Call REMOVESPACES(mastrWord(vintWord))
                        End If
                    End If
                End If


            Case 6 ' Less than 
                If mastrWord(vintWord) = "<" Then 'change < to less than

                    mastrWord(vintWord) = "less than"
                Else
                    lintLessCt = 0
                    'If in the case of a set of accounting books, clients who wish to refer 
                    'to a set as say 'basic<advanced or basic < advanced'
                    For lintLessPos = 1 To mastrWord(vintWord).Length
                        If Mid(mastrWord(vintWord), lintLessPos, 1) = "<" Then lintLessCt += 1
                    Next

                    If lintLessCt <> 0 Then
                        If lintLessCt = 1 Then
                            ' "1<2" becomes "1 less than 2". A leading symbol leaves a leading
                            ' space: "<5" becomes " less than 5".
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("<", " less than ")
                        End If

                        If lintLessCt > 1 Then
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("<", " ")
                            Call REMOVESPACES(mastrWord(vintWord))
                        End If
                    End If
                    'If a register goes off recording the amount of a product price against another 
                    'one that sold by weight the symbol for comparision "<" is required by the 
                    'programmer who configures the rules for the machine interface, the symbol is
                    'converted to less than (4-2-04)
                End If

            Case 7 ' More than > 
                If mastrWord(vintWord) = ">" Then 'change > to more than

                    mastrWord(vintWord) = "more than"
                Else
                    lintMoreCt = 0
                    'If in the case of a set of accounting books, clients who wish to refer 
                    'to a set as say 'basic>advanced etc.
                    For lintMorePos = 1 To mastrWord(vintWord).Length
                        If Mid(mastrWord(vintWord), lintMorePos, 1) = ">" Then lintMoreCt += 1
                    Next

                    If lintMoreCt <> 0 Then
                        If lintMoreCt = 1 Then
                            ' "3>1" becomes "3 more than 1".
                            mastrWord(vintWord) = mastrWord(vintWord).Replace(">", " more than ")
                        End If

                        If lintMoreCt > 1 Then
                            mastrWord(vintWord) = mastrWord(vintWord).Replace(">", " ")
                            Call REMOVESPACES(mastrWord(vintWord))
                        End If
                    End If


                    'If a register goes off recording the amount of a product price against another 
                    'one that sold by weight the symbol for comparision ">" is required by the 
                    'programmer who configures the rules for the machine interface, the symbol is
                    'converted to more than (4-2-04)
                End If

            Case 8 ' = sign
                If mastrWord(vintWord) = "=" Then 'change = to equal
                    mastrWord(vintWord) = "equal"
                Else
                    lintEqualCt = 0
                    'If in case of creative arts who create designs and fabrics with 
                    'patterns which reflect infinity say x = x arranged as xxxx or whatever
                    'they decide to produce for a living their clients my wish to refer to a set
                    'as say 'spirals=crosses and stripes=lovehearts etc.
                    For lintEqualPos = 1 To mastrWord(vintWord).Length
                        If Mid(mastrWord(vintWord), lintEqualPos, 1) = "=" Then lintEqualCt += 1
                    Next

                    If lintEqualCt <> 0 Then
                        If lintEqualCt = 1 Then
                            ' "x=y" becomes "x equal y".
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("=", " equal ")
                        End If

                        If lintEqualCt > 1 Then
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("=", " ")
                            Call REMOVESPACES(mastrWord(vintWord))
                        End If
                    End If
                End If

            Case 9 ' , comma
                For lintTmpPos = 1 To mastrWord(vintWord).Length

                    If Mid(mastrWord(vintWord), lintTmpPos, 1) = "," Then
                        ' Each comma becomes a space in place without REMOVESPACES, so "a,,b"
                        ' keeps both spaces.
                        Mid(mastrWord(vintWord), lintTmpPos, 1) = " "
                    End If

                Next lintTmpPos
            Case 10 ' Question Mark
                ' Only the last character is tested and only ! (33) or ? (63) are removed, so
                ' "why??" becomes "why?".
                lintQTkChr = Asc(Mid(mastrWord(vintWord), mastrWord(vintWord).Length, 1))
                If lintQTkChr = 33 OrElse lintQTkChr = 63 Then
                    Mid(mastrWord(vintWord), mastrWord(vintWord).Length, 1) = " "
                    mastrWord(vintWord) = Trim(mastrWord(vintWord))
                End If


                'this extract retains the choice in ELIZA which sometimes may
                'be in disguise e.g. who are you? - just because the user may 
                'type no question mark does not mean that Eliza should not extract
                'the existence of the query which has been implied

            Case 11
                'Locates a trailing 'underscore' or definitely
                'not wanted underscore
                If Mid(mastrWord(vintWord), mastrWord(vintWord).Length, 1) = "_" Then
                    ' Only one trailing underscore is removed; Trim then drops the space left
                    ' behind.
                    Mid(mastrWord(vintWord), mastrWord(vintWord).Length, 1) = " "
                End If
                mastrWord(vintWord) = Trim(mastrWord(vintWord))
            Case 12 ' + sign
                If mastrWord(vintWord) = "+" Then 'change + to plus
                    mastrWord(vintWord) = "plus"
                Else
                    lintPlusCt = 0
                    For lintPlusPos = 1 To mastrWord(vintWord).Length
                        If Mid(mastrWord(vintWord), lintPlusPos, 1) = "+" Then lintPlusCt += 1
                    Next

                    If lintPlusCt <> 0 Then
                        If lintPlusCt = 1 Then
                            ' "2+2" becomes "2 plus 2".
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("+", " plus ")
                        End If

                        If lintPlusCt > 1 Then
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("+", " ")
                            Call REMOVESPACES(mastrWord(vintWord))
                        End If
                    End If
                End If

            Case 13 ' - sign
                If mastrWord(vintWord) = "-" Then 'change - to minus
                    mastrWord(vintWord) = "minus"
                Else
                    lintMinusCt = 0
                    For lintMinusPos = 1 To mastrWord(vintWord).Length
                        If Mid(mastrWord(vintWord), lintMinusPos, 1) = "-" Then lintMinusCt += 1
                    Next

                    If lintMinusCt <> 0 Then
                        If lintMinusCt = 1 Then
                            ' Any single hyphen is treated as minus, so "5-3" becomes "5 minus
                            ' 3".
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("-", " minus ")
                        End If

                        If lintMinusCt > 1 Then
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("-", " ")
                            Call REMOVESPACES(mastrWord(vintWord))
                        End If
                    End If
                End If

            Case 14 ' * sign
                If mastrWord(vintWord) = "*" Then 'change * to times
                    mastrWord(vintWord) = "times"
                Else
                    lintMultCt = 0
                    For lintMultPos = 1 To mastrWord(vintWord).Length
                        If Mid(mastrWord(vintWord), lintMultPos, 1) = "*" Then lintMultCt += 1
                    Next

                    If lintMultCt <> 0 Then
                        If lintMultCt = 1 Then
                            ' "3*4" becomes "3 times 4".
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("*", " times ")
                        End If

                        If lintMultCt > 1 Then
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("*", " ")
                            Call REMOVESPACES(mastrWord(vintWord))
                        End If
                    End If
                End If

            Case 15 ' / sign
                If mastrWord(vintWord) = "/" Then 'change / to divide
                    mastrWord(vintWord) = "divide"
                Else
                    lintDivCt = 0
                    For lintDivPos = 1 To mastrWord(vintWord).Length
                        If Mid(mastrWord(vintWord), lintDivPos, 1) = "/" Then lintDivCt += 1
                    Next

                    If lintDivCt <> 0 Then
                        If lintDivCt = 1 Then
                            ' "8/2" becomes "8 divide 2".
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("/", " divide ")
                        End If

                        If lintDivCt > 1 Then
                            mastrWord(vintWord) = mastrWord(vintWord).Replace("/", " ")
                            Call REMOVESPACES(mastrWord(vintWord))
                        End If
                    End If
                End If

        End Select

        ' Runs for every vintType, including values outside 1 to 15 that match no case.
        Call RECOMBINEWORDS()

    End Sub

    ''' <summary>
    ''' Appends one reply to both logs. For example, with mstrCompName "ELIZA", ("Hi", "greet")
    ''' adds "ELIZA: Hi" and a blank line to txtChat, and "ELIZA(greet): Hi" to txtDebug.
    ''' </summary>
    Public Sub DISPLAYTALK(ByVal vstrContent As String, _
                           ByVal vstrType As String)

        txtChat.Text &= mstrCompName & ": " & vstrContent & vbCrLf & vbCrLf
        txtDebug.Text &= mstrCompName & "(" & vstrType & "): " & vstrContent & vbCrLf
        ' Puts the caret after the newest reply with nothing selected.
        txtChat.SelectionStart = txtChat.TextLength
        txtChat.SelectionLength = 0

        ' Every reply overwrites mstrTopicExtract with "X", so a sentence extracted for one
        ' reply is not carried into the next.
        mstrTopicExtract = "X"

    End Sub

    ''' <summary>
    ''' Only Enter submits. Every per-turn flag, counter and reply is reset before PROCESSINPUT,
    ''' so nothing from the previous turn leaks into this one. mstrCompName and mstrTopicExtract
    ''' are not reset here.
    ''' </summary>
    Private Sub txtInput_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyUp

        If e.KeyCode = Keys.Enter Then

            ' The text is copied before the reset and processing, so PROCESSINPUT works on
            ' this turn's input.
            mstrUserInput = txtInput.Text
            mintWordFoundType = 0
            mintRank = 0
            mstrReply = ""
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

            Call PROCESSINPUT()

            ' The box is cleared only after PROCESSINPUT returns.
            txtInput.Text = ""

        End If

    End Sub

End Class
