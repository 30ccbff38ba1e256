' Tests and plays moves on an 8×8 Drawing, where cell type 0 is empty and 1 and 2 are the two
' colors. Put_OK asks Line_OK about all eight directions from a square and keeps each answer in
' the fields up through dr. Put_check scans the board with Put_OK to see whether a color has any
' move at all. Reverse uses Line_OK again to flip each enclosed run and then places the disc.
' P_Put_OK applies the same rule to P_Cell_State instead, with its own direction loops and the
' fields Pup through Pdr, so the two states are checked separately.
Namespace othello
Partial Public Class Reverse_OK

    '各方向にReverseできる事をさす。
    Public up, down, left, right, ul, ur, dl, dr As Boolean
    Public N_up, N_down, N_left, N_right, N_ul, N_ur, N_dl, N_dr, N_sum As Integer
    ''' <summary>
    ''' These hold the per-direction results of the last P_Put_OK call. They are reset to False at
    ''' its start, so an occupied square reports every direction False.
    ''' </summary>
    Public Pup, Pdown, Pleft, Pright, Pul, Pur, Pdl, Pdr As Boolean
    ''' <summary>
    ''' The constructor replaces this with its argument, so Line_OK and Reverse read and write the
    ''' Drawing the caller passes in.
    ''' </summary>
    Dim drawings As New Drawing
    Public Sub New(ByVal Drawings_S As Drawing)
        drawings = Drawings_S
    End Sub

    Public Function P_Put_OK(ByVal x As Integer, ByVal y As Integer, ByVal color As Integer) As Boolean
        Dim tc(2) As Integer
        Dim i, j As Integer
        Pleft = False
        Pright = False
        Pup = False
        Pdown = False
        Pul = False
        Pur = False
        Pdl = False
        Pdr = False
        ' tc(1) is the color being placed and tc(2) its opponent, for every direction below.
        If color = 1 Then
            tc(1) = 1
            tc(2) = 2
        ElseIf color = 2 Then
            tc(1) = 2
            tc(2) = 1
        End If
        If drawings.P_Cell_State(x, y).Cell_type = 0 Then
            i = x - 1
            j = y
            ' The x > 0 guard and the i > 0 loop bound keep both i and i - 1 inside 0..7. This
            ' matters because And evaluates both sides. Example: x = 3, an opponent on (2, y) and
            ' tc(1) on (1, y) sets Pleft.
            If x > 0 Then
                ' The walk stops at the first cell that is not the opponent's, so the flag is set
                ' only when tc(1) directly follows an unbroken opponent run; an empty cell or the
                ' edge leaves it False.
                Do While drawings.P_Cell_State(i, j).Cell_type = tc(2) And i > 0
                    If drawings.P_Cell_State(i - 1, j).Cell_type = tc(1) Then
                        Pleft = True
                    End If
                    i = i - 1
                Loop
            Else
                Pleft = False
            End If
            i = x + 1
            j = y
            If x < 7 Then
                Do While drawings.P_Cell_State(i, j).Cell_type = tc(2) And i < 7
                    If drawings.P_Cell_State(i + 1, j).Cell_type = tc(1) Then
                        Pright = True
                    End If
                    i = i + 1
                Loop
            Else
                Pright = False
            End If
            i = x
            j = y - 1
            If y > 0 Then
                Do While drawings.P_Cell_State(i, j).Cell_type = tc(2) And j > 0
                    If drawings.P_Cell_State(i, j - 1).Cell_type = tc(1) Then
                        Pup = True
                    End If
                    j = j - 1
                Loop
            Else
                Pup = False
            End If
            i = x
            j = y + 1
            If y < 7 Then
                Do While drawings.P_Cell_State(i, j).Cell_type = tc(2) And j < 7
                    If drawings.P_Cell_State(i, j + 1).Cell_type = tc(1) Then
                        Pdown = True
                    End If
                    j = j + 1
                Loop
            Else
                Pdown = False
            End If
            i = x - 1
            j = y - 1
            ' Diagonals need both coordinates away from their edges, and the loop bounds check
            ' both indices for the same reason as the straight directions.
            If y > 0 And x > 0 Then
                Do While drawings.P_Cell_State(i, j).Cell_type = tc(2) And j > 0 And i > 0
                    If drawings.P_Cell_State(i - 1, j - 1).Cell_type = tc(1) Then
                        Pul = True
                    End If
                    i = i - 1
                    j = j - 1
                Loop
            Else
                Pul = False
            End If
            i = x + 1
            j = y - 1
            If y > 0 And x < 7 Then
                Do While drawings.P_Cell_State(i, j).Cell_type = tc(2) And j > 0 And i < 7
                    If drawings.P_Cell_State(i + 1, j - 1).Cell_type = tc(1) Then
                        Pur = True
                    End If
                    i = i + 1
                    j = j - 1
                Loop
            Else
                Pur = False
            End If
            i = x - 1
            j = y + 1
            If y < 7 And x > 0 Then
                Do While drawings.P_Cell_State(i, j).Cell_type = tc(2) And j < 7 And i > 0
                    If drawings.P_Cell_State(i - 1, j + 1).Cell_type = tc(1) Then
                        Pdl = True
                    End If
                    i = i - 1
                    j = j + 1
                Loop
            Else
                Pdl = False
            End If
            i = x + 1
            j = y + 1
            If y < 7 And x < 7 Then
                Do While drawings.P_Cell_State(i, j).Cell_type = tc(2) And j < 7 And i < 7
                    If drawings.P_Cell_State(i + 1, j + 1).Cell_type = tc(1) Then
                        Pdr = True
                    End If
                    i = i + 1
                    j = j + 1
                Loop
            Else
                Pdr = False
            End If
            ' One enclosing direction is enough to make the square playable.
            If Pleft Or Pright Or Pup Or Pdown Or Pul Or Pur Or Pdl Or Pdr Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns at the first legal square in x-then-y order. Because each Put_OK call overwrites up
    ''' through dr, those fields afterwards describe that square, or (7, 7) when the result is
    ''' False.
    ''' </summary>
    Public Function Put_check(ByVal color As Integer) As Boolean
        Dim tc(2) As Integer
        Dim i, j As Integer
        If color = 1 Then
            tc(1) = 1
            tc(2) = 2
        ElseIf color = 2 Then
            tc(1) = 2
            tc(2) = 1
        End If
        For i = 0 To 7
            For j = 0 To 7
                If Put_OK(i, j, tc(1)) = True Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' The rule of P_Put_OK on the real board: True when a disc of color placed on the empty
    ''' square (x, y) would flip opponent discs. The result for each direction stays readable in
    ''' the fields up, down, left, right, ul, ur, dl and dr after the call.
    ''' </summary>
    Public Function Put_OK(ByVal x As Integer, ByVal y As Integer, ByVal color As Integer) As Boolean
        ' All eight directions are evaluated with no early exit, so every direction field is
        ' current, even when an earlier one is already True.
        left = Line_OK(x, y, -1, 0, color)
        right = Line_OK(x, y, 1, 0, color)
        up = Line_OK(x, y, 0, -1, color)
        down = Line_OK(x, y, 0, 1, color)
        ul = Line_OK(x, y, -1, -1, color)
        ur = Line_OK(x, y, 1, -1, color)
        dl = Line_OK(x, y, -1, 1, color)
        dr = Line_OK(x, y, 1, 1, color)
        Return left Or right Or up Or down Or ul Or ur Or dl Or dr
    End Function

    ''' <summary>
    ''' True when (x, y) is empty and the step (dx, dy) from it crosses a run of opponent discs
    ''' that ends on a disc of color.
    ''' </summary>
    Private Function Line_OK(ByVal x As Integer, ByVal y As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal color As Integer) As Boolean
        ' run counts the opponent discs crossed. A disc of color right next to (x, y) leaves run =
        ' 0, so nothing is enclosed and the result is False.
        Dim i As Integer = x + dx, j As Integer = y + dy, run As Integer = 0
        If drawings(x, y).Cell_type <> 0 Then Return False
        ' Leaving the board before reaching color means nothing is enclosed. Example: x = 2, y =
        ' 3, dx = 1, with an opponent on (3, 3) and color on (4, 3), returns True with run = 1.
        Do While i >= 0 And i <= 7 And j >= 0 And j <= 7
            If drawings(i, j).Cell_type = 0 Then Return False
            ' Any non-empty cell type other than color counts as an opponent disc to be crossed.
            If drawings(i, j).Cell_type = color Then Return run > 0
            run = run + 1
            i = i + dx
            j = j + dy
        Loop
        Return False
    End Function

    ''' <summary>
    ''' Plays color on (x, y) of the real board: flips the opponent discs that the move encloses in
    ''' every direction, then places the disc.
    ''' </summary>
    Public Sub Reverse(ByVal x As Integer, ByVal y As Integer, ByVal color As Integer)
        Dim dx, dy, i, j As Integer
        ' dx = dy = 0 does nothing: Line_OK then looks at (x, y) itself, finds it empty and
        ' returns False.
        For dx = -1 To 1
            For dy = -1 To 1
                If Line_OK(x, y, dx, dy, color) Then
                    i = x + dx
                    j = y + dy
                    ' Line_OK has already found a disc of color ending this ray, so the loop stops
                    ' there and stays on the board. Rays in different directions share no cells,
                    ' so flipping one cannot change the answer for another.
                    Do While drawings(i, j).Cell_type <> color
                        drawings(i, j).Cell_type = color
                        i = i + dx
                        j = j + dy
                    Loop
                End If
            Next
        Next
        ' The disc is placed last because Line_OK returns False for an occupied (x, y); placing it
        ' first would make every direction fail and nothing would flip.
        drawings(x, y).Cell_type = color
    End Sub

End Class
End Namespace
