' Builds the chatbot's reply for a topic and handles the buttons of the main window. SearchTopic
' reads every reply row for a topic ID from the password-protected Jet database and narrows the
' rows to the category picked by the mode radio buttons. It picks one row at random, appends its
' text to the shared mstrReply and keeps its Yes, No, Why, Doubt and Elaborate branch IDs in
' fields. ReplaceReply then fills the bot placeholders and hands over to CheckUserAttribute, which
' fills the user placeholders or, for an unknown value, runs SearchReply and then ReplaceReply
' again. AssignLogic parses Name=value script commands into the same user fields, and
' RaiseNewTopic reuses a remembered topic or falls back to SearchTopic(0); throughout, the text
' "X" marks a field as unknown.
Option Explicit On

Imports Microsoft.Win32
Imports System
Imports System.Media
Imports System.Data
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Public Class frmMain
    Inherits Form


    ''' <summary>
    ''' Adds one reply for topic vintTopicID to mstrReply and sets the branch IDs from the chosen
    ''' row. Rows are first copied into parallel arrays. The rows whose category matches the checked
    ''' mode are then copied into a second set, and when no mode filter applies or nothing matches,
    ''' the pick is made from all rows. Nothing is cleared here, so the text is added to whatever
    ''' mstrReply already holds.
    ''' </summary>
    Public Sub SearchTopic(ByVal vintTopicID As Integer)
        Dim dsReply As New DataSet()

        Dim sSelect As String
        Dim cmdReply As OleDbCommand
        Dim ConReply As OleDbConnection
        Dim adptReply As OleDbDataAdapter
        Dim rdReply As OleDbDataReader

        Dim intRowCount As Integer

        Dim strConnect As String

        ' The topic ID is an Integer, so the WHERE value is always a plain number.
        sSelect = "SELECT * FROM tblReplyTopic WHERE ReplyID=" & vintTopicID

        strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "/Reply.MDB;Jet OLEDB:Database Password=" & pstrReplyPword
        ConReply = New OleDbConnection(strConnect)

        cmdReply = New OleDbCommand(sSelect, ConReply)
        ' A query that runs longer than 10 seconds times out with an exception instead of holding
        ' up the chat.
        cmdReply.CommandTimeout = 10

        adptReply = New OleDbDataAdapter
        adptReply.SelectCommand = cmdReply

        ConReply.Open()
        ' A forward-only reader fills the arrays row by row, and the connection stays open until
        ' the loop ends.
        rdReply = cmdReply.ExecuteReader()


        intRowCount = 0

        ' Slot 0 is never filled. Rows go in from slot 1, so intRowCount ends equal to the row count and
        ' every loop runs 1 To intRowCount.
        Dim astrReplyID(50) As String
        Dim astrReplyText(50) As String
        Dim astrReplyCategory(50) As String
        Dim ablnReplyRude(50) As Boolean
        Dim aintReplyYesID(50) As Integer
        Dim aintReplyNoID(50) As Integer
        Dim aintReplyWhyID(50) As Integer
        Dim aintReplyDoubtID(50) As Integer
        Dim aintReplyElaborateID(50) As Integer
        Dim aintReplyWordSeekID(50) As Integer
        Dim astrReplyAnimation(50) As String

        While rdReply.Read
            intRowCount = intRowCount + 1
            ' A topic with more rows than the arrays hold makes them grow.
            If intRowCount > UBound(astrReplyID) Then
                ' Each growth adds a single slot: the 51st row resizes all eleven arrays to upper
                ' bound 51, and Preserve keeps rows 1 to 50.
                ReDim Preserve astrReplyID(intRowCount), astrReplyText(intRowCount), astrReplyCategory(intRowCount), ablnReplyRude(intRowCount),
                    aintReplyYesID(intRowCount), aintReplyNoID(intRowCount), aintReplyWhyID(intRowCount), aintReplyDoubtID(intRowCount),
                    aintReplyElaborateID(intRowCount), aintReplyWordSeekID(intRowCount), astrReplyAnimation(intRowCount)
            End If

            ' Each field is converted implicitly to its array's type, so a null field in any of
            ' these columns cannot be converted and throws.
            astrReplyID(intRowCount) = rdReply("ReplyID")
            astrReplyText(intRowCount) = rdReply("ReplyText")
            astrReplyCategory(intRowCount) = rdReply("Category")
            ablnReplyRude(intRowCount) = rdReply("CondRude")
            aintReplyYesID(intRowCount) = rdReply("CondYesID")
            aintReplyNoID(intRowCount) = rdReply("CondNoID")
            aintReplyWhyID(intRowCount) = rdReply("CondWhyID")
            aintReplyDoubtID(intRowCount) = rdReply("CondDoubtID")
            aintReplyElaborateID(intRowCount) = rdReply("CondElaborateID")
            aintReplyWordSeekID(intRowCount) = rdReply("CondWordSeekID")
            astrReplyAnimation(intRowCount) = rdReply("Animation")

        End While
        ' The reader must close before its connection. Everything used later is already in the
        ' arrays, so no database access follows.
        rdReply.Close()
        ConReply.Close()
        ' A topic ID with no rows adds nothing to the reply.
        If intRowCount = 0 Then Exit Sub

        ' The filtered arrays are sized by the total row count, since no category can match more
        ' rows than were read. Slot 0 and any slot past intCount keep their default values.
        Dim strReplyID(intRowCount) As String
        Dim strReplyText(intRowCount) As String
        Dim strReplyCategory(intRowCount) As String
        Dim blnReplyRude(intRowCount) As Boolean
        Dim intReplyYesID(intRowCount) As Integer
        Dim intReplyNoID(intRowCount) As Integer
        Dim intReplyWhyID(intRowCount) As Integer
        Dim intReplyDoubtID(intRowCount) As Integer
        Dim intReplyElaborateID(intRowCount) As Integer
        Dim intReplyWordSeekID(intRowCount) As Integer

        Dim blnFoundTopicMatch As Boolean
        Dim intCount As Integer

        Dim intRow As Integer

        ' blnFoundTopicMatch ends True only when a category mode is checked and at least one row
        ' carries that category. radAll, or no radio checked at all, keeps it False and sends the
        ' pick to the unfiltered rows.
        blnFoundTopicMatch = False
        intCount = 0

        Select Case True
            Case radStandard.Checked
                'search for those with the code #1
                blnFoundTopicMatch = True
                For intRow = 1 To intRowCount
                    ' Category is text compared with a number, so VB converts it numerically and a
                    ' non-numeric category throws. Example: categories 1, 3, 1 under Standard copy
                    ' rows 1 and 3 into filtered slots 1 and 2, and intCount ends at 2.
                    If astrReplyCategory(intRow) = 1 Then
                        intCount = intCount + 1
                        strReplyID(intCount) = astrReplyID(intRow)
                        strReplyText(intCount) = astrReplyText(intRow)
                        strReplyCategory(intCount) = astrReplyCategory(intRow)
                        blnReplyRude(intCount) = ablnReplyRude(intRow)
                        intReplyYesID(intCount) = aintReplyYesID(intRow)
                        intReplyNoID(intCount) = aintReplyNoID(intRow)
                        intReplyWhyID(intCount) = aintReplyWhyID(intRow)
                        intReplyDoubtID(intCount) = aintReplyDoubtID(intRow)
                        intReplyElaborateID(intCount) = aintReplyElaborateID(intRow)
                    End If
                Next
                ' With no row of this category the mode is dropped and all rows are used, so a
                ' reply is still given.
                If intCount = 0 Then
                    blnFoundTopicMatch = False
                End If
            Case radRude.Checked
                blnFoundTopicMatch = True
                For intRow = 1 To intRowCount
                    ' Same copy as the Standard case, for category 2.
                    If astrReplyCategory(intRow) = 2 Then
                        intCount = intCount + 1
                        strReplyID(intCount) = astrReplyID(intRow)
                        strReplyText(intCount) = astrReplyText(intRow)
                        strReplyCategory(intCount) = astrReplyCategory(intRow)
                        blnReplyRude(intCount) = ablnReplyRude(intRow)
                        intReplyYesID(intCount) = aintReplyYesID(intRow)
                        intReplyNoID(intCount) = aintReplyNoID(intRow)
                        intReplyWhyID(intCount) = aintReplyWhyID(intRow)
                        intReplyDoubtID(intCount) = aintReplyDoubtID(intRow)
                        intReplyElaborateID(intCount) = aintReplyElaborateID(intRow)
                    End If
                Next
                If intCount = 0 Then
                    blnFoundTopicMatch = False
                End If
            Case radHumour.Checked
                blnFoundTopicMatch = True
                For intRow = 1 To intRowCount
                    'search for those with the code #3
                    If astrReplyCategory(intRow) = 3 Then
                        intCount = intCount + 1
                        strReplyID(intCount) = astrReplyID(intRow)
                        strReplyText(intCount) = astrReplyText(intRow)
                        strReplyCategory(intCount) = astrReplyCategory(intRow)
                        blnReplyRude(intCount) = ablnReplyRude(intRow)
                        intReplyYesID(intCount) = aintReplyYesID(intRow)
                        intReplyNoID(intCount) = aintReplyNoID(intRow)
                        intReplyWhyID(intCount) = aintReplyWhyID(intRow)
                        intReplyDoubtID(intCount) = aintReplyDoubtID(intRow)
                        intReplyElaborateID(intCount) = aintReplyElaborateID(intRow)
                    End If
                Next
                If intCount = 0 Then
                    blnFoundTopicMatch = False
                End If
            Case radWisdom.Checked
                blnFoundTopicMatch = True
                For intRow = 1 To intRowCount
                    'search for those with the code #4
                    If astrReplyCategory(intRow) = 4 Then
                        intCount = intCount + 1
                        strReplyID(intCount) = astrReplyID(intRow)
                        strReplyText(intCount) = astrReplyText(intRow)
                        strReplyCategory(intCount) = astrReplyCategory(intRow)
                        blnReplyRude(intCount) = ablnReplyRude(intRow)
                        intReplyYesID(intCount) = aintReplyYesID(intRow)
                        intReplyNoID(intCount) = aintReplyNoID(intRow)
                        intReplyWhyID(intCount) = aintReplyWhyID(intRow)
                        intReplyDoubtID(intCount) = aintReplyDoubtID(intRow)
                        intReplyElaborateID(intCount) = aintReplyElaborateID(intRow)
                    End If
                Next
                If intCount = 0 Then
                    blnFoundTopicMatch = False
                End If
            Case radAll.Checked
                blnFoundTopicMatch = False
        End Select


        If blnFoundTopicMatch Then
            ' Several matches mean one is picked at random. intCount + 1 is passed as
            ' GenerateValue's upper argument, and the result is used directly as a 1-based index
            ' into the filtered arrays.
            If intCount > 1 Then
                'There are more than 1 reply with the same category or no category
                Dim oRandomGenerator As clsRandomGenerator
                Dim intRandomNumber As Integer
                Dim blnAnyRude As Boolean

                blnAnyRude = False
                ' Contains scans the whole array, but slot 0 and the slots past intCount hold
                ' False, so only the copied rows count.
                blnAnyRude = blnReplyRude.Contains(True)

                oRandomGenerator = New clsRandomGenerator
                If blnAnyRude Then
                    ' When any candidate is flagged in CondRude, draws repeat until a flagged one
                    ' comes up, so an unflagged reply is never chosen while a flagged one is among
                    ' the candidates.
                    Do
                        oRandomGenerator.GenerateValue(1, intCount + 1)
                        intRandomNumber = oRandomGenerator.RandomValue
                    Loop Until blnReplyRude(intRandomNumber) = True
                Else
                    oRandomGenerator.GenerateValue(1, intCount + 1)
                    intRandomNumber = oRandomGenerator.RandomValue
                End If

                'check for topic extract
                If strReplyText(intRandomNumber).Contains("{TopicExtract}") Then
                    ' A reply holding {TopicExtract} is handed to TopicExtract instead of being
                    ' appended here. If mstrTopicExtract is "X" afterwards, the method leaves
                    ' before the branch IDs, ReplaceReply and TopicExtractIt, so the previous
                    ' branch IDs stay in force.
                    TopicExtract(strReplyText(intRandomNumber))
                    If mstrTopicExtract = "X" Then
                        'nothing found
                        Exit Sub
                    End If
                Else
                    ' The text is appended after a space, so a reply built over several calls
                    ' keeps growing, and an empty mstrReply gets a leading space.
                    mstrReply = mstrReply & " " & strReplyText(intRandomNumber)
                End If

                'check for "{0}" reply word extension
                If mstrReply.Contains("{0}") Then
                    ' The replace covers all of mstrReply, so a {0} left over from earlier
                    ' appended text is filled too.
                    mstrReply = mstrReply.Replace("{0}", mstrReplyExtend)
                End If

                'assign all the branch outlets
                mintReplyYesID = intReplyYesID(intRandomNumber)
                mintReplyNoID = intReplyNoID(intRandomNumber)
                mintReplyWhyID = intReplyWhyID(intRandomNumber)
                mintReplyDoubtID = intReplyDoubtID(intRandomNumber)
                mintReplyElaborateID = intReplyElaborateID(intRandomNumber)

            Else
                'there is only one reply

                'check if the reply contains {0} while there is no keyword to replace it with
                If mstrReplyExtend = "X" AndAlso strReplyText(1).Contains("{0}") Then
                    ' This only warns: the reply is still used and {0} is still replaced with the
                    ' content of mstrReplyExtend.
                    clsGlassBox.ShowMessage("Contain reply extension, but no extension word put in!", "Error!", MessageBoxIcon.Error, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                End If

                'check for topic extract
                If strReplyText(1).Contains("{TopicExtract}") Then
                    TopicExtract(strReplyText(1))
                    If mstrTopicExtract = "X" Then
                        'nothing found
                        Exit Sub
                    End If
                Else
                    mstrReply = mstrReply & " " & strReplyText(1)
                End If


                'check for "{0}" reply word extension
                If mstrReply.Contains("{0}") Then
                    mstrReply = mstrReply.Replace("{0}", mstrReplyExtend)
                End If

                'only one, no need to check for randomness
                mintReplyYesID = intReplyYesID(1)
                mintReplyNoID = intReplyNoID(1)
                mintReplyWhyID = intReplyWhyID(1)
                mintReplyDoubtID = intReplyDoubtID(1)
                mintReplyElaborateID = intReplyElaborateID(1)
            End If
        Else
            'No category! - this are the generic reply

            If intRowCount > 1 Then
                'There are more than 1 reply with the same category or no category
                Dim oRandomGenerator As clsRandomGenerator
                ' On the unfiltered path the random pick works as above, but over all intRowCount
                ' rows read from the database.
                Dim intRandomNumber As Integer
                Dim blnAnyRude As Boolean

                blnAnyRude = False
                ' Here the raw arrays are scanned. Slot 0 and any slot past intRowCount are False,
                ' so only rows that were read count.
                blnAnyRude = ablnReplyRude.Contains(True)

                oRandomGenerator = New clsRandomGenerator
                If blnAnyRude Then
                    ' The same preference holds: while any row read is flagged in CondRude, only a
                    ' flagged row can be picked.
                    Do
                        oRandomGenerator.GenerateValue(1, intRowCount + 1)
                        intRandomNumber = oRandomGenerator.RandomValue
                    Loop Until ablnReplyRude(intRandomNumber) = True
                Else
                    oRandomGenerator.GenerateValue(1, intRowCount + 1)
                    intRandomNumber = oRandomGenerator.RandomValue
                End If

                'check for topic extract
                If astrReplyText(intRandomNumber).Contains("{TopicExtract}") Then
                    TopicExtract(astrReplyText(intRandomNumber))
                    If mstrTopicExtract = "X" Then
                        Exit Sub
                    End If
                Else
                    mstrReply = mstrReply & " " & astrReplyText(intRandomNumber)
                End If

                'check for "{0}" reply word extension
                If mstrReply.Contains("{0}") Then
                    mstrReply = mstrReply.Replace("{0}", mstrReplyExtend)
                End If

                'assign all the branch outlets
                mintReplyYesID = aintReplyYesID(intRandomNumber)
                mintReplyNoID = aintReplyNoID(intRandomNumber)
                mintReplyWhyID = aintReplyWhyID(intRandomNumber)
                mintReplyDoubtID = aintReplyDoubtID(intRandomNumber)
                mintReplyElaborateID = aintReplyElaborateID(intRandomNumber)
            Else
                'check if the reply contains {0} while there is no keyword to replace it with
                If mstrReplyExtend = "X" AndAlso astrReplyText(1).Contains("{0}") Then
                    clsGlassBox.ShowMessage("Contain reply extension, but no extension word put in!", "Error!", MessageBoxIcon.Error, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                End If

                'check for topic extract
                If astrReplyText(1).Contains("{TopicExtract}") Then
                    TopicExtract(astrReplyText(1))
                    If mstrTopicExtract = "X" Then
                        Exit Sub
                    End If
                Else
                    mstrReply = mstrReply & " " & astrReplyText(1)
                End If

                'check for "{0}" reply word extension
                If mstrReply.Contains("{0}") Then
                    mstrReply = mstrReply.Replace("{0}", mstrReplyExtend)
                End If

                'There is only one reply
                mintReplyYesID = aintReplyYesID(1)
                mintReplyNoID = aintReplyNoID(1)
                mintReplyWhyID = aintReplyWhyID(1)
                mintReplyDoubtID = aintReplyDoubtID(1)
                mintReplyElaborateID = aintReplyElaborateID(1)
            End If
        End If

        ' Placeholders are filled only after the text and {0} are in place, so the chosen reply's
        ' own tags are covered as well. TopicExtractIt runs last.
        ReplaceReply()

        TopicExtractIt()
    End Sub


    ''' <summary>
    ''' Fills the bot's fixed placeholders in mstrReply from form fields and the clock, then passes
    ''' on to CheckUserAttribute for the user placeholders. Each Replace matches its tag's exact
    ''' case and replaces every occurrence, and a tag with no line here stays in the text.
    ''' </summary>
    Sub ReplaceReply()
        'replace all constant parameters {bracket}
        mstrReply = mstrReply.Replace("{name}", mstrUserName)
        mstrReply = mstrReply.Replace("{botname}", mstrCompName)
        mstrReply = mstrReply.Replace("{creatorname}", mstrCreatorName)
        mstrReply = mstrReply.Replace("{botmastername}", mstrBotmasterName)
        mstrReply = mstrReply.Replace("{email}", mstrEmail)
        mstrReply = mstrReply.Replace("{versionapp}", mstrVersionApp)
        ' {date} gives day, short month name and four-digit year. {time} gives the 12-hour clock
        ' with an AM/PM designator, both in the current culture.
        mstrReply = mstrReply.Replace("{date}", Format(DateTime.Today, "dd MMM yyyy"))
        mstrReply = mstrReply.Replace("{time}", Format(Date.Now, "hh:mm tt"))
        mstrReply = mstrReply.Replace("{botgentype}", mstrBotGenType)
        mstrReply = mstrReply.Replace("{bottype}", mstrBotType)
        mstrReply = mstrReply.Replace("{botwear}", mstrBotWear)
        mstrReply = mstrReply.Replace("{birthdate}", mstrBirthDate)
        mstrReply = mstrReply.Replace("{birthplace}", mstrBirthPlace)
        mstrReply = mstrReply.Replace("{botgender}", mstrBotGender)
        mstrReply = mstrReply.Replace("{botage}", mstrBotAge)
        mstrReply = mstrReply.Replace("{botReligion}", mstrBotReligion)
        mstrReply = mstrReply.Replace("{nationality}", mstrNationality)
        mstrReply = mstrReply.Replace("{country}", mstrCountry)
        mstrReply = mstrReply.Replace("{city}", mstrCity)
        mstrReply = mstrReply.Replace("{location}", mstrLocation)
        mstrReply = mstrReply.Replace("{favbot}", mstrFavBot)
        mstrReply = mstrReply.Replace("{favfood}", mstrFavFood)
        mstrReply = mstrReply.Replace("{favsport}", mstrFavSport)
        mstrReply = mstrReply.Replace("{favcolour}", mstrFavColour)
        mstrReply = mstrReply.Replace("{favmovie}", mstrFavMovie)
        mstrReply = mstrReply.Replace("{favperson}", mstrFavPerson)

        ' CheckUserAttribute can call back into ReplaceReply, so this pair can run several times
        ' for one reply.
        CheckUserAttribute()

    End Sub

    ''' <summary>
    ''' Each {User...} tag is filled from its field when the value is known. When the field still
    ''' holds "X", the tag stays and SearchReply runs with that tag's fixed ID, from 9800000 for
    ''' {UserGender} up to 9800020 for {UserAge}. ReplaceReply then follows and calls this method
    ''' again over the whole mstrReply. Tags are checked in a fixed order, so an unknown earlier tag
    ''' sets off its SearchReply before the later tags in this pass are filled.
    ''' </summary>
    Sub CheckUserAttribute()

        'This is soooo un efficient, to search every time for {username}
        'when now user name is specified. This is to save space when
        'declaring the reply script databases. OK, I agree, As processing 
        'power increase these days, we should not be that so `save`
        'I should not have done it like this way.
        If mstrReply.Contains("{UserGender}") Then
            If mstrUserGender = "X" Then
                SearchReply(9800000, "")
                ' Re-running ReplaceReply fills any bot or user tags in whatever text SearchReply
                ' left in mstrReply.
                ReplaceReply()

            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserGender}", mstrUserGender)
            End If


        End If

        If mstrReply.Contains("{UserJob}") Then
            If mstrUserJob = "X" Then
                ' Same pattern as {UserGender}, with the next ID in the sequence. Each tag below
                ' follows it, with IDs counting up by one.
                SearchReply(9800001, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserJob}", mstrUserJob)
            End If


        End If


        If mstrReply.Contains("{UserFavColour}") Then
            If mstrUserFavColour = "X" Then
                SearchReply(9800002, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserFavColour}", mstrUserFavColour)
            End If

        End If
        If mstrReply.Contains("{UserLook}") Then
            If mstrUserLook = "X" Then
                SearchReply(9800003, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserLook}", mstrUserLook)
            End If


        End If

        If mstrReply.Contains("{UserTopic}") Then
            If mstrUserTopic = "X" Then
                SearchReply(9800004, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserTopic}", mstrUserTopic)
            End If


        End If


        If mstrReply.Contains("{UserProblem}") Then
            If mstrUserProblem = "X" Then
                SearchReply(9800005, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserProblem}", mstrUserProblem)
            End If


        End If

        If mstrReply.Contains("{UserLike}") Then
            If mstrUserLike = "X" Then
                SearchReply(9800006, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserLike}", mstrUserLike)
            End If


        End If


        If mstrReply.Contains("{UserHave}") Then
            If mstrUserHave = "X" Then
                SearchReply(9800007, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserHave}", mstrUserHave)
            End If


        End If

        If mstrReply.Contains("{UserLive}") Then
            If mstrUserLive = "X" Then
                SearchReply(9800008, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserLive}", mstrUserLive)
            End If


        End If

        If mstrReply.Contains("{UserBoyfriend}") Then
            If mstrUserBoyfriend = "X" Then
                SearchReply(9800009, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserBoyfriend}", mstrUserBoyfriend)
            End If


        End If

        If mstrReply.Contains("{UserGirlfriend}") Then
            If mstrUserGirlfriend = "X" Then
                SearchReply(9800010, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserGirlfriend}", mstrUserGirlfriend)
            End If

        End If


        If mstrReply.Contains("{UserEmail}") Then
            If mstrUserEmail = "X" Then
                SearchReply(9800011, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserEmail}", mstrUserEmail)
            End If

        End If

        If mstrReply.Contains("{UserFriend}") Then
            If mstrUserFriend = "X" Then
                SearchReply(9800012, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserFriend}", mstrUserFriend)
            End If

        End If
        If mstrReply.Contains("{UserHusband}") Then
            If mstrUserHusband = "X" Then
                SearchReply(9800013, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserHusband}", mstrUserHusband)
            End If

        End If

        If mstrReply.Contains("{UserLastName}") Then
            If mstrUserLastName = "X" Then
                SearchReply(9800014, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserLastName}", mstrUserLastName)
            End If

        End If

        If mstrReply.Contains("{UserLocation}") Then
            If mstrUserLocation = "X" Then
                SearchReply(9800015, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserLocation}", mstrUserLocation)
            End If

        End If


        If mstrReply.Contains("{UserMother}") Then
            If mstrUserMother = "X" Then
                SearchReply(9800016, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserMother}", mstrUserMother)
            End If

        End If

        If mstrReply.Contains("{UserNickname}") Then
            If mstrUserNickName = "X" Then
                SearchReply(9800017, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserNickname}", mstrUserNickName)
            End If


        End If

        If mstrReply.Contains("{UserPhoneNumber}") Then
            If mstrUserPhoneNumber = "X" Then
                SearchReply(9800018, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserPhoneNumber}", mstrUserPhoneNumber)
            End If

        End If

        If mstrReply.Contains("{UserWife}") Then
            If mstrUserWife = "X" Then
                SearchReply(9800019, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserWife}", mstrUserWife)
            End If


        End If

        If mstrReply.Contains("{UserAge}") Then
            If mstrUserAge = "X" Then
                SearchReply(9800020, "")
                ReplaceReply()
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{UserAge}", mstrUserAge)
            End If


        End If


        'Jan 30, 2005
        If mstrReply.Contains("{It}") Then
            ' Unlike the user tags, an unknown pronoun starts no search: {It}, {He} and {She} fall
            ' back to the plain words it, he and she.
            If mstrIt = "X" Then
                mstrReply = mstrReply.Replace("{It}", "it")
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{It}", mstrIt)
            End If
        End If

        If mstrReply.Contains("{He}") Then
            If mstrHe = "X" Then
                mstrReply = mstrReply.Replace("{He}", "he")
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{He}", mstrHe)
            End If
        End If

        If mstrReply.Contains("{She}") Then
            If mstrShe = "X" Then
                mstrReply = mstrReply.Replace("{She}", "she")
            Else
                'assign the value
                mstrReply = mstrReply.Replace("{She}", mstrShe)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs one script command of the form Name=value. The name before the first "=" picks the
    ''' field, and the trimmed text after it becomes the value. A name with no branch below is
    ''' ignored, and input without "=" shows an error and changes nothing. A value of exactly
    ''' {TopicExtract} is taken from the current input when a topic was extracted; otherwise the
    ''' command is skipped.
    ''' </summary>
    Sub AssignLogic(ByVal vstrProcess As String)
        Dim intEqualPos As Integer
        Dim strVariableToAssign As String
        Dim strAssignValue As String
        Dim strTopic As String
        Dim intTopicPos As Integer


        'Check that it contains "="
        intEqualPos = vstrProcess.IndexOf("="c)
        If intEqualPos = -1 Then
            clsGlassBox.ShowMessage("Error, the logic should be in format of xxxx=string" &
                        "Could not further process",
                        "Error detected", MessageBoxIcon.Error, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' IndexOf is 0-based while Mid is 1-based, so adding 1 gives Mid's position of "=".
        ' Example "SetUserJob=teacher": IndexOf gives 10 and intEqualPos becomes 11. The name is
        ' Mid(s, 1, 10) = "SetUserJob" and the value is Mid(s, 12) = "teacher".
        intEqualPos = intEqualPos + 1

        strVariableToAssign = Mid(vstrProcess, 1, intEqualPos - 1)

        'check if this consist nest TopicExtract
        strAssignValue = Mid(vstrProcess, intEqualPos + 1)

        If strAssignValue = "{TopicExtract}" Then
            ' Only an already extracted topic, not "X", can supply the value.
            If mstrTopicExtract <> "X" Then
                '10 Dec 2011
                'eg Robby I hate :smile: rabbit
                'Topic extract: Robby I hate :smile: rabbit{Topic Extract}
                'topic extract = rabbit; assign userblah{Topic Extract}
                'so, strTopic = :smile: rabbit
                intTopicPos = mstrFilterInput.LastIndexOf(mstrTopicExtract)
                If intTopicPos = -1 Then
                    'strAssignValue stays {TopicExtract} hence mstr topic extract = X
                    mstrTopicExtract = "X"
                Else
                    strTopic = Mid(mstrFilterInput, Len(mstrTopicExtract) + 1, Len(mstrFilterInput))
                    strAssignValue = strTopic
                End If
            End If

            ' Still unresolved at this point, the command leaves without assigning, so the target
            ' field keeps its old value.
            If strAssignValue = "{TopicExtract}" Then
                'do nothing and wait to be extract
                Exit Sub
            End If
        End If

        ' Trimming happens after the {TopicExtract} check, so padding around that tag stops the
        ' match. Example: "SetUserJob= {TopicExtract}" leaves " {TopicExtract}", which is not
        ' equal, and the trimmed text {TopicExtract} is then assigned as it stands.
        strAssignValue = strAssignValue.Trim
        'commencing assignning

        If strVariableToAssign = "SetUserName" Then
            mstrUserName = strAssignValue

        ElseIf strVariableToAssign = "SetUserJob" Then
            mstrUserJob = strAssignValue

        ElseIf strVariableToAssign = "SetUserFavColour" Then
            mstrUserFavColour = strAssignValue

        ElseIf strVariableToAssign = "SetUserGender" Then
            mstrUserGender = strAssignValue

        ElseIf strVariableToAssign = "SetUserLook" Then
            mstrUserLook = strAssignValue

        ElseIf strVariableToAssign = "SetUserTopic" Then
            mstrUserTopic = strAssignValue
            ' Setting the topic also sets mstrIt, so a later {It} tag is filled with the same
            ' text.
            mstrIt = strAssignValue

        ElseIf strVariableToAssign = "SetUserProblem" Then
            mstrUserProblem = strAssignValue

        ElseIf strVariableToAssign = "SetUserBrother" Then
            ' Only the text "true" sets the flag; any other value clears it.
            If strAssignValue = "true" Then
                mblnUserBrother = True
            Else
                mblnUserBrother = False
            End If
        ElseIf strVariableToAssign = "SetUserGirlFriend" Then
            ' SetUserGirlFriend sets this flag, while SetUserGirlfriend below, differing only in
            ' the case of one letter, sets the text field.
            If strAssignValue = "true" Then
                mblnUserGirlFriend = True
            Else
                mblnUserGirlFriend = False
            End If
        ElseIf strVariableToAssign = "SetUserSister" Then
            If strAssignValue = "true" Then
                mblnUserSister = True
            Else
                mblnUserSister = False
            End If
        ElseIf strVariableToAssign = "SetUserLike" Then
            mstrUserLike = strAssignValue
        ElseIf strVariableToAssign = "SetUserHave" Then
            mstrUserHave = strAssignValue
        ElseIf strVariableToAssign = "SetUserLive" Then
            mstrUserLive = strAssignValue
        ElseIf strVariableToAssign = "SetUserBoyfriend" Then
            mstrUserBoyfriend = strAssignValue
        ElseIf strVariableToAssign = "SetUserGirlfriend" Then
            mstrUserGirlfriend = strAssignValue
        ElseIf strVariableToAssign = "SetUserEmail" Then
            mstrUserEmail = strAssignValue
        ElseIf strVariableToAssign = "SetUserFriend" Then
            mstrUserFriend = strAssignValue
        ElseIf strVariableToAssign = "SetUserHusband" Then
            mstrUserHusband = strAssignValue
        ElseIf strVariableToAssign = "SetUserLastName" Then
            mstrUserLastName = strAssignValue
        ElseIf strVariableToAssign = "SetUserLocation" Then
            mstrUserLocation = strAssignValue
        ElseIf strVariableToAssign = "SetUserMother" Then
            mstrUserMother = strAssignValue
        ElseIf strVariableToAssign = "SetUserNickname" Then
            mstrUserNickName = strAssignValue
        ElseIf strVariableToAssign = "SetUserPhoneNumber" Then
            mstrUserPhoneNumber = strAssignValue
        ElseIf strVariableToAssign = "SetUserWife" Then
            mstrUserWife = strAssignValue
        ElseIf strVariableToAssign = "SetUserAge" Then
            mstrUserAge = strAssignValue
        ElseIf strVariableToAssign = "SetIt" Then
            mstrIt = strAssignValue
        ElseIf strVariableToAssign = "SetHe" Then
            mstrHe = strAssignValue
        ElseIf strVariableToAssign = "SetShe" Then
            mstrShe = strAssignValue

        ElseIf strVariableToAssign = "SearchTopic" Then
            ' Nothing is searched here: the topic is stored and two flags are set.
            mstrUserTopic = strAssignValue
            mblnReply5NotFound = False
            mblnSearchTopic = True

        End If

    End Sub

    ''' <summary>
    ''' Resets mintReplyNotFound and sets mblnRaiseNewTopic. It then either runs the remembered
    ''' mstrUserTopic through CHECKWORD or, with no topic, shows the reply for topic 0. Each path
    ''' that uses the remembered topic sets mstrUserTopic back to "X", so that topic is raised only
    ''' once.
    ''' </summary>
    Sub RaiseNewTopic()
        mintReplyNotFound = 0

        mblnRaiseNewTopic = True

        If mstrUserTopic <> "X" Then
            'let's check the topic
            CHECKWORD("RAISE_TOPIC", mstrUserTopic)

            ' If mblnReply is False after CHECKWORD, a fixed prompt quoting the topic is shown in
            ' place of a scripted reply.
            If mblnReply = False Then
                'check againts previous input and reply
                'a very normal stuff to reply to
                mstrReply = "You mentioned " & Chr(34) & mstrUserTopic & Chr(34) & "."

                ' ask for more info if no present topic found.
                mstrReply = mstrReply & "Can you elaborate on that?"
                DISPLAYTALK(mstrReply, "RaiseTopic")

                mstrUserTopic = "X"
            Else
                Dim oRandomGenerator As clsRandomGenerator
                Dim intRandomNumber As Integer
                Dim strTemp As String

                strTemp = ""
                oRandomGenerator = New clsRandomGenerator
                ' The drawn value picks one of three lead-ins. Any other value falls to Case Else,
                ' which shows an error and leaves strTemp empty.
                oRandomGenerator.GenerateValue(1, 4)
                intRandomNumber = oRandomGenerator.RandomValue

                Select Case intRandomNumber
                    Case 1
                        strTemp = "An interesting note on the topic " & Chr(34) & mstrUserTopic & Chr(34) & " you raised previously: "
                    Case 2
                        strTemp = "You mentioned " & Chr(34) & mstrUserTopic & Chr(34) & ". "
                    Case 3
                        strTemp = "Regarding an interesting subject " & Chr(34) & mstrUserTopic & Chr(34) & " raised previously."

                    Case Else
                        clsGlassBox.ShowMessage("Error in Raise New topic extend word!",
                                    "Error detected!", MessageBoxIcon.Error, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
                End Select


                ' With mblnReply5NotFound set, the lead-in is placed before the reply.
                If mblnReply5NotFound Then
                    DISPLAYTALK(strTemp & mstrReply, "RaiseTopic[NotInTopicList]")
                Else
                    ' With mintTempReplyID not 0, an earlier reply held in mstrTempReply is joined
                    ' in front of the new one and both IDs are logged in mstrDisplayAllType.
                    ' DISPLAYTALK is not called on that path.
                    If mintTempReplyID = 0 Then
                        'assign only the newer
                        DISPLAYTALK(mstrReply, "RaiseTopic[" & mintReplyID & "]")
                    Else
                        'assign both
                        mstrDisplayAllType &= "RaiseTopic[" & mintTempReplyID & "+" & mintReplyID & "]"
                        mstrReply = mstrTempReply & " " & mstrReply
                    End If
                End If

                ' Clearing the topic and the held reply keeps them from being used again on the
                ' next call.
                mstrUserTopic = "X"
                mstrTempReply = ""
                mintTempReplyID = 0
            End If

        Else
            ' With no remembered topic, SearchTopic(0) appends the reply for topic ID 0 to
            ' mstrReply, and that text is shown.
            SearchTopic(0)
            DISPLAYTALK(mstrReply, "RaiseTopic[0]")

        End If
    End Sub

#Region "Read Script Procedure"
    Private Sub txtDebug_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDebug.TextChanged

    End Sub


    ''' <summary>
    ''' Each change moves the caret to the end and scrolls to it, so the newest chat line stays in
    ''' view.
    ''' </summary>
    Private Sub txtChat_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtChat.TextChanged

        txtChat.SelectionStart = txtChat.Text.Length
        txtChat.SelectionLength = 0
        txtChat.ScrollToCaret()

    End Sub

#End Region

    ''' <summary>
    ''' Handles both btnTeach and btnEditReply. frmTeach receives both mstrUserInput and
    ''' mstrFilterInput.
    ''' </summary>
    Private Sub btnTeach_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTeach.Click, btnEditReply.Click
        Dim fTeach As New frmTeach
        fTeach.ShowDialog(mstrUserInput, mstrFilterInput)
    End Sub


    ''' <summary>
    ''' Opens the reply suggestion with this turn's input, as btnTeach_Click opens frmTeach.
    ''' </summary>
    Private Sub btnEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEmail.Click
        Dim fSuggest As New frmSuggestReply
        fSuggest.ShowDialog(mstrUserInput, mstrFilterInput)
    End Sub

    Private Sub btnEmailLearn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEmailLearn.Click
        ' frmSendFile opens modally and takes no input from this form.
        Dim fSend As New frmSendFile
        fSend.ShowDialog()
    End Sub

    Private Sub btnAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbout.Click
        ' The About text is mstrAbout, a blank line, then mintBrainRating; the title uses
        ' mstrCompName.
        clsGlassBox.ShowMessage(mstrAbout & vbNewLine & vbNewLine & "Brain rating: " & mintBrainRating, "About " & mstrCompName, MessageBoxIcon.Information, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' A new session asks for the name again, as frmMain_Load's restart does.
    ''' </summary>
    Private Sub btnRestart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRestart.Click
        Application.Restart()
    End Sub

    ''' <summary>
    ''' Kept between clicks so that the hiding click takes off exactly what the showing click added.
    ''' </summary>
    Private mintSettingsGrowth As Integer = 0               'How far btnSettings grew the window

    ''' <summary>
    ''' The first click shows the debug info, the reply mode and the teach and email tools, and the
    ''' window grows to show them; the next click hides them and the window shrinks back.
    ''' </summary>
    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSettings.Click
        ' The visibility of txtDebug is the toggle state: a hidden box means this click shows the
        ' options.
        Dim blnShow As Boolean = Not txtDebug.Visible
        For Each ctlOption As Control In New Control() {Label3, txtDebug, GroupBox1, radStandard, btnTeach, btnEditReply, btnEmail, btnEmailLearn}
            ctlOption.Visible = blnShow
        Next
        ' The input box is anchored to the bottom, so it keeps its height while the window changes.
        Dim intInputHeight As Integer = txtInput.Height
        If blnShow Then
            ' The growth is how far the debug box, with its bottom margin, reaches past the client
            ' area, and Max keeps it at 0 or more. Example: Bottom 480, margin 3 and client height
            ' 400 give 83 pixels added now and taken off again on the next click.
            mintSettingsGrowth = Max(0, txtDebug.Bottom + txtDebug.Margin.Bottom - ClientSize.Height)
            Me.Height += mintSettingsGrowth
        Else
            Me.Height -= mintSettingsGrowth
        End If
        txtInput.Height = intInputHeight
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub Label3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label3.Click

    End Sub

    ''' <summary>
    ''' Maps the checked mode to mintChatMode: 1 Standard, 2 Rude, 3 Humour, 4 Wisdom, matching
    ''' SearchTopic's category codes, and 5 All. It runs for each listed radio on both checking and
    ''' unchecking and reads the current state each time. With no radio checked, mintChatMode keeps
    ''' its value.
    ''' </summary>
    Private Sub radStandard_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radRude.CheckedChanged, radStandard.CheckedChanged, radAll.CheckedChanged, radWisdom.CheckedChanged, radHumour.CheckedChanged
        Select Case True
            Case radAll.Checked
                mintChatMode = 5
            Case radHumour.Checked
                mintChatMode = 3
            Case radRude.Checked
                mintChatMode = 2
            Case radStandard.Checked
                mintChatMode = 1
            Case radWisdom.Checked
                mintChatMode = 4
        End Select

    End Sub

End Class
