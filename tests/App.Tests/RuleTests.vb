''' <summary>
''' The rules of play: Reverse_OK, Cell_1p and the three characters' choices.
''' </summary>
Public Class RuleTests
    ''' <summary>
    ''' A board from eight rows, y from 0 at the top; in each row x runs from 0 at the left, with
    ''' "." empty, "B" black (1) and "W" white (2).
    ''' </summary>
    Private Shared Function Make_Board(ByVal ParamArray rows() As String) As Drawing
        Dim d As New Drawing
        For y As Integer = 0 To 7
            For x As Integer = 0 To 7
                Dim c As New Cell
                c.Position_X = x
                c.Position_Y = y
                c.Cell_type = ".BW".IndexOf(rows(y)(x))
                d(x, y) = c
            Next
        Next
        Return d
    End Function

    Private Shared Function Rows(ByVal d As Drawing, ByVal p As Boolean) As String
        Dim s As String = ""
        For y As Integer = 0 To 7
            For x As Integer = 0 To 7
                If p Then
                    s = s & ".BW"(d.P_Cell_State(x, y).Cell_type)
                Else
                    s = s & ".BW"(d(x, y).Cell_type)
                End If
            Next
            s = s & "/"
        Next
        Return s
    End Function

    Private Shared ReadOnly Opening() As String = {"........", "........", "........", "...WB...", "...BW...", "........", "........", "........"}

    <Fact>
    Public Sub Put_OK_holds_at_the_edges_and_agrees_with_P_Put_OK()
        Dim d As Drawing = Make_Board("BW......", "......W.", ".....B..", "........", "........", "........", "........", ".WWWWWWW")
        Dim rev As New Reverse_OK(d)
        Assert.True(rev.Put_OK(2, 0, 1))
        Assert.True(rev.left)
        Assert.False(rev.Put_OK(2, 0, 2))
        Assert.True(rev.Put_OK(7, 0, 1))
        Assert.True(rev.dl)
        ' A run that reaches the edge encloses nothing, and a taken square is never legal.
        Assert.False(rev.Put_OK(0, 7, 1))
        Assert.False(rev.Put_OK(1, 0, 1))
        ' Copies the board into Pcell; (0, 0) is taken, so nothing is played there.
        Call New Cell_1p(d).reverse(0, 0, 1)
        For color As Integer = 1 To 2
            For x As Integer = 0 To 7
                For y As Integer = 0 To 7
                    Assert.Equal(rev.P_Put_OK(x, y, color), rev.Put_OK(x, y, color))
                    Assert.Equal(New Boolean() {rev.Pup, rev.Pdown, rev.Pleft, rev.Pright, rev.Pul, rev.Pur, rev.Pdl, rev.Pdr},
                                 New Boolean() {rev.up, rev.down, rev.left, rev.right, rev.ul, rev.ur, rev.dl, rev.dr})
                Next
            Next
        Next
    End Sub

    <Fact>
    Public Sub A_move_flips_in_every_enclosing_direction_and_reverse_plays_it_on_Pcell_only()
        Dim board() As String = {"........", "........", "..B.....", "...WW...", "..BW.WWB", "....B...", "........", "........"}
        Dim played As String = "......../......../..B...../...BW.../..BBBBBB/....B.../......../......../"
        Dim d As Drawing = Make_Board(board)
        Dim p As New Cell_1p(d)
        p.reverse(4, 4, 1)
        Assert.Equal(played, Rows(d, True))
        Assert.Equal(Rows(Make_Board(board), False), Rows(d, False))
        p.reverse(0, 0, 1)
        Assert.Equal(Rows(d, False), Rows(d, True))
        Call New Reverse_OK(d).Reverse(4, 4, 1)
        Assert.Equal(played, Rows(d, False))
    End Sub

    <Fact>
    Public Sub Kaihodo_Sum_counts_each_empty_square_beside_the_flipped_discs_once()
        Assert.Equal(4, New Cell_1p(Make_Board(Opening)).Kaihodo_Sum(2, 3, 1))
        Dim d As Drawing = Make_Board("........", "........", "........", ".BWW....", "........", "........", "........", "........")
        Assert.Equal(8, New Cell_1p(d).Kaihodo_Sum(4, 3, 1))
    End Sub

    ''' <summary>
    ''' Asks each character for color's move on the board and returns "ox,oy" or "pass" for each,
    ''' checking that the board is left as it was.
    ''' </summary>
    Private Shared Function Choices(ByVal color As Integer, ByVal ParamArray board() As String) As String()
        Dim d As Drawing = Make_Board(board)
        Dim before As String = Rows(d, False)
        Dim cindy As New AI_Cindy(d, New Reverse_OK(d))
        Dim atlas As New AI_Atlas(d, New Reverse_OK(d))
        Dim rando As New AI_Rando(d, New Reverse_OK(d))
        cindy.Think(color)
        atlas.Think(color)
        rando.Think(color)
        Assert.Equal(before, Rows(d, False))
        Return New String() {
            If(cindy.pass, "pass", cindy.ox & "," & cindy.oy),
            If(atlas.pass, "pass", atlas.ox & "," & atlas.oy),
            If(rando.pass, "pass", rando.ox & "," & rando.oy)}
    End Function

    <Fact>
    Public Sub Every_character_takes_a_legal_corner_first_and_passes_only_without_a_square()
        Assert.Equal(New String() {"0,0", "0,0", "0,0"}, Choices(1, "........", ".W......", "..B.....", "...WB...", "...BW...", "........", "........", "........"))
        Assert.Equal(New String() {"pass", "pass", "pass"}, Choices(2, "B.......", "........", "........", "........", "........", "........", "........", ".......B"))
        ' Each has a choice of its own where no corner is legal.
        Assert.Equal(New String() {"5,4", "2,3", "5,4"}, Choices(1, Opening))
    End Sub

    <Fact>
    Public Sub Rando_prefers_the_square_beside_a_corner_the_opponent_holds()
        Dim board() As String = {"W.WB....", "........", "........", "...WB...", "...BW...", "........", "........", "........"}
        Assert.Equal("1,0", Choices(1, board)(2))
        Assert.NotEqual("1,0", Choices(1, board)(0))
    End Sub
End Class
