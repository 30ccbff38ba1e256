' Runs an Othello game between the player and one of three computer opponents. The board lives in
' a Drawing that Reverse_OK checks moves against and flips discs on; the PictureBox paints it and
' maps clicks to 40-pixel squares. MenuItem3, also run on load, builds a fresh Drawing and
' Reverse_OK, and MenuItem7 then enables the board. col(1) holds the player's colour and col(2)
' the computer's, and each click plays one player move followed by as many computer moves as the
' player's passes require.
Namespace othello
Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化は InitializeComponent() 呼び出しの後で行ってください
        AddHandler MyBase.Load, AddressOf Form1_Load
        ' Load and the board click are wired here, so Form1_Load and PictureBox1_Click carry no
        ' Handles clause.
        AddHandler PictureBox1.Click, AddressOf PictureBox1_Click
    End Sub

#Region "変数の設定"
    Dim drawings As New Drawing
    ''' <summary>
    ''' Holds the Cell objects by (x, y), 0 to 7 each way; Cell_Set hands each one to drawings.
    ''' </summary>
    Dim Cell_1(7, 7) As Cell
#End Region

    ''' <summary>
    ''' Built against the first Drawing; MenuItem3 replaces both together, since a Reverse_OK left
    ''' on an old Drawing would check moves on a stale board.
    ''' </summary>
    Dim Rev_OK As New Reverse_OK(drawings)

    Dim Cindy As AI_Cindy
    Dim Atlas As AI_Atlas
    Dim Rando As AI_Rando

    '2人用の変数
    Dim turn_p As Integer
    Dim px As Integer
    Dim py As Integer
    ''' <summary>
    ''' co(1) gets the colour Put_check scans for and co(2) the other; index 0 of co, col and pass
    ''' is not read.
    ''' </summary>
    Dim co(2) As Integer
    ''' <summary>
    ''' col(1) is the player's colour and col(2) the computer's; colour 1 moves first.
    ''' </summary>
    Dim col(2) As Integer
    ''' <summary>
    ''' pass(1) is set when the player has no legal square, pass(2) when the computer passed on its
    ''' last turn.
    ''' </summary>
    Dim pass(2) As Boolean

    ''' <summary>
    ''' 0 picks Cindy, 1 Atlas, 2 Rando; opp treats any other value as Cindy.
    ''' </summary>
    Dim Character_Select As Integer
    ''' <summary>
    ''' Counts the player's moves only; computer moves do not add to it.
    ''' </summary>
    Dim counter As Integer = 0

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        drawings.Cell_Drawings(e.Graphics)
    End Sub

    ''' <summary>
    ''' Scans x-major over all 64 squares and returns True at the first legal one; a colour other
    ''' than 1 or 2 leaves co as it was.
    ''' </summary>
    Private Function Put_check(ByVal color As Integer) As Boolean
        If color = 1 Then
            co(1) = 1
            co(2) = 2
        ElseIf color = 2 Then
            co(1) = 2
            co(2) = 1
        End If
        For xx As Integer = 0 To 7
            For yy As Integer = 0 To 7
                If Rev_OK.Put_OK(xx, yy, co(1)) = True Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    Dim testx, testy As Integer

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Starts the form in the same state as choosing a new game.
        MenuItem3_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Fills the 64 cells of drawings from Cell_1 with the start position: white on (3, 3) and
    ''' (4, 4), black on (3, 4) and (4, 3).
    ''' </summary>
    Private Sub Cell_Set()
        For xx As Integer = 0 To 7
            For yy As Integer = 0 To 7
                Cell_1(xx, yy) = New Cell
                Cell_1(xx, yy).Position_X = xx
                Cell_1(xx, yy).Position_Y = yy
                drawings(xx, yy) = Cell_1(xx, yy)
            Next
        Next
        Cell_1(3, 3).Cell_type = 2
        Cell_1(4, 4).Cell_type = 2
        Cell_1(3, 4).Cell_type = 1
        Cell_1(4, 3).Cell_type = 1
        Count_Label.Text = "0手目"
        ' Queues a Paint, which redraws the new start position.
        PictureBox1.Invalidate()
    End Sub

    ''' <summary>
    ''' Plays the player's colour on the square clicked where it may play there, then lets the
    ''' computer reply. The computer plays on while the player has no square, and the game ends
    ''' when neither side has one.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mouse As MouseEventArgs = CType(e, MouseEventArgs)
        ' Integer division by the 40-pixel square size: a click at (125, 90) gives square (3, 2).
        px = mouse.X \ 40
        py = mouse.Y \ 40
        ' Where the form's font scales it, the box grows past the 320-pixel board.
        If px > 7 Or py > 7 OrElse Rev_OK.Put_OK(px, py, col(1)) = False Then
            Return
        End If
        Label1.Text = ""
        Rev_OK.Reverse(px, py, col(1))
        PictureBox1.Invalidate()
        counter = counter + 1
        Count_Label.Text = counter & "手目"
        ' If the player then has no move and the computer did not pass, the computer plays again;
        ' the loop stops once the player can move or both sides pass.
        Do
            opp()
            pass(1) = Not Put_check(col(1))
            If pass(1) And Not pass(2) Then Label1.Text = "あなたはパス"
        Loop While pass(1) And Not pass(2)
        ' The loop only exits with pass(1) set when pass(2) is set too, so both sides are stuck.
        If pass(1) Then
            Game_End()
        End If
    End Sub

    ''' <summary>
    ''' The computer's move for col(2), chosen by the character selected in the menu.
    ''' </summary>
    Private Sub opp()
        ' The AI is rebuilt each move from the current drawings and Rev_OK, so it follows a board
        ' replaced by a new game.
        Dim ox, oy As Integer
        If Character_Select = 1 Then
            Atlas = New AI_Atlas(drawings, Rev_OK)
            Atlas.Think(col(2))
            pass(2) = Atlas.pass
            ox = Atlas.ox
            oy = Atlas.oy
        ElseIf Character_Select = 2 Then
            Rando = New AI_Rando(drawings, Rev_OK)
            Rando.Think(col(2))
            pass(2) = Rando.pass
            ox = Rando.ox
            oy = Rando.oy
        Else
            Cindy = New AI_Cindy(drawings, Rev_OK)
            Cindy.Think(col(2))
            pass(2) = Cindy.pass
            ox = Cindy.ox
            oy = Cindy.oy
        End If
        ' pass(2) is what the click loop reads to tell a double pass from a single one.
        If pass(2) Then
            Label1.Text = O_Name.Text & "はパス"
        Else
            Rev_OK.Reverse(ox, oy, col(2))
            PictureBox1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Shows both disc counts and the winner in Label1 and stops the board taking clicks.
    ''' </summary>
    Private Sub Game_End()
        Dim mine As Integer = drawings.Cell_Count(col(1))
        Dim theirs As Integer = drawings.Cell_Count(col(2))
        Label1.Text = "あなた " & mine & vbCrLf & O_Name.Text & " " & theirs & vbCrLf
        If mine > theirs Then
            Label1.Text = Label1.Text & "あなたの勝ち"
        ElseIf mine < theirs Then
            Label1.Text = Label1.Text & O_Name.Text & "の勝ち"
        Else
            Label1.Text = Label1.Text & "引き分け"
        End If
        ' Play resumes only after MenuItem3 and then MenuItem7.
        PictureBox1.Enabled = False
    End Sub

    ''' <summary>
    ''' End stops the process at once, without the usual form closing events.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        End
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        drawings = New Drawing
        Rev_OK = New Reverse_OK(drawings)
        Cell_Set()
        Label1.Text = ""
        col(1) = 1
        col(2) = 2
        ' Resets to Cindy with the player on colour 1, matching the menu checks set below.
        Character_Select = 0
        ' The board takes no clicks until MenuItem7 starts the game.
        PictureBox1.Enabled = False
        MenuItem4.Enabled = True
        MenuItem8.Enabled = True
        O_Name.Text = "シンディ"
        MenuItem9.Checked = True
        MenuItem10.Checked = False
        MenuItem11.Checked = False
        MenuItem5.Checked = True
        MenuItem6.Checked = False
        counter = 0

        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

        PictureBox2.Image = Image.FromStream(asm.GetManifestResourceStream("othello.kein_bild.jpg"))
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        col(1) = 1
        col(2) = 2
        MenuItem5.Checked = True
        MenuItem6.Checked = False
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        col(1) = 2
        col(2) = 1
        MenuItem5.Checked = False
        MenuItem6.Checked = True
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Label1.Text = ""
        ' Colour 1 moves first, so the computer opens when the player holds colour 2; its move
        ' does not add to counter.
        If col(1) = 2 Then
            opp()
        End If
        PictureBox1.Enabled = True
        ' Locks these menus for the game; MenuItem3 unlocks them.
        MenuItem4.Enabled = False
        MenuItem8.Enabled = False
        counter = 0
    End Sub
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Character_Select = 0
        MenuItem9.Checked = True
        MenuItem10.Checked = False
        MenuItem11.Checked = False
        O_Name.Text = "シンディ"

        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

        PictureBox2.Image = Image.FromStream(asm.GetManifestResourceStream("othello.kein_bild.jpg"))
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Character_Select = 1
        MenuItem9.Checked = False
        MenuItem10.Checked = True
        MenuItem11.Checked = False
        O_Name.Text = "アトラス"

        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

        PictureBox2.Image = Image.FromStream(asm.GetManifestResourceStream("othello.atlas_1_2.jpg"))
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Character_Select = 2
        MenuItem9.Checked = False
        MenuItem10.Checked = False
        MenuItem11.Checked = True
        O_Name.Text = "ランドー"

        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

        PictureBox2.Image = Image.FromStream(asm.GetManifestResourceStream("othello.kein_bild.jpg"))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim form_2 As New Form2
        Dim form_2_inst As New Form2_inst
        ' Val reads the leading number, so "abc" gives 0 and "2.7" becomes 3 after CInt.
        form_2_inst.inst_int.input_x = CInt(Val(TextBox1.Text))
        form_2_inst.inst_int.input_y = CInt(Val(TextBox2.Text))
        form_2_inst.inst_int.input_col = col(2)

        ' As owner, this form keeps Form2 in front of it and closes it along with itself.
        form_2.Owner = Me
        form_2.Show(drawings, form_2_inst)

    End Sub
End Class
End Namespace
