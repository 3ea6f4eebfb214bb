''' <summary>
''' The program's message box.
''' </summary>
Public Class clsGlassBox

    ''' <summary>
    ''' Shared, so callers need no instance, and it returns the button the user pressed to close the
    ''' box.
    ''' </summary>
    Public Shared Function ShowMessage(ByVal vstrText As String, ByVal vstrTitle As String, ByVal vobjIcon As MessageBoxIcon,
                                       ByVal vobjButtons As MessageBoxButtons, ByVal vobjDefaultButton As MessageBoxDefaultButton) As DialogResult
        ' MessageBox.Show takes the buttons before the icon, so the arguments are swapped from
        ' this method's parameter order.
        Return MessageBox.Show(vstrText, vstrTitle, vobjButtons, vobjIcon, vobjDefaultButton)
    End Function

End Class
