''' <summary>
''' Asks for a numeric password. mintPassWord is -1 until OK is pressed in this showing, so a
''' cancelled entry never matches a stored password; OK with an empty box gives 0.
''' </summary>
Public Class FrmPassWord
    Inherits Form

    ''' <summary>
    ''' After a showing, this stays -1 unless OK sets it to Val of the text, so "0123" gives 123 and
    ''' an empty box gives 0.
    ''' </summary>
    Public mintPassWord As Integer

    Friend WithEvents txtPassWord As New TextBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        Text = "パスワード入力"
        ' With at most nine digits the value stays at or below 999,999,999, inside the Integer
        ' range, so CInt cannot overflow on typed input.
        txtPassWord.SetBounds(20, 15, 220, 25) : txtPassWord.PasswordChar = "*"c : txtPassWord.MaxLength = 9
        btnOK.Text = "OK" : btnOK.SetBounds(60, 52, 85, 28)
        btnCancel.Text = "キャンセル" : btnCancel.SetBounds(155, 52, 85, 28)
        ' Cancel closes a modal showing without running btnOK_Click, which leaves mintPassWord at
        ' -1.
        btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Controls.AddRange(New Control() {txtPassWord, btnOK, btnCancel})
        AcceptButton = btnOK : CancelButton = btnCancel
        ClientSize = New Size(260, 92)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
    End Sub

    Private Sub FrmPassWord_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        ' The reset runs on every showing, so a reused instance never keeps an earlier entry.
        mintPassWord = -1
        txtPassWord.Text = ""
        ActiveControl = txtPassWord
    End Sub

    Private Sub txtPassWord_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPassWord.KeyPress
        ' Digits and control keys such as Backspace pass; every other character is dropped.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        mintPassWord = CInt(Val(txtPassWord.Text))
        Close()
    End Sub
End Class
