' Holds the form2_info whose move Form2_Graphic reads. Setting inst_int swaps the whole object.
Namespace othello
Public Class Form2_inst
    Private form2_inf As New form2_info
    Public Property inst_int() As form2_info
        Get
            Return form2_inf
        End Get
        Set(ByVal Value As form2_info)
            form2_inf = Value
        End Set
    End Property
End Class
End Namespace
