' Paints the Form2 preview: the grid, then the board as it would stand after the move held in
' form2_info. Cell_1p copies the real board into the shared Drawing's Pcell and plays that move
' there only where it is legal. The paint then reads Pcell, so the real board is left unchanged.
Namespace othello
Public Class Form2_Graphic
    Private cell_1p As Cell_1p
    Private drawings As New Drawing
    Private rev_OK As Reverse_OK
    Private co(2) As Integer
    Private colors As Integer
    Private finst As New Form2_inst
    Public Sub New(ByVal drawing As Drawing, ByVal f_inst As Form2_inst)
        drawings = drawing
        cell_1p = New Cell_1p(drawings)
        rev_OK = New Reverse_OK(drawings)
        finst = f_inst
    End Sub

    Public Sub Cell_Drawings(ByVal g As Graphics)
        colors = finst.inst_int.input_col
        If colors = 1 Then
            co(1) = 1
            co(2) = 2
        ElseIf colors = 2 Then
            co(1) = 2
            co(2) = 1
        End If

        Dim i, k As Integer
        Dim myPen As New Pen(Color.Black, 2)

        For i = 0 To 7
            g.DrawLine(myPen, i * 40, 0, i * 40, 320)
            g.DrawLine(myPen, 0, i * 40, 320, i * 40)
        Next
        myPen.Dispose()

        ' Must run before the disc loop below, since it refills Pcell from the real board. An
        ' illegal input leaves Pcell a plain copy.
        cell_1p.reverse(finst.inst_int.input_x, finst.inst_int.input_y, finst.inst_int.input_col)

        Dim disc_brush As Brush
        For i = 0 To 7
            For k = 0 To 7
                ' Cell (2, 3) fills the 40-pixel square at x 80, y 120.
                Dim rc As New Rectangle(i * 40, k * 40, 40, 40)

                If drawings.P_Cell_State(i, k).Cell_type = 1 Then
                    disc_brush = Brushes.Black
                ElseIf drawings.P_Cell_State(i, k).Cell_type = 2 Then
                    disc_brush = Brushes.White
                End If

                If drawings.P_Cell_State(i, k).Cell_type <> 0 Then
                    g.FillEllipse(disc_brush, rc)
                End If
            Next
        Next
    End Sub
End Class
End Namespace
