' The square and colour of the move Form2 previews.
Namespace othello
Public Class form2_info
    Public input_x As Integer
    Public input_y As Integer
    Public input_col As Integer
End Class
End Namespace
