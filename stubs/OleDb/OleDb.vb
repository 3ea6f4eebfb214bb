' Stand-in for the framework's System.Data.OleDb provider and its Jet engine, which Mono does not
' implement. It is compiled into the program, so every caller binds to these classes; each hands
' the work on to SQLite through Mono.Data.Sqlite, and the .MDB files are SQLite databases.
' Only the members the program calls are here.
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As SqliteConnection
        ' Jet releases the file on Close whatever commands and readers remain; SQLite keeps it open
        ' while their statements live, so Close disposes those made on this connection, newest first.
        Friend ReadOnly Statements As New Collections.Generic.List(Of IDisposable)

        ''' <summary>
        ''' The file is the Jet connection string's Data Source, found ignoring case as on Windows.
        ''' </summary>
        Public Sub New(ByVal vstrConnectionString As String)
            Dim strFile As String = ""
            For Each strPart As String In vstrConnectionString.Split(";"c)
                If strPart.Trim.StartsWith("Data Source=", StringComparison.OrdinalIgnoreCase) Then
                    strFile = strPart.Substring(strPart.IndexOf("="c) + 1).Trim
                End If
            Next
            If Not File.Exists(strFile) AndAlso Directory.Exists(Path.GetDirectoryName(strFile)) Then
                For Each strFound As String In Directory.GetFiles(Path.GetDirectoryName(strFile))
                    If String.Equals(Path.GetFileName(strFound), Path.GetFileName(strFile), StringComparison.OrdinalIgnoreCase) Then
                        strFile = strFound
                    End If
                Next
            End If
            Inner = New SqliteConnection("Data Source=" & strFile & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            For intStatement As Integer = Statements.Count - 1 To 0 Step -1
                Statements(intStatement).Dispose()
            Next
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Friend ReadOnly Inner As SqliteCommand
        Private ReadOnly mobjConnection As OleDbConnection

        Public Sub New(ByVal vstrCommandText As String, ByVal vobjConnection As OleDbConnection)
            Inner = New SqliteCommand(vstrCommandText, vobjConnection.Inner)
            mobjConnection = vobjConnection
            mobjConnection.Statements.Add(Inner)
        End Sub

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                ' Each get wraps the command in a new collection object, unlike the framework,
                ' which returns the same collection every time. Parameters still gather on the one
                ' SqliteCommand, so adding through any of these objects gives the same result.
                Return New OleDbParameterCollection(Inner)
            End Get
        End Property

        Public Property CommandTimeout() As Integer
            Get
                Return Inner.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                Inner.CommandTimeout = value
            End Set
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Dim objReader As SqliteDataReader = Inner.ExecuteReader()
            mobjConnection.Statements.Add(objReader)
            Return New OleDbDataReader(objReader)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

    Public Class OleDbParameterCollection

        Private ReadOnly mobjCommand As SqliteCommand

        Friend Sub New(ByVal vobjCommand As SqliteCommand)
            mobjCommand = vobjCommand
        End Sub

        ''' <summary>
        ''' OLE DB binds ? by position, so the name is not passed on.
        ''' </summary>
        Public Sub AddWithValue(ByVal vstrName As String, ByVal vobjValue As Object)
            ' Unlike the framework's AddWithValue, which returns the OleDbParameter it adds, this
            ' one is a Sub and gives nothing back.
            Dim objParameter As New SqliteParameter
            objParameter.Value = vobjValue
            mobjCommand.Parameters.Add(objParameter)
        End Sub

    End Class

    Public Class OleDbDataReader

        Private ReadOnly mobjReader As SqliteDataReader

        Friend Sub New(ByVal vobjReader As SqliteDataReader)
            mobjReader = vobjReader
        End Sub

        Public Function Read() As Boolean
            Return mobjReader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal vstrName As String) As Object
            Get
                Return mobjReader(vstrName)
            End Get
        End Property

        Public Sub Close()
            mobjReader.Close()
        End Sub

    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Friend ReadOnly Inner As New SqliteDataAdapter
        Private mobjSelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal vstrSelectCommandText As String, ByVal vobjConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(vstrSelectCommandText, vobjConnection)
        End Sub

        Public Property SelectCommand() As OleDbCommand
            Get
                Return mobjSelectCommand
            End Get
            Set(ByVal value As OleDbCommand)
                mobjSelectCommand = value
                ' Setting Nothing throws here, because value.Inner is read without a check. The
                ' framework's adapter accepts Nothing.
                Inner.SelectCommand = value.Inner
            End Set
        End Property

        Public Function Fill(ByVal vobjDataSet As DataSet, ByVal vstrTable As String) As Integer
            Return Inner.Fill(vobjDataSet, vstrTable)
        End Function

        Public Function Update(ByVal vobjTable As DataTable) As Integer
            Return Inner.Update(vobjTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

    Public Class OleDbCommandBuilder
        Implements IDisposable

        Private ReadOnly mobjBuilder As SqliteCommandBuilder

        Public Sub New(ByVal vobjAdapter As OleDbDataAdapter)
            mobjBuilder = New SqliteCommandBuilder(vobjAdapter.Inner)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjBuilder.Dispose()
        End Sub

    End Class

End Namespace
