Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Form1 as a user drives it: its menus, its board click and Button1.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new FormTests for each test, so each test gets its own Form1, shown here and
    ''' closed in Dispose.
    ''' </summary>
    Private ReadOnly f As New Form1

    Public Sub New()
        f.Show()
        ' Lets the form handle its pending messages, such as load and paint, before a test reads
        ' labels or pixels.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Button1 opens Form2 previews owned by f; they are closed before f so that no preview is
        ' left open after the test.
        For Each owned As Form In f.OwnedForms
            owned.Close()
        Next
        f.Close()
        Application.DoEvents()
    End Sub

    Private Function Board() As Drawing
        ' Reads Form1's private "drawings" field by reflection; if that field is renamed, GetField
        ' returns Nothing and every board check fails.
        Return CType(GetType(Form1).GetField("drawings", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Drawing)
    End Function

    ''' <summary>
    ''' Clicks the centre of square (x, y) of the board, as the mouse does.
    ''' </summary>
    Private Sub Click(ByVal x As Integer, ByVal y As Integer)
        ' OnClick is protected on Control, so it is reached by reflection; it gets a
        ' MouseEventArgs so the handler can read the click position.
        Dim onClick As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Squares are 40 pixels wide, so square (5, 3) is clicked at pixel (220, 140).
        onClick.Invoke(f.PictureBox1, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x * 40 + 20, y * 40 + 20, 0)})
    End Sub

    ''' <summary>
    ''' The colour painted at the centre of square (x, y) of a 320-pixel board.
    ''' </summary>
    Private Shared Function Painted(ByVal box As PictureBox, ByVal x As Integer, ByVal y As Integer) As Integer
        Using bmp As New Bitmap(box.Width, box.Height)
            box.DrawToBitmap(bmp, New Rectangle(0, 0, box.Width, box.Height))
            ' For example, square (3, 4) is read at pixel (140, 180).
            Return bmp.GetPixel(x * 40 + 20, y * 40 + 20).ToArgb()
        End Using
    End Function

    Private Function Count(ByVal color As Integer) As Integer
        ' Colour 1 is black and 2 is white, as in Make_Board.
        Return Board().Cell_Count(color)
    End Function

    <Fact>
    Public Sub Start_shows_the_centre_discs_name_picture_and_counter()
        Assert.Equal(Color.White.ToArgb(), Painted(f.PictureBox1, 3, 3))
        Assert.Equal(Color.Black.ToArgb(), Painted(f.PictureBox1, 3, 4))
        Assert.Equal(Color.ForestGreen.ToArgb(), Painted(f.PictureBox1, 0, 0))
        Assert.Equal("シンディ", f.O_Name.Text)
        Assert.NotNull(f.PictureBox2.Image)
        Assert.Equal("0手目", f.Count_Label.Text)
    End Sub

    <Fact>
    Public Sub Playing_second_lets_the_computer_open_with_black()
        f.MenuItem6.PerformClick()
        ' After choosing to play second, starting the game lets the computer make black's first
        ' move, which leaves four black discs and one white.
        f.MenuItem7.PerformClick()
        Assert.Equal(4, Count(1))
        Assert.Equal(1, Count(2))
        ' (5, 3) is legal for white here, and the player plays white.
        Click(5, 3)
        Assert.Equal("1手目", f.Count_Label.Text)
    End Sub

    <Fact>
    Public Sub The_opponent_chosen_is_the_one_that_plays()
        ' Cindy opens on the last least-open square, (5, 4); Atlas on the first with the fewest
        ' replies, (2, 3).
        f.MenuItem10.PerformClick()
        Assert.Equal("アトラス", f.O_Name.Text)
        f.MenuItem6.PerformClick()
        f.MenuItem7.PerformClick()
        ' Atlas's opening is on (2, 3), and Cindy's square (5, 4) stays empty.
        Assert.Equal(1, Board()(2, 3).Cell_type)
        Assert.Equal(0, Board()(5, 4).Cell_type)
    End Sub

    <Fact>
    Public Sub Start_opens_the_board_and_locks_the_settings()
        f.MenuItem7.PerformClick()
        Assert.True(f.PictureBox1.Enabled)
        Assert.False(f.MenuItem4.Enabled)
        Assert.False(f.MenuItem8.Enabled)
        Assert.Equal(2, Count(1))
    End Sub

    <Fact>
    Public Sub A_click_plays_flips_counts_and_the_computer_replies()
        f.MenuItem7.PerformClick()
        ' (0, 0) encloses nothing at the start, so no disc is added and the move counter stays at
        ' 0.
        Click(0, 0)
        Assert.Equal(4, Count(1) + Count(2))
        Assert.Equal("0手目", f.Count_Label.Text)
        ' (2, 3) is legal for black: it adds one disc and the computer answers with another, so 4
        ' discs become 6.
        Click(2, 3)
        Assert.Equal(6, Count(1) + Count(2))
        Assert.Equal("1手目", f.Count_Label.Text)
    End Sub

    <Fact>
    Public Sub The_computer_passes_and_the_game_ends_when_neither_side_can_play()
        ' The board is set up before Start, so the test depends on Start not resetting the discs.
        Dim b As Drawing = Board()
        For x As Integer = 0 To 7
            For y As Integer = 0 To 7
                b(x, y).Cell_type = 0
            Next
        Next
        b(0, 0).Cell_type = 1
        b(1, 0).Cell_type = 2
        b(5, 5).Cell_type = 2
        b(5, 6).Cell_type = 2
        b(5, 7).Cell_type = 1
        f.MenuItem7.PerformClick()
        ' After (2, 0) white has no square, and black plays on.
        Click(2, 0)
        Assert.Equal("シンディはパス", f.Label1.Text)
        Assert.True(f.PictureBox1.Enabled)
        ' Flipping (5, 5) and (5, 6) gives black 3 + 1 + 2 + 1 = 7 discs and white none.
        Click(5, 4)
        Assert.False(f.PictureBox1.Enabled)
        Assert.Equal("あなた 7" & vbCrLf & "シンディ 0" & vbCrLf & "あなたの勝ち", f.Label1.Text)
    End Sub

    <Fact>
    Public Sub A_whole_game_against_each_character_ends_with_the_result()
        For Each menu As MenuItem In New MenuItem() {f.MenuItem9, f.MenuItem10, f.MenuItem11}
            ' The reset between games returns the board and settings to their defaults before the
            ' next character is chosen.
            f.MenuItem3.PerformClick()
            menu.PerformClick()
            f.MenuItem7.PerformClick()
            Dim rev As New Reverse_OK(Board())
            Dim moves As Integer = 0
            ' The cap of 64 turns ends the loop even if a turn plays nothing. The player takes
            ' black's first legal square, scanning x first and then y.
            Do While f.PictureBox1.Enabled And moves < 64
                Dim played As Boolean = False
                For x As Integer = 0 To 7
                    For y As Integer = 0 To 7
                        If Not played AndAlso rev.Put_OK(x, y, 1) Then
                            Click(x, y)
                            played = True
                        End If
                    Next
                Next
                moves = moves + 1
            Loop
            Assert.False(f.PictureBox1.Enabled)
            ' The result text holds the opponent's name with its white count, and starts with the
            ' player's black count.
            Assert.Contains(f.O_Name.Text & " " & Count(2), f.Label1.Text)
            Assert.StartsWith("あなた " & Count(1), f.Label1.Text)
        Next
    End Sub

    <Fact>
    Public Sub Reset_gives_a_fresh_board_and_the_default_settings()
        f.MenuItem11.PerformClick()
        f.MenuItem6.PerformClick()
        f.MenuItem7.PerformClick()
        Click(5, 3)
        f.MenuItem3.PerformClick()
        Assert.Equal(2, Count(1))
        Assert.Equal(2, Count(2))
        Assert.Equal("0手目", f.Count_Label.Text)
        Assert.Equal("シンディ", f.O_Name.Text)
        ' After the reset, MenuItem5 is checked again and MenuItem4 can be used again.
        Assert.True(f.MenuItem5.Checked)
        Assert.True(f.MenuItem4.Enabled)
        Assert.False(f.PictureBox1.Enabled)
        ' The board plays again after the reset.
        f.MenuItem7.PerformClick()
        Click(2, 3)
        Assert.Equal("1手目", f.Count_Label.Text)
    End Sub

    <Fact>
    Public Sub The_preview_shows_the_computers_move_or_the_board_unchanged()
        f.Button1.PerformClick()
        Dim preview As Form2 = CType(f.OwnedForms(0), Form2)
        ' With the default text boxes, the preview shows white's reply at (4, 2), which turns (4,
        ' 3) white.
        Assert.Equal(Color.White.ToArgb(), Painted(preview.PictureBox1, 4, 2))
        Assert.Equal(Color.White.ToArgb(), Painted(preview.PictureBox1, 4, 3))
        ' Square (0, 0) is not a legal move, so this preview shows the board as it is: (4, 3)
        ' stays black and (0, 0) stays empty.
        f.TextBox1.Text = "0"
        f.TextBox2.Text = "0"
        f.Button1.PerformClick()
        preview = CType(f.OwnedForms(1), Form2)
        Assert.Equal(Color.Black.ToArgb(), Painted(preview.PictureBox1, 4, 3))
        Assert.Equal(preview.PictureBox1.BackColor.ToArgb(), Painted(preview.PictureBox1, 0, 0))
        ' The previews never change the main board, which still has its two starting black discs.
        Assert.Equal(2, Count(1))
    End Sub
End Class
