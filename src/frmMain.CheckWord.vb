' Turns a category key and a word into a chosen reply for the form. A first Select picks the table
' and query, a Jet OLE DB reader fetches the rows, and a second Select on the same key decides how
' each row is matched against the cleaned user input held in mstrFilterInput. Matching rows
' compete on RankRate. In the ranked cases each new leader overwrites shared form fields, such as
' the reply ID, the rude flag and count, the topic fields and Logic1–3, and triggers CheckLogic;
' SearchReply is then called with the winning reply ID. The correction keys rewrite
' mstrFilterInput instead, and three keys skip the database and work from in-memory arrays.
' mintRank and mintWordFoundType carry the best match from one call to the next, so the order in
' which callers run the keyword searches changes which reply wins.
Imports System.Math
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Eliza.frmMain

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Set Up Database Connections"

#Region " *********SEARCH DATABASE**************"
#Region " Search Database by using Reader"
    ''' <summary>
    ''' vstrType is the search key and vstrWord is the value bound into the LIKE queries; for
    ''' WORDSEEK it is the numeric SeekID, and for ASK and PERSON it is the text scanned. Most keys
    ''' match against mstrFilterInput rather than vstrWord. Nothing is returned: all results are
    ''' left in form fields. Ranking uses a strictly greater RankRate, so among equal ranks the
    ''' first row read wins. When the starting threshold is 0, a row with RankRate 0 or less never
    ''' wins.
    ''' </summary>
    Public Sub CHECKWORD(ByVal vstrType As String, ByVal vstrWord As String)
        'STEP 1. set up command & connections
        Dim OleDbCommand As OleDb.OleDbCommand
        Dim OLEDBConnection As OleDb.OleDbConnection
        ' Assigned only on the database path. ASK, PERSON and YESNO_TAKEOFF jump past its
        ' assignment and exit before the cleanup that uses it.
        Dim OleDbReader As OleDb.OleDbDataReader
        Dim strSQL As String = ""
        ' True when the chosen query has one ? placeholder to be filled with vstrWord. Keys that
        ' load a whole table leave it False and add no parameter.
        Dim blnWordParam As Boolean = False


        'STEP 2. determine which type of table to search for which field
        Select Case vstrType

            ' The only key that reads Learn.MDB; every other database key reads the
            ' password-protected Resource.MDB, as the connection choice below shows.
            Case "LEARNDATABASE"
                strSQL = "SELECT * FROM tblSentence WHERE Word LIKE ?"
                blnWordParam = True

            ' ASK, PERSON and YESNO_TAKEOFF need no query. GoTo skips the connection, command and
            ' reader setup and lands at ReadResults, where each case works on arrays and leaves
            ' with Exit Sub before the closing code, so no database object is created or released
            ' for them.
            Case "ASK"
                GoTo ReadResults

            Case "PERSON"
                GoTo ReadResults

            Case "YES"
                strSQL = "SELECT * FROM tblYes WHERE Word LIKE ?"
                blnWordParam = True

            Case "NO"
                strSQL = "SELECT * FROM tblNo WHERE Word LIKE ?"
                blnWordParam = True

            Case "WHY"
                strSQL = "SELECT * FROM tblWhy WHERE Word LIKE ?"
                blnWordParam = True

            Case "DOUBT"
                strSQL = "SELECT * FROM tblDoubt WHERE Word LIKE ?"
                blnWordParam = True

            Case "ELABORATE"
                strSQL = "SELECT * FROM tblElaborate WHERE Word LIKE ?"
                blnWordParam = True

            Case "YESNO_TAKEOFF"
                GoTo ReadResults

            Case "WORDSEEK"
                ' vstrWord must hold integer text here. CType converts it before it is joined into
                ' the SQL, so "12" yields WHERE SeekID=12, while text that is not a number raises
                ' a conversion exception before any connection opens.
                strSQL = "SELECT * FROM tblWordSeek WHERE SeekID=" & CType(vstrWord, Integer)

            Case "RAISE_TOPIC"
                strSQL = "SELECT * FROM tblTopic WHERE Word LIKE ?"
                blnWordParam = True

            Case "CORRECT_CONTAIN"
                ' Both correction tables come back in descending RANK order, so higher-ranked
                ' corrections are applied to mstrFilterInput first.
                strSQL = "SELECT * FROM tblCorrectionContain ORDER BY RANK DESC"

            Case "CORRECT_STARTWITH"
                strSQL = "SELECT * FROM tblCorrectionStartWith ORDER BY RANK DESC"

            Case "EXACTWORD"
                strSQL = "SELECT * FROM tblExactWord WHERE Word LIKE ?"
                blnWordParam = True

            Case "CONTAIN2WORDS"
                ' This key and the CONTAIN, START and END keys below load the whole table with no
                ' WHERE clause. Which rows match is decided in code against mstrFilterInput, and
                ' vstrWord is unused for them.
                strSQL = "SELECT * FROM tblContainBothWords"

            Case "CONTAIN3WORDS"
                strSQL = "SELECT * FROM tblContain3Words"

            Case "STARTENDWITHWORDS"
                strSQL = "SELECT * FROM tblStartEndWithWords"

            Case "STARTWITHWORDS"
                strSQL = "SELECT * FROM tblStartWithWords"

            Case "ENDWITHWORDS"
                strSQL = "SELECT * FROM tblEndWithWords"

            Case "CONTAINWORDS"
                strSQL = "SELECT * FROM tblContainWords"

            Case "CONTAINWORDS_ASK"
                strSQL = "SELECT * FROM tblContainWordsAsk"

            Case "CONTAINWORDS_ASKSELF"
                strSQL = "SELECT * FROM tblContainWordsAskSelf"

            Case "CONTAINWORDS_ASKAREWHYYOU"
                strSQL = "SELECT * FROM tblContainWordsAskAreWhyYou"

            Case "CONTAINWORDS_ASKYOUOBJ"
                strSQL = "SELECT * FROM tblContainWordsAskYouObj"

            Case "CONTAINWORDS_ASKCANSELF"
                strSQL = "SELECT * FROM tblContainWordsAskCanSelf"

            Case "CONTAINWORDS_ASKCANYOU"
                strSQL = "SELECT * FROM tblContainWordsAskDoCanYou"

            Case "CONTAINWORDS_ASKDOYOULIKEWANT"
                strSQL = "SELECT * FROM tblContainWordsAskDoYouLikeWant"

            Case "CONTAINWORDS_ASKDOYOUHAVE"
                strSQL = "SELECT * FROM tblContainWordsAskDoYouHave"

            Case "CONTAINWORDS_ASKWHAT"
                strSQL = "SELECT * FROM tblContainWordsAskWhat"

            Case "CONTAINWORDS_ASKWHERE"
                strSQL = "SELECT * FROM tblContainWordsAskWhere"

            Case "CONTAINWORDS_ASKWHO"
                strSQL = "SELECT * FROM tblContainWordsAskWho"

            Case "CONTAINWORDS_ASKWHEN"
                strSQL = "SELECT * FROM tblContainWordsAskWhen"

            Case "CONTAINWORDS_ASKWHY"
                strSQL = "SELECT * FROM tblContainWordsAskWhy"

            Case "CONTAINWORDS_ASKHOW"
                strSQL = "SELECT * FROM tblContainWordsAskHow"

            Case "CONTAINWORDS_ASKWHYSELF"
                strSQL = "SELECT * FROM tblContainWordsAskWhySelf"

            Case "CONTAINWORDS_ASKTELLME"
                strSQL = "SELECT * FROM tblContainWordsAskTellMeAbout"

            ' All CONTAINWORDS_ASK… and CONTAINWORDS_PERSON… keys have no case of their own in the
            ' reading Select. Its Case Else handles them and records a win as found type 3.
            Case "CONTAINWORDS_PERSONSELF"
                strSQL = "SELECT * FROM tblContainWordsPersonSelf"

            Case "CONTAINWORDS_PERSONSELFDONT"
                strSQL = "SELECT * FROM tblContainWordsPersonSelfDont"

            Case "CONTAINWORDS_PERSONSELFFEEL"
                strSQL = "SELECT * FROM tblContainWordsPersonSelfFeel"

            Case "CONTAINWORDS_PERSONSELFHAVE"
                strSQL = "SELECT * FROM tblContainWordsPersonSelfHave"

            Case "CONTAINWORDS_PERSONSELFLIKE"
                strSQL = "SELECT * FROM tblContainWordsPersonSelfLike"

            Case "CONTAINWORDS_PERSONSELFWANT"
                strSQL = "SELECT * FROM tblContainWordsPersonSelfWant"

            Case "CONTAINWORDS_PERSONYOU"
                strSQL = "SELECT * FROM tblContainWordsPersonYou"

            Case "CONTAINWORDS_PERSONOTHER"
                strSQL = "SELECT * FROM tblContainWordsPersonOther"

            ' An unrecognised key only shows a message box naming it; this Select then leaves
            ' strSQL unset.
            Case Else
                MsgBox("Error in GETDATA: " & vstrType)
        End Select

        'STEP 3. set up connection
        Dim strConnect As String = ""

        ' Learn.MDB is opened without a password and Resource.MDB with pstrResourcePword. Both
        ' paths are built by appending the file name directly to pstrDir, so pstrDir must end with
        ' a path separator.
        If vstrType = "LEARNDATABASE" Then
            strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Learn.MDB"
        Else
            strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Resource.MDB;Jet OLEDB:Database Password=" & pstrResourcePword
        End If

        OLEDBConnection = New OleDb.OleDbConnection(strConnect)

        OleDbCommand = New OleDb.OleDbCommand(strSQL, OLEDBConnection)

        ' OLE DB binds parameters by position, not by name, so the single ? in the query receives
        ' vstrWord and the name @Word is only a label. With no wildcard characters in vstrWord,
        ' the LIKE acts as an equality test.
        If blnWordParam Then
            OleDbCommand.Parameters.AddWithValue("@Word", vstrWord)
        End If

        'STEP 4. Execute SQL.
        OleDbCommand.CommandTimeout = 10

        ' Open and ExecuteReader can throw, for example on a missing file, a wrong password or bad
        ' SQL. Nothing here catches, so the exception goes to the caller.
        OLEDBConnection.Open()

        OleDbReader = OleDbCommand.ExecuteReader

        '------------------------------------------------
        'STEP 5. get the RESULTS from the query
        '------------------------------------------------

        Dim intFoundKey As Integer

        ' Index into mastrAsk, used only by the ASK case. The database path sets it here, while
        ' the GoTo path relies on the Integer default of 0.
        intFoundKey = 0

