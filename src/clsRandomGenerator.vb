''' <summary>
''' Draws a whole number from low up to but not including high.
''' </summary>
Public Class clsRandomGenerator

    Private Shared mobjRandom As New Random
    Private mintRandomValue As Integer

    Public ReadOnly Property RandomValue() As Integer
        Get
            Return mintRandomValue
        End Get
    End Property

    Public Sub GenerateValue(ByVal vintLow As Integer, ByVal vintHigh As Integer)
        mintRandomValue = mobjRandom.Next(vintLow, vintHigh)
    End Sub

End Class
