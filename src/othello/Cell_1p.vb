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

    ''' <summary>
    ''' Copies the real board into Pcell, then, where P_Put_OK holds, plays color on (x, y) of Pcell
    ''' only. The real board stays as it was.
    ''' </summary>
    Public Sub reverse(ByVal x As Integer, ByVal y As Integer, ByVal color As Integer)
        ' The scratch Drawing holds the Pcell cells as its board, so Reverse_OK.Reverse flips them.
        Dim scratch As New Drawing
        Dim i, j As Integer
        For i = 0 To 7
            For j = 0 To 7
                Dim pc As New Cell
                pc.Position_X = i
                pc.Position_Y = j
                pc.Cell_type = drawings_cc(i, j).Cell_type
                drawings_cc.P_Cell_State(i, j) = pc
                scratch(i, j) = pc
            Next
        Next
        If rev_ok.P_Put_OK(x, y, color) Then
            Dim scratch_rev As New Reverse_OK(scratch)
            scratch_rev.Reverse(x, y, color)
        End If
    End Sub

    ''' <summary>
    ''' The openness of the move: how many empty squares touch the discs that color on (x, y)
    ''' would flip. The square played is not counted.
    ''' </summary>
    Public Function Kaihodo_Sum(ByVal x As Integer, ByVal y As Integer, ByVal color As Integer) As Integer
        Dim i, j, a, b As Integer
        reverse(x, y, color)
        Kaihodo_Sum = 0
        For i = 0 To 7
            For j = 0 To 7
                Dim touch As Boolean = False
                If drawings_cc.P_Cell_State(i, j).Cell_type = 0 Then
                    For a = Math.Max(i - 1, 0) To Math.Min(i + 1, 7)
                        For b = Math.Max(j - 1, 0) To Math.Min(j + 1, 7)
                            ' A flipped disc was occupied before the move and has changed colour.
                            If drawings_cc(a, b).Cell_type <> 0 And drawings_cc(a, b).Cell_type <> drawings_cc.P_Cell_State(a, b).Cell_type Then touch = True
                        Next
                    Next
                End If
                If touch Then Kaihodo_Sum = Kaihodo_Sum + 1
            Next
        Next
    End Function
End Class
End Namespace