' Second dispatch on the same key. Database keys arrive with an open reader; the three array keys
' arrive straight from the first Select.
ReadResults:
        Select Case vstrType
            ' Scans mastrAsk from index 0 and stops at the first entry where the input starts with
            ' that entry plus a space; "what is it" matches an entry "what" but not "whatever".
            ' The entry and its same-index counterpart in mastrAskConvert are saved. The loop ends
            ' at the first Nothing or empty entry, because VB compares Nothing as equal to "", and
            ' the first entry is tested before that check runs. mblnAsk is only ever set to True
            ' here, never cleared when nothing matches.
            Case "ASK"
                Do
                    If vstrWord.StartsWith(mastrAsk(intFoundKey) & " ") Then
                        'Save the context that it is found
                        mstrAsk = mastrAsk(intFoundKey)
                        mstrAskConvert = mastrAskConvert(intFoundKey)

                        mblnAsk = True
                        Exit Do
                    End If
                    intFoundKey += 1
                Loop While mastrAsk(intFoundKey) <> Nothing
                ' Runs after the scan whether or not a match was found. Input starting with "do
                ' not" clears mblnAsk, overriding a match, but leaves mstrAsk and mstrAskConvert
                ' as they were set.
                If vstrWord.StartsWith("do not") Then
                    mblnAsk = False
                    Exit Sub
                End If
                Exit Sub

            ' Compares the whole of vstrWord against mastrPerson up to its upper bound. An empty
            ' or Nothing entry ends the search early with no match. The first equal entry saves
            ' itself and its mastrPersonConvert counterpart and sets mblnPerson, which, like
            ' mblnAsk, is never reset here.
            Case "PERSON"
                Dim intFound2 As Integer
                For intFound2 = 0 To mastrPerson.GetUpperBound(0)
                    If mastrPerson(intFound2) = "" Then
                        Exit Sub
                    End If
                    If vstrWord = mastrPerson(intFound2) Then
                        'Save the context that it is found
                        mstrPerson = mastrPerson(intFound2)
                        mstrPersonConvert = mastrPersonConvert(intFound2)

                        mblnPerson = True
                        Exit For
                    End If
                Next
                Exit Sub
            ' Works on mstrFilterInput, not vstrWord. For each mastrCorrect2 entry up to the first
            ' empty one, if the input starts with that entry, every occurrence of it is replaced
            ' by the same-index mastrCorrect2Convert value. Entries run in array order, so a later
            ' entry tests the text produced by earlier replacements.
            Case "YESNO_TAKEOFF"
                Dim intFound3 As Integer
                For intFound3 = 0 To mastrCorrect2.GetUpperBound(0)
                    If mastrCorrect2(intFound3) = "" Then
                        Exit Sub
                    End If

                    If mstrFilterInput.StartsWith(mastrCorrect2(intFound3)) Then
                        mstrFilterInput = mstrFilterInput.Replace(mastrCorrect2(intFound3), mastrCorrect2Convert(intFound3))
                    End If

                Next
                Exit Sub

            Case "CORRECT_STARTWITH" 'Started with correction list
                ' The trailing space lets a one-word input match: "hello" becomes "hello " and so
                ' starts with "hello ". The closing Trim removes the space again.
                mstrFilterInput = mstrFilterInput & " "

                Do While OleDbReader.Read() = True
                    'Step 2. replace the User input 1 word at a time, or replace a phrase
                    'check if the user input starts with any word listed in the database

                    If mstrFilterInput.StartsWith(OleDbReader.Item("Word") & " ") Then 'search for a word - not a phrase
                        'if the user input starts with the DB word then replace accordingly
                        'either you want to replace a word or phrase or you want to delete it

                        If OleDbReader.Item("ConvertText") = "_" Then
                            ' A ConvertText of "_" means delete: the word becomes a space, which
                            ' the closing Trim or the surrounding spaces absorb. Replace changes
                            ' every occurrence in the string, not only the leading one. For
                            ' example, with Word "um" and "_", "um hello " becomes "  hello " and
                            ' then "hello".
                            mstrFilterInput = mstrFilterInput.Replace(OleDbReader.Item("Word"), " ")
                        Else
                            mstrFilterInput = mstrFilterInput.Replace(OleDbReader.Item("Word"), OleDbReader.Item("ConvertText"))
                        End If

                    End If

                Loop

                'remove any blanks in front and at back of user input
                mstrFilterInput = mstrFilterInput.Trim

            Case "CORRECT_CONTAIN" 'Contain spell check
                Dim strFilterCheck As String
                ' The padded copy is built once, before the loop, so every row is tested against
                ' the input as it was on entry, even though mstrFilterInput is rewritten inside
                ' the loop. Padding both ends means " is " is found in " what is it " but not in "
                ' this ".
                strFilterCheck = " " & mstrFilterInput & " " 'to check for whole word instead of substrings

                Do While OleDbReader.Read() = True

                    'step 2. replace the User input by checking if it contains any words from the list
                    If strFilterCheck.Contains(" " & OleDbReader.Item("Word") & " ") Then
                        'if the user input contains the DB word then replace with the DB Convert word
                        If OleDbReader.Item("ConvertText") = "_" Then
                            mstrFilterInput = mstrFilterInput.Replace(OleDbReader.Item("Word"), " ")
                        Else
                            mstrFilterInput = mstrFilterInput.Replace(OleDbReader.Item("Word"), OleDbReader.Item("ConvertText"))
                        End If
                    End If
                Loop
                'Remove any blank spaces in the front or at the back of the words
                mstrFilterInput = mstrFilterInput.Trim

            Case "WORDSEEK"

                Dim inthighestRank As Integer = 0
                Dim blnhighestFound As Boolean = False
                ' mblnWordSeek is reset on each WORDSEEK call and becomes True only when a row
                ' wins. inthighestRank starts at 0, so this key ignores mintRank and any earlier
                ' match.
                mblnWordSeek = False

                While OleDbReader.Read = True
                    ' SeekType picks the match rule for each row. C needs the word as a whole word
                    ' anywhere, E needs the whole input to equal it, and S needs the input to
                    ' start with it followed by a space. Any other value skips the row.
                    Select Case OleDbReader.Item("SeekType")
                        Case "C"
                            Dim strCheckCon As String
                            strCheckCon = " " & mstrFilterInput & " " 'to check for whole word instead of substrings

                            If strCheckCon.Contains(" " & OleDbReader.Item("Word") & " ") Then
                                ' Strictly greater: if rows ranked 5, 5 and 3 all match, only the
                                ' first 5 wins and the others are ignored.
                                If OleDbReader.Item("RankRate") > inthighestRank Then
                                    blnhighestFound = True
                                    mblnWordSeek = True
                                    inthighestRank = OleDbReader.Item("RankRate")
                                    mintReplyID = OleDbReader.Item("ReplyID")
                                    mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                                    'if it is a rude word
                                    mblnRudeWord = OleDbReader.Item("Rude")
                                    If mblnRudeWord Then
                                        mintUserRude += 1
                                    End If
                                    mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                                    mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                                    mstrLogic1 = OleDbReader.Item("Logic1")
                                    mstrLogic2 = OleDbReader.Item("Logic2")
                                    mstrLogic3 = OleDbReader.Item("Logic3")

                                    ' CheckLogic runs for every row that becomes the new leader,
                                    ' not only the final winner, each time with that row's
                                    ' Logic1–3 already stored. mintUserRude likewise grows once
                                    ' per rude leader, so a query whose rude rows rank 3 then 7
                                    ' adds 2.
                                    CheckLogic()
                                End If

                            End If
                        Case "E"
                            If mstrFilterInput = OleDbReader.Item("Word") Then
                                If OleDbReader.Item("RankRate") > inthighestRank Then
                                    blnhighestFound = True
                                    mblnWordSeek = True
                                    inthighestRank = OleDbReader.Item("RankRate")
                                    mintReplyID = OleDbReader.Item("ReplyID")
                                    mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                                    'if it is a rude word
                                    mblnRudeWord = OleDbReader.Item("Rude")
                                    If mblnRudeWord Then
                                        mintUserRude += 1
                                    End If
                                    mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                                    mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                                    mstrLogic1 = OleDbReader.Item("Logic1")
                                    mstrLogic2 = OleDbReader.Item("Logic2")
                                    mstrLogic3 = OleDbReader.Item("Logic3")

                                    CheckLogic()
                                End If
                            End If

                        Case "S"
                            ' Padding is added and trimmed for each row, so "bye" alone matches a
                            ' Word of "bye". The Trim after each row also strips any leading
                            ' spaces from mstrFilterInput.
                            mstrFilterInput = mstrFilterInput & " "
                            If mstrFilterInput.StartsWith(OleDbReader.Item("Word") & " ") Then
                                If OleDbReader.Item("RankRate") > inthighestRank Then
                                    blnhighestFound = True
                                    mblnWordSeek = True
                                    inthighestRank = OleDbReader.Item("RankRate")
                                    mintReplyID = OleDbReader.Item("ReplyID")
                                    mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                                    'if it is a rude word
                                    mblnRudeWord = OleDbReader.Item("Rude")
                                    If mblnRudeWord Then
                                        mintUserRude += 1
                                    End If
                                    mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                                    mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                                    mstrLogic1 = OleDbReader.Item("Logic1")
                                    mstrLogic2 = OleDbReader.Item("Logic2")
                                    mstrLogic3 = OleDbReader.Item("Logic3")

                                    CheckLogic()
                                End If
                            End If
                            mstrFilterInput = mstrFilterInput.Trim

                    End Select

                End While

                ' SearchReply receives mintReplyID, which holds the last leader's reply ID.
                ' Without a match no reply is searched, and the shared fields keep their earlier
                ' values.
                If blnhighestFound Then
                    'Search Reply
                    SearchReply(mintReplyID, "")

                End If

            ' The query already narrows rows by LIKE on vstrWord, and each row must still equal
            ' mstrFilterInput exactly, so vstrWord and the filtered input must agree for anything
            ' to match. A win sets mblnWordSeek as WORDSEEK does, but this case does not reset it
            ' first.
            Case "EXACTWORD"
                Dim inthighestRank As Integer = 0
                Dim blnhighestFound As Boolean = False

                While OleDbReader.Read = True
                    'check if the user input is the same string as the DB found word
                    If mstrFilterInput = OleDbReader.Item("Word") Then
                        'if the user input is the same, check if they are the most value one relative to rank
                        If OleDbReader.Item("RankRate") > inthighestRank Then
                            blnhighestFound = True
                            mblnWordSeek = True
                            inthighestRank = OleDbReader.Item("RankRate")
                            mintReplyID = OleDbReader.Item("ReplyID")
                            mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                            'if it is a rude word
                            mblnRudeWord = OleDbReader.Item("Rude")
                            If mblnRudeWord Then
                                mintUserRude += 1
                            End If
                            mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                            mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                            mstrLogic1 = OleDbReader.Item("Logic1")
                            mstrLogic2 = OleDbReader.Item("Logic2")
                            mstrLogic3 = OleDbReader.Item("Logic3")

                            CheckLogic()
                        End If
                    End If

                End While

                If blnhighestFound Then
                    'Search Reply
                    SearchReply(mintReplyID, "")

                End If

            Case "CONTAIN2WORDS"

                Dim inthighestRank As Integer = 0
                Dim blnhighestFound As Boolean = False
                ' Unlike the correction cases, mstrFilterInput itself is padded here, so
                ' CheckLogic and anything it calls during the loop see the padded text; the Trim
                ' after the loop restores it. Word1 and Word2 must both appear as whole words, in
                ' any order.
                mstrFilterInput = " " & mstrFilterInput & " " 'to check for whole word instead of substrings
                While OleDbReader.Read = True

                    'check if the user input contains both words from the list
                    If mstrFilterInput.Contains(" " & OleDbReader.Item("Word1") & " ") AndAlso mstrFilterInput.Contains(" " & OleDbReader.Item("Word2") & " ") Then
                        'if they have both words
                        'check if they are the most value one relative to rank
                        If OleDbReader.Item("RankRate") > inthighestRank Then
                            blnhighestFound = True
                            inthighestRank = OleDbReader.Item("RankRate")
                            mintReplyID = OleDbReader.Item("ReplyID")
                            mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                            'if it is a rude word
                            mblnRudeWord = OleDbReader.Item("Rude")
                            If mblnRudeWord Then
                                mintUserRude += 1
                            End If
                            mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                            mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                            mstrLogic1 = OleDbReader.Item("Logic1")
                            mstrLogic2 = OleDbReader.Item("Logic2")
                            mstrLogic3 = OleDbReader.Item("Logic3")

                            CheckLogic()

                        End If
                    End If
                End While

                mstrFilterInput = mstrFilterInput.Trim

                If blnhighestFound Then
                    SearchReply(mintReplyID, "")
                End If

            ' Same as the two-word case with a third required word. All three must be present as
            ' whole words anywhere; " i do not know " matches Word1 "do", Word2 "not" and Word3
            ' "know".
            Case "CONTAIN3WORDS"

                Dim inthighestRank As Integer = 0
                Dim blnhighestFound As Boolean = False

                mstrFilterInput = " " & mstrFilterInput & " " 'to check for whole word instead of substrings

                While OleDbReader.Read = True
                    'check if the user input contains all 3 words from the list
                    If mstrFilterInput.Contains(" " & OleDbReader.Item("Word1") & " ") AndAlso mstrFilterInput.Contains(" " & OleDbReader.Item("Word2") & " ") AndAlso mstrFilterInput.Contains(" " & OleDbReader.Item("Word3") & " ") Then
                        'if it contains all 3 words
                        'check if they are the most value one relative to rank
                        If OleDbReader.Item("RankRate") > inthighestRank Then
                            blnhighestFound = True
                            inthighestRank = OleDbReader.Item("RankRate")
                            mintReplyID = OleDbReader.Item("ReplyID")
                            mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                            'if it is a rude word
                            mblnRudeWord = OleDbReader.Item("Rude")
                            If mblnRudeWord Then
                                mintUserRude += 1
                            End If
                            mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                            mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                            mstrLogic1 = OleDbReader.Item("Logic1")
                            mstrLogic2 = OleDbReader.Item("Logic2")
                            mstrLogic3 = OleDbReader.Item("Logic3")

                            CheckLogic()

                        End If
                    End If

                End While

                mstrFilterInput = mstrFilterInput.Trim

                If blnhighestFound Then
                    SearchReply(mintReplyID, "")
                End If

            ' No padding here: the input must start with Word plus a space and end with a space
            ' plus WordEnd, so it needs at least two words. For example, "i love you" matches Word
            ' "i" and WordEnd "you". The search starts from rank 0 and does not touch mintRank or
            ' mintWordFoundType.
            Case "STARTENDWITHWORDS"

                Dim inthighestRank As Integer = 0
                Dim blnhighestFound As Boolean = False

                While OleDbReader.Read = True
                    'if the user input starts with the word and the ender - then it has to be an exact sentence
                    If mstrFilterInput.StartsWith(OleDbReader.Item("Word") & " ") AndAlso mstrFilterInput.EndsWith(" " & OleDbReader.Item("WordEnd")) Then
                        'if they have starter and ender
                        If OleDbReader.Item("RankRate") > inthighestRank Then
                            blnhighestFound = True
                            inthighestRank = OleDbReader.Item("RankRate")
                            mintReplyID = OleDbReader.Item("ReplyID")
                            mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                            'if it is a rude word
                            mblnRudeWord = OleDbReader.Item("Rude")
                            If mblnRudeWord Then
                                mintUserRude += 1
                            End If
                            mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                            mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                            mstrLogic1 = OleDbReader.Item("Logic1")
                            mstrLogic2 = OleDbReader.Item("Logic2")
                            mstrLogic3 = OleDbReader.Item("Logic3")

                            CheckLogic()
                        End If
                    End If
                End While

                mstrFilterInput = mstrFilterInput.Trim

                If blnhighestFound Then
                    SearchReply(mintReplyID, "")
                End If

            Case "STARTWITHWORDS"

                ' Starts False and becomes True only if this call beats a match recorded by an
                ' earlier call, that is, when mintWordFoundType is not 0.
                mblnOverwrite = False

                Dim inthighestRank As Integer = 0

                ' The threshold depends on what an earlier call found. After a start match (1) or
                ' an end match (2) it is the stored mintRank; after a contain match from Case Else
                ' (3) it is mintRank + 99; otherwise it is 0. For example, if a contain table won
                ' with rank 5, a start row now needs a RankRate above 104 to take over.
                Select Case mintWordFoundType
                    Case 1 'past is start also then ok
                        inthighestRank = mintRank

                    Case 2
                        inthighestRank = mintRank

                    Case 3
                        inthighestRank = mintRank + 99

                End Select

                Dim blnhighestFound As Boolean = False

                ' Trailing space so that a one-word input equal to Word still matches. The TrimEnd
                ' after the loop removes only this added space.
                mstrFilterInput = mstrFilterInput & " "

                While OleDbReader.Read = True
                    'if the user input starts with the word
                    If mstrFilterInput.StartsWith(OleDbReader.Item("Word") & " ") Then
                        If OleDbReader.Item("RankRate") > inthighestRank Then
                            blnhighestFound = True
                            If mintWordFoundType <> 0 Then
                                mblnOverwrite = True ' overwrite since a start has been found
                            End If
                            inthighestRank = OleDbReader.Item("RankRate")
                            mintReplyID = OleDbReader.Item("ReplyID")
                            mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                            'if it is a rude word
                            mblnRudeWord = OleDbReader.Item("Rude")
                            If mblnRudeWord Then
                                mintUserRude += 1
                            End If
                            mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                            mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                            mstrLogic1 = OleDbReader.Item("Logic1")
                            mstrLogic2 = OleDbReader.Item("Logic2")
                            mstrLogic3 = OleDbReader.Item("Logic3")

                            CheckLogic()
                        End If
                    End If
                End While

                mstrFilterInput = mstrFilterInput.TrimEnd()

                If blnhighestFound Then
                    ' On a win, the rank and type 1 are stored for later calls, and this is what
                    ' sets the threshold for the contain searches that follow.
                    mintRank = inthighestRank
                    mintWordFoundType = 1
                    SearchReply(mintReplyID, "")
                End If

            ' Always starts from rank 0, ignoring earlier matches, and records type 2 with its
            ' rank on a win.
            Case "ENDWITHWORDS"

                Dim inthighestRank As Integer = 0
                Dim blnhighestFound As Boolean = False

                While OleDbReader.Read = True
                    'if the user input ends with the word
                    Dim EndWord As String
                    EndWord = Trim(mstrFilterInput)

                    ' The leading space in the test means the word must follow another word. A
                    ' one-word input never matches, while "see you later" matches both Word
                    ' "later" and Word "you later".
                    If EndWord.EndsWith(" " & OleDbReader.Item("Word")) Then
                        'if found an end word, then check the rank rate and get the highest
                        If OleDbReader.Item("RankRate") > inthighestRank Then
                            blnhighestFound = True
                            inthighestRank = OleDbReader.Item("RankRate")
                            mintReplyID = OleDbReader.Item("ReplyID")
                            mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                            'if it is a rude word
                            mblnRudeWord = OleDbReader.Item("Rude")
                            If mblnRudeWord Then
                                mintUserRude += 1
                            End If
                            mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                            mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                            mstrLogic1 = OleDbReader.Item("Logic1")
                            mstrLogic2 = OleDbReader.Item("Logic2")
                            mstrLogic3 = OleDbReader.Item("Logic3")

                            CheckLogic()
                        End If
                    End If
                End While

                If blnhighestFound Then
                    mintRank = inthighestRank
                    mintWordFoundType = 2
                    SearchReply(mintReplyID, "")
                End If


            Case "CONTAINWORDS"

                mblnOverwrite = False

                Dim inthighestRank As Integer = 0
                Dim blnhighestFound As Boolean = False

                mstrFilterInput = " " & mstrFilterInput & " " 'to check for whole word instead of substrings

                ' Thresholds follow the same rule as STARTWITHWORDS, but a win here records
                ' neither mintRank nor mintWordFoundType, so it does not raise the threshold for
                ' later calls.
                Select Case mintWordFoundType
                    Case 1 'past is start also then ok
                        inthighestRank = mintRank

                    Case 2
                        inthighestRank = mintRank

                    Case 3
                        inthighestRank = mintRank + 99

                End Select


                While OleDbReader.Read = True

                    'check if the user input contains any words from the list
                    If mstrFilterInput.Contains(" " & OleDbReader.Item("Word") & " ") Then
                        'if the user input contains the DB word,
                        'if so check if the Rankrate is higher than what was found
                        If OleDbReader.Item("RankRate") > inthighestRank Then
                            blnhighestFound = True
                            If mintWordFoundType <> 0 Then
                                mblnOverwrite = True ' overwrite since contained word found and has followed to a start word
                            End If

                            inthighestRank = OleDbReader.Item("RankRate")
                            mintReplyID = OleDbReader.Item("ReplyID")
                            mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                            'if it is a rude word
                            mblnRudeWord = OleDbReader.Item("Rude")
                            If mblnRudeWord Then
                                mintUserRude += 1
                            End If
                            mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                            mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                            mstrLogic1 = OleDbReader.Item("Logic1")
                            mstrLogic2 = OleDbReader.Item("Logic2")
                            mstrLogic3 = OleDbReader.Item("Logic3")

                            CheckLogic()
                        End If
                    End If
                End While

                mstrFilterInput = mstrFilterInput.Trim()

                If blnhighestFound Then
                    SearchReply(mintReplyID, "")
                End If

            ' Any returned row, whatever its rank, sets mblnYes. The flag is never cleared here,
            ' so a True left by an earlier call also triggers a reply even when no row comes back.
            ' Unlike NO and ELABORATE, this case does not copy ReplyExtend.
            Case "YES"
                Dim inthighestRank As Integer = 0
                While OleDbReader.Read = True
                    mblnYes = True
                    If OleDbReader.Item("RankRate") > inthighestRank Then
                        inthighestRank = OleDbReader.Item("RankRate")

                        mintReplyID = OleDbReader.Item("ReplyID")
                        'if it is a rude word
                        mblnRudeWord = OleDbReader.Item("Rude")
                        If mblnRudeWord Then
                            mintUserRude += 1
                        End If
                        mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                        mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                        mstrLogic1 = OleDbReader.Item("Logic1")
                        mstrLogic2 = OleDbReader.Item("Logic2")
                        mstrLogic3 = OleDbReader.Item("Logic3")

                        CheckLogic()
                    End If
                End While

                ' A preset mintReplyYesID takes priority over the rank winner and sets
                ' mblnReplyExt. When it is 0, the highest-ranked row's ReplyID is used; with rows
                ' ranked 2 and 6, the rank-6 reply is searched.
                If mblnYes Then
                    If mintReplyYesID <> 0 Then
                        mblnReplyExt = True
                        SearchReply(mintReplyYesID, "")
                    Else
                        SearchReply(mintReplyID, "")
                    End If
                End If

            ' Same pattern as YES, using mblnNo and mintReplyNoID, but this case does copy
            ' ReplyExtend.
            Case "NO"
                Dim inthighestRank As Integer = 0

                While OleDbReader.Read = True
                    mblnNo = True
                    If OleDbReader.Item("RankRate") > inthighestRank Then
                        inthighestRank = OleDbReader.Item("RankRate")
                        mintReplyID = OleDbReader.Item("ReplyID")
                        mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                        'if it is a rude word
                        mblnRudeWord = OleDbReader.Item("Rude")
                        If mblnRudeWord Then
                            mintUserRude += 1
                        End If
                        mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                        mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                        mstrLogic1 = OleDbReader.Item("Logic1")
                        mstrLogic2 = OleDbReader.Item("Logic2")
                        mstrLogic3 = OleDbReader.Item("Logic3")

                        CheckLogic()

                    End If
                End While

                If mblnNo Then
                    If mintReplyNoID <> 0 Then
                        mblnReplyExt = True
                        SearchReply(mintReplyNoID, "")
                    Else
                        SearchReply(mintReplyID, "")
                    End If
                End If

            ' Differs from YES and NO: mblnWhy is set only when a row beats the current rank, so
            ' rows with RankRate 0 or less leave it as it was. ReplyExtend is not copied.
            Case "WHY"
                Dim inthighestRank As Integer = 0

                While OleDbReader.Read = True
                    If OleDbReader.Item("RankRate") > inthighestRank Then
                        mblnWhy = True
                        inthighestRank = OleDbReader.Item("RankRate")
                        mintReplyID = OleDbReader.Item("ReplyID")
                        'if it is a rude word
                        mblnRudeWord = OleDbReader.Item("Rude")
                        If mblnRudeWord Then
                            mintUserRude += 1
                        End If
                        mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                        mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                        mstrLogic1 = OleDbReader.Item("Logic1")
                        mstrLogic2 = OleDbReader.Item("Logic2")
                        mstrLogic3 = OleDbReader.Item("Logic3")

                        CheckLogic()
                    End If
                End While

                If mblnWhy Then
                    If mintReplyWhyID <> 0 Then
                        mblnReplyExt = True
                        SearchReply(mintReplyWhyID, "")
                    Else
                        SearchReply(mintReplyID, "")
                    End If
                End If

            ' Same pattern as YES, using mblnDoubt and mintReplyDoubtID; ReplyExtend is not
            ' copied.
            Case "DOUBT"
                Dim inthighestRank As Integer = 0

                While OleDbReader.Read = True
                    mblnDoubt = True
                    If OleDbReader.Item("RankRate") > inthighestRank Then
                        inthighestRank = OleDbReader.Item("RankRate")
                        mintReplyID = OleDbReader.Item("ReplyID")
                        'if it is a rude word
                        mblnRudeWord = OleDbReader.Item("Rude")
                        If mblnRudeWord Then
                            mintUserRude += 1
                        End If
                        mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                        mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                        mstrLogic1 = OleDbReader.Item("Logic1")
                        mstrLogic2 = OleDbReader.Item("Logic2")
                        mstrLogic3 = OleDbReader.Item("Logic3")

                        CheckLogic()
                    End If
                End While

                If mblnDoubt Then
                    If mintReplyDoubtID <> 0 Then
                        mblnReplyExt = True
                        SearchReply(mintReplyDoubtID, "")
                    Else
                        SearchReply(mintReplyID, "")
                    End If
                End If

            ' Same pattern as NO, using mblnElaborate and mintReplyElaborateID, including the copy
            ' of ReplyExtend.
            Case "ELABORATE"
                Dim inthighestRank As Integer = 0

                While OleDbReader.Read = True
                    mblnElaborate = True
                    If OleDbReader.Item("RankRate") > inthighestRank Then
                        inthighestRank = OleDbReader.Item("RankRate")
                        mintReplyID = OleDbReader.Item("ReplyID")
                        mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                        'if it is a rude word
                        mblnRudeWord = OleDbReader.Item("Rude")
                        If mblnRudeWord Then
                            mintUserRude += 1
                        End If
                        mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                        mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                        mstrLogic1 = OleDbReader.Item("Logic1")
                        mstrLogic2 = OleDbReader.Item("Logic2")
                        mstrLogic3 = OleDbReader.Item("Logic3")

                        CheckLogic()
                    End If
                End While

                If mblnElaborate Then
                    If mintReplyElaborateID <> 0 Then

                        mblnReplyExt = True
                        SearchReply(mintReplyElaborateID, "")
                    Else
                        SearchReply(mintReplyID, "")
                    End If
                End If
            ' No ranking here: each row overwrites the reply fields, so the last row read decides
            ' the reply, and intLoop only tells whether any row came back. The topic and Logic
            ' fields are not set and CheckLogic is not called. SearchReply gets "LEARNDATABASE" as
            ' its second argument instead of the empty string the other keys pass.
            Case "LEARNDATABASE"
                Dim intLoop As Integer = 0
                While OleDbReader.Read = True

                    mintReplyID = OleDbReader.Item("ReplyID")
                    mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                    'if it is a rude word
                    mblnRudeWord = OleDbReader.Item("Rude")
                    If mblnRudeWord Then
                        mintUserRude += 1
                    End If
                    'Temp Variable to detect the DB has record or not
                    intLoop = intLoop + 1
                End While

                If intLoop <> 0 Then
                    SearchReply(mintReplyID, "LEARNDATABASE")
                End If

            Case "RAISE_TOPIC"
                Dim inthighestRank As Integer = 0
                Dim blnhighestFound As Boolean = False

                Dim strUserTopic As String
                ' Matches against mstrUserTopic rather than mstrFilterInput, even though the query
                ' filtered rows by vstrWord. Padding with spaces makes it a whole-word test.
                strUserTopic = " " & mstrUserTopic & " " 'to check for whole word instead of substrings

                While OleDbReader.Read = True
                    'check if the User Topic contains any words from the list
                    If strUserTopic.Contains(" " & OleDbReader.Item("Word") & " ") Then
                        'if the User Topic contains the DB word then if it has the highest rank rate to bring up the reply
                        If OleDbReader.Item("RankRate") > inthighestRank Then
                            blnhighestFound = True
                            inthighestRank = OleDbReader.Item("RankRate")
                            mintReplyID = OleDbReader.Item("ReplyID")
                            mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                            'if it is a rude word
                            mblnRudeWord = OleDbReader.Item("Rude")
                            If mblnRudeWord Then
                                mintUserRude += 1
                            End If
                            mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                            mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                            mstrLogic1 = OleDbReader.Item("Logic1")
                            mstrLogic2 = OleDbReader.Item("Logic2")
                            mstrLogic3 = OleDbReader.Item("Logic3")

                            CheckLogic()
                        End If
                    End If
                End While

                If blnhighestFound Then
                    SearchReply(mintReplyID, "")
                End If

            ' Handles every CONTAINWORDS_ASK… and CONTAINWORDS_PERSON… key with a whole-word
            ' contain test on a padded copy, so mstrFilterInput is never modified here.
            Case Else 'CONTAIN keywords

                Dim intHighestRank As Integer = 0
                mblnOverwrite = False
                ' Starts from the stored mintRank whatever mintWordFoundType is, with no +99 step.
                ' A contain table here must therefore strictly beat the best earlier start, end or
                ' contain match; after an end match of 8, a row needs a RankRate above 8.
                intHighestRank = mintRank

                Dim blnhighestFound As Boolean = False

                'check each word in Database
                Dim strCheck As String
                strCheck = " " & mstrFilterInput & " " 'to check for whole word instead of substrings
                'loop thru the list of words you have to check

                While OleDbReader.Read = True
                    'check if the user input contains any words from the list
                    If strCheck.Contains(" " & OleDbReader.Item("Word") & " ") Then
                        ' check if the ranklevel is higher than what was found
                        If OleDbReader.Item("RankRate") > intHighestRank Then
                            blnhighestFound = True

                            ' Sets mblnOverwrite only when an earlier call had recorded a match.
                            If mintWordFoundType <> 0 Then
                                mblnOverwrite = True
                            End If

                            intHighestRank = OleDbReader.Item("RankRate")
                            mintReplyID = OleDbReader.Item("ReplyID")
                            mstrReplyExtend = OleDbReader.Item("ReplyExtend")
                            'if it is a rude word
                            mblnRudeWord = OleDbReader.Item("Rude")
                            If mblnRudeWord Then
                                mintUserRude += 1
                            End If
                            mintRaiseTopic = OleDbReader.Item("RaiseTopic")
                            mstrTopicExtract = OleDbReader.Item("ExtractTopicKey")
                            mstrLogic1 = OleDbReader.Item("Logic1")
                            mstrLogic2 = OleDbReader.Item("Logic2")
                            mstrLogic3 = OleDbReader.Item("Logic3")

                            CheckLogic()

                        End If
                    End If
                End While

                ' Records type 3, which makes the next STARTWITHWORDS or CONTAINWORDS call require
                ' a RankRate above this rank plus 99.
                If blnhighestFound Then
                    mintRank = intHighestRank
                    mintWordFoundType = 3
                    SearchReply(mintReplyID, "")
                End If
        End Select

        ' Reached only by the database keys, because the array keys all leave through Exit Sub
        ' above. The connection, command and reader created in the setup are released here.
        OLEDBConnection.Close()
        OLEDBConnection.Dispose()

        OleDbCommand.Dispose()

        OleDbReader.Close()

    End Sub

#End Region

#End Region

#End Region

End Class
