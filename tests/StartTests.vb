Public Class StartTests

    <Fact>
    Public Sub StartRefusesAnEmptyNameThenGreetsFromTheDatabases()
        UseNewData()
        Dim frm As New frmMain
        Dim astrNames() As String = {"", "Ann"}
        Dim intName As Integer = 0
        Dim lstSeen As List(Of String) = WithDialogs(
            Sub() frm.Show(),
            Sub(f)
                If FindControl(Of TextBox)(f) IsNot Nothing Then intName += 1
                AnswerName(f, astrNames(intName - 1))
            End Sub)
        Assert.Contains("Surely you should have a name, even a nick name will do", lstSeen)
        Assert.Equal(2, intName)
        Assert.Contains("Robby: Hello Ann, I am Robby, a chatbot made by Ann Smith.", frm.txtChat.Text)
        Assert.Equal(646, frm.Width)
        frm.Dispose()
    End Sub

End Class
