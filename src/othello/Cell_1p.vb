Namespace othello
Partial Public Class Cell_1p
    Private drawings_cc As New Drawing
    Private rev_ok As Reverse_OK
    Private co(2) As Integer
    Private px As Integer, py As Integer

    Public kaihodo_i As Integer = 0, kaihodo_j As Integer = 0
    Public kaihodo_Ok As Boolean
    Public test As Integer

    Public Sub New(ByVal drawings As Drawing)
        drawings_cc = drawings
        rev_ok = New Reverse_OK(drawings)
    End Sub

    Public Sub kaihodo_Anwendung(ByVal color As Integer)
        ' Any other colour leaves co from the previous call.
        If color = 1 Then
            co(1) = 1
            co(2) = 2
        ElseIf color = 2 Then
            co(1) = 2
            co(2) = 1
        End If
        ' Stays False when no square passes the filters, and kaihodo_i and kaihodo_j then keep
        ' their old values.
        kaihodo_Ok = False
        Dim max, i, j As Integer
        max = 99
        For i = 0 To 7
            For j = 0 To 7
                ' Squares diagonal to a corner and squares beside a corner fall into the empty
                ' branches, so they are never picked.
                If (i = 1 And j = 1) Or (i = 1 And j = 6) Or (i = 6 And j = 1) Or (i = 6 And j = 6) Then
                ElseIf (i = 0 And j = 1) Or (i = 1 And j = 0) Or (i = 0 And j = 6) Or (i = 6 And j = 0) Or (i = 1 And j = 7) Or (i = 7 And j = 1) Or (i = 7 And j = 6) Or (i = 6 And j = 7) Then
                Else
                    If rev_ok.Put_OK(i, j, co(1)) Then
                        ' With <= a tie goes to the square scanned last, meaning the highest i,
                        ' then the highest j.
                        If Kaihodo_Sum(i, j, co(1)) <= max Then
                            kaihodo_i = i
                            kaihodo_j = j
                            max = Kaihodo_Sum(i, j, co(1))
                            kaihodo_Ok = True
                        End If
                    End If
                End If
            Next
        Next
    End Sub
End Class
End Namespace
