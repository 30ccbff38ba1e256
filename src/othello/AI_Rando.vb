' Picks a move for one color by scoring every square of the 8×8 board and taking the best. Think
' sets co to the mover and the opponent, then has last_action fill ps with one score per square
' and scans it for the highest. last_action asks Reverse_OK whether each square is legal on the
' cells it indexes directly. For the corner test it asks P_Put_OK, which reads P_Cell_State, after
' Cell_1p.reverse. The corner neighbourhoods come from kado, built once in the constructor. ps,
' co, i and j are fields that every Think overwrites.
Namespace othello
Partial Public Class AI_Rando
    Dim k, i, j, koho_Num As Integer
    Public ox, oy As Integer
    Public pass As Boolean
    Dim ps(,) As Integer
    Dim opp_put As Integer
    Dim opp_koho() As System.Drawing.Point
    Dim co() As Integer
    Dim drawings_C As Drawing
    Dim Rev_OK As Reverse_OK
    Dim Cell_1p As Cell_1p
    Public test_i1 As Integer
    Dim last_mode As Boolean
    Dim kado() As Nbh_Kado

    ''' <summary>
    ''' Like AI_Cindy's. kado holds the live board cells of the four corners and their neighbours,
    ''' so last_action reads the board as it stands.
    ''' </summary>
    Public Sub New(ByVal drawings As Drawing, ByVal Reverse As Reverse_OK)
        drawings_C = drawings
        Rev_OK = Reverse
        Cell_1p = New Cell_1p(drawings)
        ps = New Integer(7, 7) {}
        co = New Integer(2) {}
        kado = New Nbh_Kado(3) {}
        For n As Integer = 0 To 3
            Dim nk As New Nbh_Kado
            ' n runs the corners as (0,0), (7,0), (0,7), (7,7): n = 3 gives x = (3 Mod 2)*7 = 7
            ' and y = (3 \ 2)*7 = 7.
            nk.kado = drawings_C((n Mod 2) * 7, (n \ 2) * 7)
            nk.C_X = drawings_C(nk.C_X_X, nk.kado.Position_Y)
            nk.C_Y = drawings_C(nk.kado.Position_X, nk.C_Y_Y)
            nk.C_X2 = drawings_C(nk.C_X2_X, nk.kado.Position_Y)
            nk.C_Y2 = drawings_C(nk.kado.Position_X, nk.C_Y2_Y)
            nk.XX = drawings_C(nk.C_X_X, nk.C_Y_Y)
            kado(n) = nk
        Next
    End Sub

    ''' <summary>
    ''' Chooses the move of color into ox and oy: the square that last_action scores highest. pass
    ''' is True only where color has no legal square. The real board stays as it was.
    ''' </summary>
    Public Sub Think(ByVal color As Integer)
        ' max starts at 0 and only a strictly higher score wins, so a square scoring 0 is never
        ' chosen. Ties go to the first square in x-then-y order. When pass stays True, ox and oy
        ' keep their previous values.
        Dim max As Integer = 0
        co(1) = color
        ' 3 - color maps 1 to 2 and 2 to 1, so co(1) is the mover and co(2) the opponent
        ' throughout last_action.
        co(2) = 3 - color
        last_action()
        pass = True
        For xx As Integer = 0 To 7
            For yy As Integer = 0 To 7
                If ps(xx, yy) > max Then
                    max = ps(xx, yy)
                    ox = xx
                    oy = yy
                    pass = False
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' How many of corner n's C_X, C_Y and XX are empty.
    ''' </summary>
    Function last_action_zone(ByVal n As Integer) As Integer
        last_action_zone = 0
        If kado(n).C_X.Cell_type = 0 Then last_action_zone = last_action_zone + 1
        If kado(n).C_Y.Cell_type = 0 Then last_action_zone = last_action_zone + 1
        If kado(n).XX.Cell_type = 0 Then last_action_zone = last_action_zone + 1
    End Function

    Sub last_action()
        ' Every legal square starts at 1, so it beats max = 0 in Think even with no bonus. Illegal
        ' squares start at 0 and stay there, because every later addition is guarded by Put_OK.
        For i = 0 To 7
            For j = 0 To 7
                If Rev_OK.Put_OK(i, j, co(1)) = True Then
                    ps(i, j) = 1
                Else
                    ps(i, j) = 0
                End If
            Next
        Next

        ''kado
        For i = 0 To 3
            ' With the corner already held by the mover, each legal neighbour gains 540. C_X or
            ' C_Y gains 4000 more when C_X2 or C_Y2 is also the mover's.
            If kado(i).kado.Cell_type = co(1) Then
                If Rev_OK.Put_OK(kado(i).C_X.Position_X, kado(i).C_X.Position_Y, co(1)) Then ps(kado(i).C_X.Position_X, kado(i).C_X.Position_Y) += 540
                If Rev_OK.Put_OK(kado(i).C_Y.Position_X, kado(i).C_Y.Position_Y, co(1)) Then ps(kado(i).C_Y.Position_X, kado(i).C_Y.Position_Y) += 540
                If Rev_OK.Put_OK(kado(i).XX.Position_X, kado(i).XX.Position_Y, co(1)) Then ps(kado(i).XX.Position_X, kado(i).XX.Position_Y) += 540

                If kado(i).C_X2.Cell_type = co(1) And Rev_OK.Put_OK(kado(i).C_X.Position_X, kado(i).C_X.Position_Y, co(1)) Then ps(kado(i).C_X.Position_X, kado(i).C_X.Position_Y) += 4000
                If kado(i).C_Y2.Cell_type = co(1) And Rev_OK.Put_OK(kado(i).C_Y.Position_X, kado(i).C_Y.Position_Y, co(1)) Then ps(kado(i).C_Y.Position_X, kado(i).C_Y.Position_Y) += 4000
            ElseIf kado(i).kado.Cell_type = co(2) Then
                ' Under an opponent corner the bonuses are larger: a legal C_X beside an opponent
                ' C_X2 reaches 1 + 5400 + 18000 = 23401 before the later steps.
                If Rev_OK.Put_OK(kado(i).C_X.Position_X, kado(i).C_X.Position_Y, co(1)) Then ps(kado(i).C_X.Position_X, kado(i).C_X.Position_Y) += 5400
                If Rev_OK.Put_OK(kado(i).C_Y.Position_X, kado(i).C_Y.Position_Y, co(1)) Then ps(kado(i).C_Y.Position_X, kado(i).C_Y.Position_Y) += 5400
                If Rev_OK.Put_OK(kado(i).XX.Position_X, kado(i).XX.Position_Y, co(1)) Then ps(kado(i).XX.Position_X, kado(i).XX.Position_Y) += 5400

                If kado(i).C_X2.Cell_type = co(2) And Rev_OK.Put_OK(kado(i).C_X.Position_X, kado(i).C_X.Position_Y, co(1)) Then ps(kado(i).C_X.Position_X, kado(i).C_X.Position_Y) += 18000
                If kado(i).C_Y2.Cell_type = co(2) And Rev_OK.Put_OK(kado(i).C_Y.Position_X, kado(i).C_Y.Position_Y, co(1)) Then ps(kado(i).C_Y.Position_X, kado(i).C_Y.Position_Y) += 18000
            End If

            ' On an empty corner, XX gains 60 when C_X, C_Y and XX are all empty, and 2 when only
            ' one of them is empty; a count of 2 adds nothing. XX is legal here, so it is empty
            ' and the count is never 0.
            If kado(i).kado.Cell_type = 0 And Rev_OK.Put_OK(kado(i).XX.Position_X, kado(i).XX.Position_Y, co(1)) Then
                If last_action_zone(i) = 3 Then
                    ps(kado(i).XX.Position_X, kado(i).XX.Position_Y) += 60
                ElseIf last_action_zone(i) = 1 Then
                    ps(kado(i).XX.Position_X, kado(i).XX.Position_Y) += 2
                End If
            End If
        Next

        ''''相手が=pをおけないようにする時
        For i = 0 To 7
            For j = 0 To 7
                ' Each legal move is applied through Cell_1p.reverse, and then the four corners
                ' are tested with P_Put_OK. The move gains 9000 when the opponent could take none
                ' of them, which includes the case where every corner is already occupied.
                If Rev_OK.Put_OK(i, j, co(1)) Then
                    Cell_1p.reverse(i, j, co(1))
                    If Rev_OK.P_Put_OK(0, 0, co(2)) = False And _
                    Rev_OK.P_Put_OK(0, 7, co(2)) = False And _
                    Rev_OK.P_Put_OK(7, 0, co(2)) = False And _
                    Rev_OK.P_Put_OK(7, 7, co(2)) = False Then ps(i, j) += 9000
                End If
            Next
        Next


        'かど
        If Rev_OK.Put_OK(0, 0, co(1)) Then ps(0, 0) = 100000
        ' Like (0,0) just above, corner scores are assigned, not added, so any earlier bonus on a
        ' corner square is replaced by 100000.
        If Rev_OK.Put_OK(7, 0, co(1)) Then ps(7, 0) = 100000
        If Rev_OK.Put_OK(0, 7, co(1)) Then ps(0, 7) = 100000
        If Rev_OK.Put_OK(7, 7, co(1)) Then ps(7, 7) = 100000

        ' When kaihodo_Ok is set, the square named by kaihodo_i and kaihodo_j has its score
        ' doubled; a square that scored 0 stays 0.
        Cell_1p.kaihodo_Anwendung(co(1))
        If Cell_1p.kaihodo_Ok Then ps(Cell_1p.kaihodo_i, Cell_1p.kaihodo_j) *= 2
    End Sub
End Class
End Namespace
