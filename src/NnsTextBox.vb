Namespace NnsTextBox
    ' TextBox with input restrictions (digits / date / Shift_JIS byte limit) and select-all on enter.
    Public Class NnsTextBox
        Inherits TextBox

        ''' <summary>
        ''' CHAR_MODE is kept only in NnsCharMode; no code in this class reads it.
        ''' </summary>
        Public Enum CHAR_MODE
            Non = 0
            通常 = 1
        End Enum

        Public Enum USE_MODE
            All
            通常
            NUM_Only
            数字
            DATE_SEP
        End Enum

        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String
        Public Property NnsMaxByte As Integer
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMode As USE_MODE
        Public Property NnsMsg As String
        Public Property NnsNextFocus As Boolean
        Public Property NnsOnlyChar As String
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean

        ''' <summary>
        ''' The base call raises KeyPress first, so handlers outside see the key before the filter
        ''' runs.
        ''' </summary>
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            ' Control characters such as Backspace skip every check below, including the byte
            ' limit.
            If Char.IsControl(e.KeyChar) Then Return
            ' NUM_Only and 数字 accept digits only, and DATE_SEP accepts digits and "/"; All and 通常
            ' take any character.
            If NnsMode = USE_MODE.NUM_Only OrElse NnsMode = USE_MODE.数字 Then
                If Not Char.IsDigit(e.KeyChar) Then e.Handled = True
            ElseIf NnsMode = USE_MODE.DATE_SEP Then
                If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "/"c) Then e.Handled = True
            End If
            ' The check rebuilds the text as it would be once the key replaces the selection, and
            ' rejects the key if the Shift_JIS byte count would exceed NnsMaxByte. With NnsMaxByte
            ' 4, "ＡＢ" already uses 4 bytes and blocks any further key, while "AB" still takes two
            ' half-width characters. A limit of 0 or less turns the check off.
            If NnsMaxByte > 0 AndAlso Not e.Handled Then
                Dim s As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, e.KeyChar)
                If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(s) > NnsMaxByte Then e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            ' SelectAll on entry lets the next key replace the whole old value.
            If NnsSelAll Then SelectAll()
        End Sub
    End Class
End Namespace
