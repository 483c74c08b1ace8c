Namespace cntFkeyPanel
    ' Function key panel: 12 F-key buttons (F1-F12 / Shift+F1-F12), message line and progress bar.
    Public Class cntFkeyPanel
        Inherits UserControl

        ''' <summary>
        ''' Indexes 1 to 12 are F1 to F12 and 13 to 24 are Shift+F1 to Shift+F12. Index 0 is cleared
        ''' by mcntFP_Init but never read in this class. A key whose mcntFPintF_FUNC is False gets a
        ''' disabled button and raises no cntFkey_Down.
        ''' </summary>
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        ''' <summary>
        ''' Element 0 of mcntFPintPbar is the bar's maximum and element 1 its value. These values
        ''' and mcntFPstrMsg reach the screen only through cntsubFP_Disp(6) and cntsubFP_Disp(5).
        ''' </summary>
        Public mcntFPstrMsg As String
        Public mcntFPintPbar(1) As Integer

        Public Event cntFkey_Down(ByVal e As Integer)
        Public Event cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer)

        Private mbtn(11) As Button
        Private mlblMsg As New Label
        Private mpbr As New ProgressBar
        ''' <summary>
        ''' The key set being shown, 1 or 2. BtnKey adds 12 when set 2 is shown.
        ''' </summary>
        Private mintSet As Integer = 1

        Public Sub New()
            SuspendLayout()
            For i As Integer = 0 To 11
                mbtn(i) = New Button With {.Tag = i + 1, .TabStop = False, .UseVisualStyleBackColor = False}
                AddHandler mbtn(i).Click, AddressOf Btn_Click
                AddHandler mbtn(i).MouseEnter, AddressOf Btn_MouseEnter
                AddHandler mbtn(i).MouseLeave, AddressOf Btn_MouseLeave
                Controls.Add(mbtn(i))
            Next
            mlblMsg.BorderStyle = BorderStyle.Fixed3D
            mlblMsg.TextAlign = ContentAlignment.MiddleLeft
            Controls.Add(mlblMsg)
            Controls.Add(mpbr)
            Size = New Size(1012, 100)
            ' Every button starts blank and disabled until the owner fills the arrays and calls
            ' cntsubFP_Disp again.
            mcntFP_Init()
            cntsubFP_Disp(1)
            ResumeLayout()
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            ' The 40 pixels under the buttons hold the message line and the bar. At the default
            ' 1012 by 100, each button is 84 by 60, the message line sits at y 62 and the bar at y
            ' 84.
            Dim w As Integer = Width \ 12
            Dim h As Integer = Math.Max(Height - 40, 20)
            For i As Integer = 0 To 11
                mbtn(i).SetBounds(i * w, 0, w, h)
            Next
            mlblMsg.SetBounds(0, h + 2, Width, 20)
            mpbr.SetBounds(0, h + 24, Width, 14)
        End Sub

        Public Sub mcntFP_Init()
            For i As Integer = 0 To 24
                mcntFPintF_FUNC(i) = False
                mcntFPstrL_NAME(i) = ""
                mcntFPstrB_NAME(i) = ""
                mcntFPcolBColor(i) = SystemColors.Control
                mcntFPcolFColor(i) = SystemColors.ControlText
            Next
            mcntFPstrMsg = ""
            mcntFPintPbar(0) = 0
            mcntFPintPbar(1) = 0
        End Sub

        ''' <summary>
        ''' Modes 1 and 2 redraw the buttons from key set 1 or 2, mode 5 the message and mode 6 the
        ''' bar. Any other mode does nothing.
        ''' </summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1, 2
                    mintSet = intMode
                    For i As Integer = 0 To 11
                        ' For example, mode 2 with i = 0 gives 13, which is Shift+F1.
                        Dim n As Integer = i + 1 + (intMode - 1) * 12
                        ' A disabled key with no lower caption shows no text, even if an upper
                        ' caption is set.
                        If mcntFPstrB_NAME(n) = "" AndAlso Not mcntFPintF_FUNC(n) Then
                            mbtn(i).Text = ""
                        Else
                            mbtn(i).Text = mcntFPstrL_NAME(n) & vbCrLf & mcntFPstrB_NAME(n)
                        End If
                        mbtn(i).BackColor = mcntFPcolBColor(n)
                        mbtn(i).ForeColor = mcntFPcolFColor(n)
                        mbtn(i).Enabled = mcntFPintF_FUNC(n)
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                Case 6
                    mpbr.Maximum = Math.Max(mcntFPintPbar(0), 0)
                    ' The value is clamped into 0..Maximum. For example, {50, 80} gives a full bar
                    ' at 50, and a negative maximum becomes 0.
                    mpbr.Value = Math.Min(Math.Max(mcntFPintPbar(1), 0), mpbr.Maximum)
            End Select
        End Sub

        Public Sub cntsubFP_Focus(ByVal intKey As Integer)
            mbtn((intKey - 1) Mod 12).Focus()
        End Sub

        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            ' Shift is read at the moment of the call, so F1 to F12 become 13 to 24 while Shift is
            ' held. Numbers above 12 pass through unchanged.
            If intKey >= 1 AndAlso intKey <= 12 AndAlso (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then intKey += 12
            RaiseKey(intKey)
        End Sub

        Private Sub RaiseKey(ByVal intKey As Integer)
            If intKey >= 1 AndAlso intKey <= 24 AndAlso mcntFPintF_FUNC(intKey) Then RaiseEvent cntFkey_Down(intKey)
        End Sub

        Private Function BtnKey(ByVal sender As Object) As Integer
            Return CInt(CType(sender, Button).Tag) + (mintSet - 1) * 12
        End Function

        Private Sub Btn_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseKey(BtnKey(sender))
        End Sub

        Private Sub Btn_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Mouse(True, BtnKey(sender))
        End Sub

        Private Sub Btn_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Mouse(False, BtnKey(sender))
        End Sub
    End Class
End Namespace
