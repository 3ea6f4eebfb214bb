''' <summary>
''' Values and routines shared by the forms.
''' </summary>
Public Module modGlobal

    ' The folder of the databases and data files; it ends with a separator, since file names are
    ' joined to it by plain concatenation.
    Public pstrDir As String = AppDomain.CurrentDomain.BaseDirectory
    ' The shipped databases carry no password.
    Public pstrResourcePword As String = ""
    Public pstrReplyPword As String = ""

    Public pintReplyID As Integer = 0               'Reply ID chosen in frmReplySelect
    Public pblnAppendLog As Boolean = False         'Settings.txt line 2: write Log.txt on exit
    Public pblnUpdateSuccess As Boolean = False
    Public pblnEmailSuccess As Boolean = False      'Set by clsEmail.SendMail

    ''' <summary>
    ''' Runs of spaces become one space and the ends are trimmed.
    ''' </summary>
    Public Function pfn_RemoveSpaces(ByVal vstrText As String) As String
        Do While vstrText.Contains("  ")
            vstrText = vstrText.Replace("  ", " ")
        Loop
        Return vstrText.Trim
    End Function

    Public Sub REMOVESPACES(ByRef rstrText As String)
        rstrText = pfn_RemoveSpaces(rstrText)
    End Sub

    ''' <summary>
    ''' The name of a reply's category code: 1 standard, 2 rude, 3 humour, 4 wisdom.
    ''' </summary>
    Public Function pfnCategory(ByVal vintCategory As Integer) As String
        Select Case vintCategory
            Case 1
                Return "Standard"
            Case 2
                Return "Rude"
            Case 3
                Return "Humour"
            Case 4
                Return "Wisdom"
            Case Else
                Return "Unknown"
        End Select
    End Function

End Module
