' Holds two 8-by-8 boards of Cell: the real board, reached through the default indexer, and a
' scratch board Pcell, reached through P_Cell_State. Other code fills both. The real board is
' counted and painted here, while Cell_1p copies it into Pcell to try moves.
Namespace othello
Public Class Drawing
    Private Cell(7, 7) As Cell
    Private Pcell(7, 7) As Cell
    ''' <summary>
    ''' Counts squares of the given Cell_type on the real board. Every cell must already be set,
    ''' since each one is read.
    ''' </summary>
    Public Function Cell_Count(ByVal color As Integer) As Integer
        Dim sum, i, k As Integer
        sum = 0
        For i = 0 To 7
            For k = 0 To 7
                If Cell(i, k).Cell_type = color Then
                    sum = sum + 1
                End If
            Next
        Next
        Cell_Count = sum
    End Function

    ''' <summary>
    ''' Paints the real board the way Form2_Graphic paints Pcell: the grid and a disc filling each
    ''' occupied 40-pixel cell.
    ''' </summary>
    Public Sub Cell_Drawings(ByVal g As Graphics)
        Dim i, k As Integer
        Dim myPen As New Pen(Color.Black, 2)

        For i = 0 To 7
            g.DrawLine(myPen, i * 40, 0, i * 40, 320)
            g.DrawLine(myPen, 0, i * 40, 320, i * 40)
        Next
        myPen.Dispose()

        For i = 0 To 7
            For k = 0 To 7
                If Cell(i, k).Cell_type = 1 Then
                    g.FillEllipse(Brushes.Black, i * 40, k * 40, 40, 40)
                ElseIf Cell(i, k).Cell_type = 2 Then
                    g.FillEllipse(Brushes.White, i * 40, k * 40, 40, 40)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Default, so drawing(x, y) reads or replaces the real board's Cell at column x, row y.
    ''' </summary>
    Default Public Property Cell_State(ByVal x As Integer, ByVal y As Integer) As Cell
        Get
            Return Cell(x, y)
        End Get
        Set(ByVal Value As Cell)
            Cell(x, y) = Value
        End Set
    End Property

    Public Property P_Cell_State(ByVal x As Integer, ByVal y As Integer) As Cell
        Get
            Return Pcell(x, y)
        End Get
        Set(ByVal Value As Cell)
            Pcell(x, y) = Value
        End Set
    End Property

End Class
End Namespace
