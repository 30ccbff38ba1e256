Namespace othello
Public Class AI_Atlas
    Private k As Integer = 0
    Private i, j, koho_Num As Integer
    Public ox, oy As Integer
    Public pass As Boolean

    Private ps(7, 7) As Integer
    Private kado As Boolean = False
    Private opp_put As Integer
    Private Cell_1p As Cell_1p

    Private opp_koho(6) As Point
    Private co(2) As Integer
    Private drawings_C As New Drawing
    Private Rev_OK As Reverse_OK

    ''' <summary>
    ''' The Cell_1p built here reads the same Drawing passed in, so its move choice sees this AI's
    ''' board.
    ''' </summary>
    Public Sub New(ByVal drawingss As Drawing, ByVal Reverse As Reverse_OK)
        drawings_C = drawingss
        Rev_OK = Reverse
        Cell_1p = New Cell_1p(drawingss)
    End Sub

End Class
End Namespace
