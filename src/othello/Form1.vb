Namespace othello
Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化は InitializeComponent() 呼び出しの後で行ってください
        AddHandler MyBase.Load, AddressOf Form1_Load
        AddHandler PictureBox1.Click, AddressOf PictureBox1_Click
    End Sub

#Region "変数の設定"
    Dim drawings As New Drawing
    Dim Cell_1(7, 7) As Cell
#End Region

    Dim Rev_OK As New Reverse_OK(drawings)

    Dim Cindy As AI_Cindy
    Dim Atlas As AI_Atlas
    Dim Rando As AI_Rando

    '2人用の変数
    Dim turn_p As Integer
    Dim px As Integer
    Dim py As Integer
    ''' <summary>
    ''' Indexes 1 and 2 stand for the two colours, and index 0 is unused.
    ''' </summary>
    Dim co(2) As Integer
    Dim col(2) As Integer
    Dim pass(2) As Boolean

    ''' <summary>
    ''' The values 0, 1 and 2 match MenuItem9, MenuItem10 and MenuItem11.
    ''' </summary>
    Dim Character_Select As Integer
    Dim counter As Integer = 0

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        drawings.Cell_Drawings(e.Graphics)
        ' Invalidating inside the Paint handler queues another paint, so the board keeps redrawing
        ' and picks up changes to drawings without a separate refresh.
        PictureBox1.Invalidate()
    End Sub

    ''' <summary>
    ''' Sets co(1) to the given colour and co(2) to the other, then returns True as soon as
    ''' Rev_OK.Put_OK accepts any of the 64 squares for co(1). A colour other than 1 or 2 leaves co
    ''' as it was.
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

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        End
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        drawings = New Drawing
        ' Rebuilt after drawings so it is constructed from the new board, not the discarded one.
        Rev_OK = New Reverse_OK(drawings)
        Label1.Text = ""
        col(1) = 1
        col(2) = 2
        Character_Select = 0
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

        Dim streams As IO.Stream
        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

        ' A wrong resource name makes GetManifestResourceStream return Nothing, and
        ' Image.FromStream then throws.
        streams = asm.GetManifestResourceStream("othello.kein_bild.jpg")
        PictureBox2.Image = Image.FromStream(streams)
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
        ' col(1) = 2 means the player chose to move second, so opp() runs before the board accepts
        ' clicks.
        If col(1) = 2 Then
            opp()
        End If
        PictureBox1.Enabled = True
        ' Turn order and opponent stay locked until the reset menu enables these items again.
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

        Dim streams As IO.Stream
        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

        streams = asm.GetManifestResourceStream("othello.kein_bild.jpg")
        PictureBox2.Image = Image.FromStream(streams)
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Character_Select = 1
        MenuItem9.Checked = False
        MenuItem10.Checked = True
        MenuItem11.Checked = False
        O_Name.Text = "アトラス"

        Dim streams As IO.Stream
        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

        streams = asm.GetManifestResourceStream("othello.atlas_1_2.jpg")
        PictureBox2.Image = Image.FromStream(streams)
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Character_Select = 2
        MenuItem9.Checked = False
        MenuItem10.Checked = False
        MenuItem11.Checked = True
        O_Name.Text = "ランドー"

        Dim streams As IO.Stream
        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

        streams = asm.GetManifestResourceStream("othello.kein_bild.jpg")
        PictureBox2.Image = Image.FromStream(streams)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim form_2_int As New Form2
        Dim form_2 As New Form2_inst
        ' Val reads a leading number and gives 0 for text without one. CInt then rounds, so "2.6"
        ' becomes 3.
        form_2.inst_int.input_x = CInt(Val(TextBox1.Text))
        form_2.inst_int.input_y = CInt(Val(TextBox2.Text))
        form_2.inst_int.input_col = col(2)

        form_2_int.Owner = Me
        form_2_int.Show(drawings, form_2)

    End Sub
End Class
End Namespace
