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
                Dim txtName As TextBox = FindControl(Of TextBox)(f)
                If txtName Is Nothing Then
                    f.DialogResult = DialogResult.OK
                Else
                    txtName.Text = astrNames(intName)
                    intName += 1
                    f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                End If
            End Sub)
        Assert.Contains("Surely you should have a name, even a nick name will do", lstSeen)
        Assert.Equal(2, intName)
        Assert.Contains("Robby: Hello Ann, I am Robby, a chatbot made by Ann Smith.", frm.txtChat.Text)
        Assert.Equal(646, frm.Width)
        frm.Dispose()
    End Sub

End Class
