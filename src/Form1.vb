''' <summary>
''' Sizes the window from a fixed height and forwards slider moves to LineDisplay1.points.
''' </summary>
Public Class Form1

    Dim formHeight As Integer
    Const phi As Double = 1.618033988749895

    Sub New()
        MyBase.New()
        formHeight = 400
        InitializeComponent()
        ' Set after InitializeComponent so it overrides any size set there; width is 400 × phi ×
        ' 1.3 ≈ 841.1, which converts to 841.
        Me.ClientSize = New Size(formHeight * phi * 1.3, formHeight)
    End Sub

    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        LineDisplay1.points = TrackBar1.Value
    End Sub


End Class
