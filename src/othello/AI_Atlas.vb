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
    Public Sub New(ByVal drawings As Drawing, ByVal Reverse As Reverse_OK)
        drawings_C = drawings
        Rev_OK = Reverse
        Cell_1p = New Cell_1p(drawings)
    End Sub

    ''' <summary>
    ''' Chooses the move of color into ox and oy: a corner where one is legal, else the legal
    ''' square after which the opponent has the fewest legal replies. pass is True only where
    ''' color has no legal square. The real board stays as it was.
    ''' </summary>
    Public Sub Think(ByVal color As Integer)
        Dim fewest As Integer = 99
        co(1) = color
        co(2) = 3 - color
        For xx As Integer = 0 To 7
            For yy As Integer = 0 To 7
                If Rev_OK.Put_OK(xx, yy, co(1)) Then
                    Cell_1p.reverse(xx, yy, co(1))
                    opp_put = 0
                    For a As Integer = 0 To 7
                        For b As Integer = 0 To 7
                            If Rev_OK.P_Put_OK(a, b, co(2)) Then opp_put = opp_put + 1
                        Next
                    Next
                    ' A corner comes before any other square.
                    If xx Mod 7 = 0 And yy Mod 7 = 0 Then opp_put = -1
                    If opp_put < fewest Then
                        fewest = opp_put
                        ox = xx
                        oy = yy
                    End If
                End If
            Next
        Next
        pass = (fewest = 99)
    End Sub

End Class
End Namespace
