' One board square: its column, row and contents, 0 empty, 1 black, 2 white.
Namespace othello
Public Class Cell
    Public Position_X As Integer
    Public Position_Y As Integer
    Public Cell_type As Integer

End Class
End Namespace
