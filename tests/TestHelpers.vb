Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Fresh data for each test, and a timer that answers the modal dialogs a test opens.
''' </summary>
Public Module TestHelpers

    ''' <summary>
    ''' A new folder holding the shipped databases, made from their SQL, and data files; pstrDir
    ''' points at it.
    ''' </summary>
    Public Function UseNewData() As String
        ' The test runner's domain names its folder with no separator at the end, unlike the
        ' program's own start, and the program joins file names to that folder directly.
        Dim objSetup As AppDomainSetup = GetType(AppDomain).GetProperty("SetupInformationNoCopy", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(AppDomain.CurrentDomain)
        If Not objSetup.ApplicationBase.EndsWith("/") Then objSetup.ApplicationBase &= "/"
        Dim strDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(strDir)
        pstrDir = strDir
        For Each strName As String In {"Resource", "Reply", "Learn"}
            RunSql(strName, File.ReadAllText(AppDomain.CurrentDomain.BaseDirectory & strName & ".sql"))
        Next
        For Each strFile As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.txt")
            File.Copy(strFile, strDir & Path.GetFileName(strFile))
        Next
        Return strDir
    End Function

    ''' <summary>
    ''' Runs SQL on one of the test's databases (Resource, Reply or Learn).
    ''' </summary>
    Public Sub RunSql(ByVal vstrDatabase As String, ByVal vstrSql As String)
        Using objConnection As New SqliteConnection("Data Source=" & pstrDir & vstrDatabase & ".MDB")
            objConnection.Open()
            Using objCommand As New SqliteCommand(vstrSql, objConnection)
                objCommand.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The files of the test's data folder that this process holds open.
    ''' </summary>
    Public Function OpenDataFiles() As List(Of String)
        Dim lstOpen As New List(Of String)
        For Each objEntry As Mono.Unix.UnixFileSystemInfo In New Mono.Unix.UnixDirectoryInfo("/proc/self/fd").GetFileSystemEntries()
            Dim objLink As New Mono.Unix.UnixSymbolicLinkInfo(objEntry.FullName)
            ' The folder's own handle is gone once it has been read.
            If objLink.Exists AndAlso objLink.ContentsPath.StartsWith(pstrDir) Then lstOpen.Add(objLink.ContentsPath)
        Next
        Return lstOpen
    End Function

    Public Sub CallPrivate(ByVal vobjTarget As Object, ByVal vstrName As String, ByVal ParamArray vaobjArgs() As Object)
        vobjTarget.GetType().GetMethod(vstrName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vobjTarget, vaobjArgs)
    End Sub

    ''' <summary>
    ''' The text a dialog shows: a message box's message, else the form's caption.
    ''' </summary>
    Public Function DialogText(ByVal vobjForm As Form) As String
        Dim objField As FieldInfo = vobjForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If objField Is Nothing Then Return vobjForm.Text
        Return objField.GetValue(vobjForm)
    End Function

    ''' <summary>
    ''' Runs vobjAction while a timer hands each new modal dialog, newest first, to vobjAnswer,
    ''' and returns the texts of the dialogs it saw.
    ''' </summary>
    Public Function WithDialogs(ByVal vobjAction As Action, ByVal vobjAnswer As Action(Of Form)) As List(Of String)
        Dim lstSeen As New List(Of String)
        Dim objAnswered As New HashSet(Of Form)
        Dim objTimer As New Timer With {.Interval = 50}
        AddHandler objTimer.Tick,
            Sub()
                Dim objForm As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso Not objAnswered.Contains(f))
                If objForm Is Nothing Then Exit Sub
                objAnswered.Add(objForm)
                lstSeen.Add(DialogText(objForm))
                ' Answered from the message loop, not inside Tick: a timer does not tick again
                ' while its own Tick runs, and the answer may open further dialogs.
                objForm.BeginInvoke(vobjAnswer, objForm)
            End Sub
        objTimer.Start()
        Try
            vobjAction()
        Finally
            objTimer.Dispose()
        End Try
        Return lstSeen
    End Function

    ''' <summary>
    ''' Answers every dialog with the same result.
    ''' </summary>
    Public Function WithDialogs(ByVal vobjAction As Action, ByVal vobjResult As DialogResult) As List(Of String)
        Return WithDialogs(vobjAction, Sub(f) f.DialogResult = vobjResult)
    End Function

    Public Function FindControl(Of T As Control)(ByVal vobjParent As Control) As T
        For Each objControl As Control In vobjParent.Controls
            If TypeOf objControl Is T Then Return objControl
            Dim objFound As T = FindControl(Of T)(objControl)
            If objFound IsNot Nothing Then Return objFound
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Types vstrName into the name prompt and clicks OK; any other dialog is answered OK.
    ''' </summary>
    Public Sub AnswerName(ByVal vobjForm As Form, ByVal vstrName As String)
        Dim txtName As TextBox = FindControl(Of TextBox)(vobjForm)
        If txtName Is Nothing Then
            vobjForm.DialogResult = DialogResult.OK
        Else
            txtName.Text = vstrName
            vobjForm.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The main form on fresh data, started as the program starts it, with the user's name Ann.
    ''' </summary>
    Public Function NewChat() As frmMain
        UseNewData()
        Dim frm As New frmMain
        WithDialogs(Sub() frm.Show(), Sub(f) AnswerName(f, "Ann"))
        Return frm
    End Function

    ''' <summary>
    ''' Types a line and presses Enter, and returns what the chat gained.
    ''' </summary>
    Public Function Say(ByVal vfrm As frmMain, ByVal vstrLine As String) As String
        Dim intStart As Integer = vfrm.txtChat.Text.Length
        vfrm.txtInput.Text = vstrLine
        CallPrivate(vfrm, "txtInput_KeyUp", vfrm.txtInput, New KeyEventArgs(Keys.Enter))
        Return vfrm.txtChat.Text.Substring(intStart)
    End Function

    ''' <summary>
    ''' Answers Yes (OK where that is the only button), and picks vstrFolder in a folder browser.
    ''' </summary>
    Public Sub AnswerYes(ByVal vobjForm As Form, ByVal vstrFolder As String)
        Dim objOwner As FieldInfo = vobjForm.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
        If objOwner Is Nothing Then
            vobjForm.DialogResult = DialogResult.Yes
        Else
            DirectCast(objOwner.GetValue(vobjForm), FolderBrowserDialog).SelectedPath = vstrFolder
            vobjForm.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The rows of a table of the test's Learn.MDB.
    ''' </summary>
    Public Function LearnRows(ByVal vstrTable As String) As DataRowCollection
        Dim objTable As New DataTable
        Using objAdapter As New SqliteDataAdapter("SELECT * FROM " & vstrTable & " ORDER BY ID", "Data Source=" & pstrDir & "Learn.MDB")
            objAdapter.Fill(objTable)
        End Using
        Return objTable.Rows
    End Function

End Module
