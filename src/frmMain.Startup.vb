' Starts up the chat form: on load it reads Settings.txt, sizes the window to the screen, loads
' the bot's profile fields from Resource.mdb and a rating from KeywordReply.txt, fills a set of
' word tables, asks for the user's name and shows a greeting. LoadSettings drives the file and
' database work and calls SetupSettings and LoadStatistics in turn, so all of it is finished
' before the tables are filled. A missing Settings.txt or KeywordReply.txt ends the program at
' once through End. Each word table is paired by index with a Convert twin, so entry n of one
' lines up with entry n of the other. On exit the debug text is appended to Log.txt when logging
' is on.
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a header line of the current time and version label, then the whole debug box, to
    ''' Log.txt in pstrDir; WriteAllText with append True adds to an existing log or creates it if
    ''' absent.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If pblnAppendLog = True Then
            ' Any write error is swallowed so that closing the form still goes ahead.
            Try
                My.Computer.FileSystem.WriteAllText(pstrDir & "Log.txt", vbCrLf & DateTime.Now & "(" & lblVersion.Text & ")" & vbCrLf, True)
                My.Computer.FileSystem.WriteAllText(pstrDir & "Log.txt", txtDebug.Text, True)
            Catch ex As Exception
            End Try
        End If

        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs first because pblnAppendLog, pstrDir-based paths, the bot profile and the window
        ' size all come from it, and the code below relies on them.
        LoadSettings()
        If pblnUpdateSuccess = True Then
            Application.Restart()
        End If

        lblVersion.Text = My.Application.Info.Version.ToString & " (Basic Chat Version)"
        Me.Text = "Robby the Chatbot V" & My.Application.Info.Version.ToString

        ' mastrAsk and mastrAskConvert hold 43 pairs, indexes 0 to 42, and the arrays must be
        ' sized to at least that. Rows whose second value is not "X" map one word onto another
        ' word in the list, for example could to can, would to will and wasnt to isnt.
        mastrAsk(0) = "am" : mastrAskConvert(0) = "X"
        mastrAsk(1) = "are" : mastrAskConvert(1) = "X"
        mastrAsk(2) = "is" : mastrAskConvert(2) = "X"
        mastrAsk(3) = "can" : mastrAskConvert(3) = "X"
        mastrAsk(4) = "shall" : mastrAskConvert(4) = "X"
        mastrAsk(5) = "will" : mastrAskConvert(5) = "X"
        mastrAsk(6) = "what" : mastrAskConvert(6) = "X"
        mastrAsk(7) = "who" : mastrAskConvert(7) = "X"
        mastrAsk(8) = "do" : mastrAskConvert(8) = "X"
        mastrAsk(9) = "does" : mastrAskConvert(9) = "X"
        mastrAsk(10) = "why" : mastrAskConvert(10) = "X"
        mastrAsk(11) = "where" : mastrAskConvert(11) = "X"
        mastrAsk(12) = "could" : mastrAskConvert(12) = "can"
        mastrAsk(13) = "should" : mastrAskConvert(13) = "shall"
        mastrAsk(14) = "would" : mastrAskConvert(14) = "will"
        mastrAsk(15) = "were" : mastrAskConvert(15) = "are"
        mastrAsk(16) = "was" : mastrAskConvert(16) = "is"
        mastrAsk(17) = "when" : mastrAskConvert(17) = "X"
        mastrAsk(18) = "how" : mastrAskConvert(18) = "X"
        mastrAsk(19) = "when" : mastrAskConvert(19) = "X"
        mastrAsk(20) = "did" : mastrAskConvert(20) = "do"
        mastrAsk(21) = "have" : mastrAskConvert(21) = "X"
        mastrAsk(22) = "tell me" : mastrAskConvert(22) = "X"
        mastrAsk(23) = "which" : mastrAskConvert(23) = "X"
        mastrAsk(24) = "let us" : mastrAskConvert(24) = "X"
        mastrAsk(25) = "has" : mastrAskConvert(25) = "X"
        mastrAsk(26) = "explain" : mastrAskConvert(26) = "X"
        mastrAsk(27) = "may" : mastrAskConvert(27) = "X"
        mastrAsk(28) = "whose" : mastrAskConvert(28) = "X"
        mastrAsk(29) = "arent" : mastrAskConvert(29) = "X"
        mastrAsk(30) = "isnt" : mastrAskConvert(30) = "X"
        mastrAsk(31) = "cant" : mastrAskConvert(31) = "X"
        mastrAsk(32) = "dont" : mastrAskConvert(32) = "X"
        mastrAsk(33) = "doesnt" : mastrAskConvert(33) = "X"
        mastrAsk(34) = "shouldnt" : mastrAskConvert(34) = "X"
        mastrAsk(35) = "couldnt" : mastrAskConvert(35) = "cant"
        mastrAsk(36) = "wouldnt" : mastrAskConvert(36) = "wont"
        mastrAsk(37) = "werent" : mastrAskConvert(37) = "arent"
        mastrAsk(38) = "wasnt" : mastrAskConvert(38) = "isnt"
        mastrAsk(39) = "might" : mastrAskConvert(39) = "X"
        mastrAsk(40) = "wont" : mastrAskConvert(40) = "X"
        mastrAsk(41) = "hasnt" : mastrAskConvert(41) = "X"
        mastrAsk(42) = "havent" : mastrAskConvert(42) = "X"

        ' 15 pronoun pairs, indexes 0 to 14; every convert value here is "X".
        mastrPerson(0) = "i" : mastrPersonConvert(0) = "X"
        mastrPerson(1) = "me" : mastrPersonConvert(1) = "X"
        mastrPerson(2) = "my" : mastrPersonConvert(2) = "X"
        mastrPerson(3) = "mine" : mastrPersonConvert(3) = "X"
        mastrPerson(4) = "myself" : mastrPersonConvert(4) = "X"
        mastrPerson(5) = "you" : mastrPersonConvert(5) = "X"
        mastrPerson(6) = "your" : mastrPersonConvert(6) = "X"
        mastrPerson(7) = "we" : mastrPersonConvert(7) = "X"
        mastrPerson(8) = "our" : mastrPersonConvert(8) = "X"
        mastrPerson(9) = "he" : mastrPersonConvert(9) = "X"
        mastrPerson(10) = "him" : mastrPersonConvert(10) = "X"
        mastrPerson(11) = "she" : mastrPersonConvert(11) = "X"
        mastrPerson(12) = "her" : mastrPersonConvert(12) = "X"
        mastrPerson(13) = "they" : mastrPersonConvert(13) = "X"
        mastrPerson(14) = "them" : mastrPersonConvert(14) = "X"


        ' Pairs each contraction with its expanded form, for example "who're" to "who are". Some
        ' map onto apostrophe-free spellings instead, such as "didn't" to "dont", which match
        ' entries in mastrAsk.
        mastrCorrect(0) = "i'm" : mastrCorrectConvert(0) = "i am"
        mastrCorrect(1) = "i've" : mastrCorrectConvert(1) = "i have"
        mastrCorrect(2) = "i'hv" : mastrCorrectConvert(2) = "i have"
        mastrCorrect(3) = "i'll" : mastrCorrectConvert(3) = "i will"
        mastrCorrect(4) = "me'm" : mastrCorrectConvert(4) = "i am"
        mastrCorrect(5) = "me've" : mastrCorrectConvert(5) = "i have"
        mastrCorrect(6) = "me'hv" : mastrCorrectConvert(6) = "i have"
        mastrCorrect(7) = "me'll" : mastrCorrectConvert(7) = "i will"
        mastrCorrect(8) = "you're" : mastrCorrectConvert(8) = "you are"
        mastrCorrect(9) = "you've" : mastrCorrectConvert(9) = "you have"
        mastrCorrect(10) = "you'hv" : mastrCorrectConvert(10) = "you have"
        mastrCorrect(11) = "you'll" : mastrCorrectConvert(11) = "you will"
        mastrCorrect(12) = "let's" : mastrCorrectConvert(12) = "let us"
        mastrCorrect(13) = "what's" : mastrCorrectConvert(13) = "what is"
        mastrCorrect(14) = "whats" : mastrCorrectConvert(14) = "what is"
        mastrCorrect(15) = "who's" : mastrCorrectConvert(15) = "who is"
        mastrCorrect(16) = "whos" : mastrCorrectConvert(16) = "who is"
        mastrCorrect(17) = "don't" : mastrCorrectConvert(17) = "dont"
        mastrCorrect(18) = "can't" : mastrCorrectConvert(18) = "cant"
        mastrCorrect(19) = "won't" : mastrCorrectConvert(19) = "wont"
        mastrCorrect(20) = "didn't" : mastrCorrectConvert(20) = "dont"
        mastrCorrect(21) = "i'd" : mastrCorrectConvert(21) = "i would"
        mastrCorrect(22) = "who're" : mastrCorrectConvert(22) = "who are"

        ' Phrase pairs where several keys end in a space, such as "no i " to "i ", so a key
        ' matches only a whole leading word followed by more text; most map to a single space.
        mastrCorrect2(0) = "no!" : mastrCorrect2Convert(0) = " "
        mastrCorrect2(1) = "yes!" : mastrCorrect2Convert(1) = " "
        mastrCorrect2(2) = "no i " : mastrCorrect2Convert(2) = "i "
        mastrCorrect2(3) = "yes i " : mastrCorrect2Convert(3) = "i "
        mastrCorrect2(4) = "because" : mastrCorrect2Convert(4) = " "
        mastrCorrect2(5) = "ok " : mastrCorrect2Convert(5) = " "
        mastrCorrect2(6) = "okay " : mastrCorrect2Convert(6) = " "
        mastrCorrect2(7) = "now " : mastrCorrect2Convert(7) = " "
        mastrCorrect2(8) = "yeah " : mastrCorrect2Convert(8) = " "
        mastrCorrect2(9) = "yes " : mastrCorrect2Convert(9) = " "
        mastrCorrect2(10) = "no " : mastrCorrect2Convert(10) = " "
        mastrCorrect2(11) = "nope " : mastrCorrect2Convert(11) = " "
        mastrCorrect2(12) = "yup " : mastrCorrect2Convert(12) = " "

        Dim strUserName As String = ""
        ' InputBox returns an empty string both for a blank entry and for Cancel, so either case
        ' shows the error and asks again; only a non-empty name ends the loop.
        Do
            strUserName = InputBox("Please enter your name to start a new chat session", "Require you name", "Stranger")
            If strUserName = "" Then clsGlassBox.ShowMessage("Surely you should have a name, even a nick name will do", "Error", MessageBoxIcon.Hand, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
        Loop Until strUserName <> ""
        mstrUserName = strUserName

        Greeting()
    End Sub

    Sub LoadSettings()
        Dim srReadFile As StreamReader

        Try
            ' Settings.txt is read from the program folder, not pstrDir. Its first line is skipped
            ' and the second is converted implicitly to Boolean, so it must hold a value such as
            ' True or False.
            srReadFile = New StreamReader(AppDomain.CurrentDomain.BaseDirectory & "Settings.txt")
            srReadFile.ReadLine()
            pblnAppendLog = srReadFile.ReadLine()

            srReadFile.Close()
            srReadFile.Dispose()
        Catch ex As FileNotFoundException
            End
        End Try

        SetupSettings()

        'Setup robots info

        Dim objReader As OleDbDataReader
        Dim strDB As String
        Dim strSQL As String
        ' Opens the password-protected Resource.mdb in pstrDir through the Jet OLE DB provider,
        ' using pstrResourcePword as the database password.
        strDB = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDir & "Resource.mdb;Jet OLEDB:Database Password=" & pstrResourcePword
        strSQL = "SELECT * FROM ZtblBotInfoSetup"

        Dim cnnAccess As New OleDbConnection(strDB)
        Dim cmmBotInfo As New OleDbCommand(strSQL, cnnAccess)

        ' Gives the query up to 10 seconds before it times out.
        cmmBotInfo.CommandTimeout = 10
        cnnAccess.Open()

        objReader = cmmBotInfo.ExecuteReader

        ' Each row overwrites every profile field, so with several rows in ZtblBotInfoSetup the
        ' last row read is the one kept; with no rows the fields keep their prior values.
        Do While objReader.Read = True
            mstrCompName = objReader.Item("BotName")
            mstrCreatorName = objReader.Item("CreatorName")
            mstrBotmasterName = objReader.Item("BotmasterName")
            mstrEmail = objReader.Item("Email")
            mstrAbout = objReader.Item("BotAbout")
            mstrFavBot = objReader.Item("FavBot")
            mstrCountry = objReader.Item("Country")
            mstrNationality = objReader.Item("Nationality")
            mstrCity = objReader.Item("City")
            mstrBotGenType = objReader.Item("BotGenType")
            mstrBotType = objReader.Item("BotType")
            mstrBotWear = objReader.Item("BotWear")
            mstrFavFood = objReader.Item("FavFood")
            mstrBirthPlace = objReader.Item("Birthplace")
            mstrBirthDate = objReader.Item("Birthdate")
            mstrLocation = objReader.Item("Location")
            mstrFavSport = objReader.Item("FavSport")
            mstrFavColour = objReader.Item("FavColour")
            mstrFavMovie = objReader.Item("FavMovie")
            mstrFavPerson = objReader.Item("FavPerson")
            mstrBotGender = objReader.Item("BotGender")
            mstrBotAge = objReader.Item("BotAge")
            mstrBotReligion = objReader.Item("BotReligion")
        Loop

        cnnAccess.Close()

        ' Called last so the rating is computed only after the database step has succeeded.
        LoadStatistics()
    End Sub

    Sub LoadStatistics()
        Dim srReadFile As StreamReader
        Dim intTotal As Integer
        Dim intRude As Integer
        Dim intHumour As Integer
        Dim intWisdom As Integer

        Try
            ' Line one is skipped; lines two to five hold the four counts, each converted
            ' implicitly to Integer.
            srReadFile = New StreamReader(pstrDir & "KeywordReply.txt")
            srReadFile.ReadLine()
            intTotal = srReadFile.ReadLine() 'Total
            intRude = srReadFile.ReadLine() 'Rude
            intHumour = srReadFile.ReadLine() 'Humour
            intWisdom = srReadFile.ReadLine() 'Wisdom

            srReadFile.Close()
            srReadFile.Dispose()
        Catch ex As FileNotFoundException
            End
        End Try

        ' Weights the counts and stores the result in an Integer. For example total 100, rude 10,
        ' humour 4 and wisdom 2 give 100 + 18 + 6 + 5 = 129.
        mintBrainRating = intTotal + 1.8 * intRude + 1.5 * intHumour + 2.5 * intWisdom
    End Sub

    Sub SetupSettings()
        Dim intWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim intHeight As Integer = Screen.PrimaryScreen.Bounds.Height
        Dim strResolution As String = intWidth & "x" & intHeight

        ' The resolution is matched as text such as "1920x1080". Only the five listed sizes get
        ' the taller 544-pixel window.
        Select Case strResolution
            Case "1920x1080", "1680x1050", "1600x900", "1440x900", "1400x1050"
                Me.Width = 646
                Me.Height = 544
            ' Any other size, for example 1366x768, gets a 408-pixel window, and the chat box is
            ' shrunk and the input box moved up to y = 300 so both still fit.
            Case Else
                Me.Width = 646
                Me.Height = 408
                With txtChat
                    .Width = 600
                    .Height = 241
                End With
                With txtInput
                    .Location = New Point(16, 300)
                    .Width = 600
                    .Height = 50
                End With
        End Select
    End Sub

    Sub Greeting()
        ' mstrReply is shown only after SearchReply has run with the key 9999998, so the order of
        ' these two calls matters.
        SearchReply(9999998, "")
        DISPLAYTALK(mstrReply, "Greetings")
    End Sub

    Sub GreetName()
        ' Unlike Greeting this shows nothing itself; it only sets mblnReply and tags the display
        ' type as "ChangeName[9999997]", built by joining the key into the text.
        SearchReply(9999997, "")
        mblnReply = True
        mstrDisplayAllType = "ChangeName[" & 9999997 & "]"
    End Sub

End Class
