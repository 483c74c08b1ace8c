Namespace cntHaedPanel
    ' Header panel: title, program id/version, store, terminal and staff captions/values.
    Public Class cntHeadPanel
        Inherits UserControl

        Public mcntHP_NAME(9) As String
        Private mlbl(9) As Label

        Public Sub New()
            ' These are fixed places for the ten labels on a panel 1012 wide. Label 0 is the title
            ' across the top, labels 1 and 2 are stacked at the top right, and labels 3 to 9 run
            ' along one row at y 60.
            Dim r() As Rectangle = {New Rectangle(10, 8, 760, 40), New Rectangle(800, 8, 200, 20), New Rectangle(800, 30, 200, 20),
                New Rectangle(270, 60, 70, 24), New Rectangle(342, 60, 80, 24), New Rectangle(440, 60, 70, 24), New Rectangle(512, 60, 60, 24),
                New Rectangle(590, 60, 60, 24), New Rectangle(652, 60, 80, 24), New Rectangle(734, 60, 268, 24)}
            For i As Integer = 0 To 9
                mlbl(i) = New Label With {.Bounds = r(i), .TextAlign = ContentAlignment.MiddleLeft}
                ' Labels 4, 6, 8 and 9 get a sunken border, while labels 3, 5 and 7 stay plain.
                If i = 4 OrElse i = 6 OrElse i = 8 OrElse i = 9 Then mlbl(i).BorderStyle = BorderStyle.Fixed3D
                Controls.Add(mlbl(i))
            Next
            mlbl(0).Font = New Font(Font.FontFamily, 20, FontStyle.Bold)
            mlbl(0).TextAlign = ContentAlignment.MiddleCenter
            mlbl(1).TextAlign = ContentAlignment.MiddleRight
            mlbl(2).TextAlign = ContentAlignment.MiddleRight
            Size = New Size(1012, 96)
            mcntHP_Init()
        End Sub

        Public Sub mcntHP_Init()
            For i As Integer = 0 To 9
                mcntHP_NAME(i) = ""
            Next
        End Sub

        ''' <summary>
        ''' Callers set mcntHP_NAME first and then call this. mcntHP_Init alone leaves the text on
        ''' screen as it was.
        ''' </summary>
        Public Sub mcntHP_Disp()
            For i As Integer = 0 To 9
                mlbl(i).Text = mcntHP_NAME(i)
            Next
        End Sub
    End Class
End Namespace
