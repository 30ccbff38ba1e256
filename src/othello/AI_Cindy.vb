Namespace othello
Public Class AI_Cindy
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
    Public Sub New(ByVal drawings As Drawing, ByVal Reverse As Reverse_OK)
        drawings_C = drawings
        Rev_OK = Reverse
        Cell_1p = New Cell_1p(drawings)
    End Sub

    ''' <summary>
    ''' Chooses the move of color into ox and oy: a corner where one is legal, else Cell_1p's
    ''' least-openness square, else the first legal square. pass is True only where color has no
    ''' legal square. The real board stays as it was.
    ''' </summary>
    Public Sub Think(ByVal color As Integer)
        pass = False
        If First_OK(color, 7) Then Return
        Cell_1p.kaihodo_Anwendung(color)
        If Cell_1p.kaihodo_Ok Then
            ox = Cell_1p.kaihodo_i
            oy = Cell_1p.kaihodo_j
        Else
            pass = Not First_OK(color, 1)
        End If
    End Sub

    ''' <summary>
    ''' Sets ox and oy to the first square, every steps along x and y, where color may play. Steps
    ''' of 7 visit only the corners.
    ''' </summary>
    Private Function First_OK(ByVal color As Integer, ByVal steps As Integer) As Boolean
        For xx As Integer = 0 To 7 Step steps
            For yy As Integer = 0 To 7 Step steps
                If Rev_OK.Put_OK(xx, yy, color) Then
                    ox = xx
                    oy = yy
                    Return True
                End If
            Next
        Next
        Return False
    End Function

End Class
End Namespace
