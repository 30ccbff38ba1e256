' Gives the rows and columns beside the corner held in kado: C_X_X and C_Y_Y return the adjacent
' line, 1 or 6, and C_X2_X and C_Y2_Y the next one, 2 or 5. Any coordinate other than 0 counts as
' 7, so corner (7, 0) gives 6, 1, 5 and 2.
Namespace othello
Public Class Nbh_Kado
    Public kado As New Cell

    Public C_X As New Cell
    Public C_Y As New Cell
    Public C_X2 As New Cell
    Public C_Y2 As New Cell

    Public XX As New Cell

    Public Function C_X_X() As Integer
        If kado.Position_X = 0 Then
            C_X_X = 1

        Else
            C_X_X = 6

        End If
    End Function

    Public Function C_Y_Y() As Integer
        If kado.Position_Y = 0 Then
            C_Y_Y = 1

        Else
            C_Y_Y = 6

        End If
    End Function

    Public Function C_X2_X() As Integer
        If kado.Position_X = 0 Then
            C_X2_X = 2

        Else
            C_X2_X = 5

        End If
    End Function

    Public Function C_Y2_Y() As Integer
        If kado.Position_Y = 0 Then
            C_Y2_Y = 2

        Else
            C_Y2_Y = 5

        End If
    End Function

End Class
End Namespace
