Namespace othello
Public Class Form2

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 의해 필요합니다.
        InitializeComponent()

    End Sub

    Private drawings As New Drawing
    Private finst As New Form2_inst

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' A new Form2_Graphic is built on each paint, so each paint shows the board as it stands
    ''' then.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim fg As New Form2_Graphic(drawings, finst)
        fg.Cell_Drawings(e.Graphics)
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Swaps in the caller's board and input holder before showing, so painting uses those objects.
    ''' </summary>
    Public Overloads Sub Show(ByVal drawing As Drawing, ByVal f_inst As Form2_inst)
        drawings = drawing
        finst = f_inst
        Me.Show()
    End Sub

End Class
End Namespace
