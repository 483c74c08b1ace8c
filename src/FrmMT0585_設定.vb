''' <summary>
''' Settings for the CSV read and write folders, the PDF folder and the printer. F12 writes them to
''' gobjCommDB.Xml初期設定 and the matching globals; F1 closes without changes.
''' </summary>
Public Class FrmMT0585_設定
    Inherits Form

    ''' <summary>
    ''' C_F戻る and C_F確定 are function-key numbers. KeyDown turns F1..F12 into 1..12, the same numbers
    ''' index the CntFP arrays, and they come back in cntFkey_Down, so 1 closes the form and 12
    ''' saves.
    ''' </summary>
    Private Const C_F戻る As Integer = 1
    Private Const C_F確定 As Integer = 12

    Friend WithEvents CntHP As New cntHaedPanel.cntHeadPanel
    Friend WithEvents CntFP As New cntFkeyPanel.cntFkeyPanel
    Friend WithEvents txtCSV_READ_PATH As New TextBox
    Friend WithEvents chkCSV_READ_Last As New CheckBox
    Friend WithEvents txtCSV_WRITE_PATH As New TextBox
    Friend WithEvents chkCSV_WRITE_Last As New CheckBox
    Friend WithEvents txtPDF_PATH As New TextBox
    Friend WithEvents txtプリンター As New TextBox

    Public Sub New()
        ' The four rows are built from parallel arrays, where index i gives the label, text box
        ' and optional check box of one row. Row i sits at y = 125 + 40·i (labels at 128 + 40·i),
        ' so row 2, the PDF folder, is at y 205.
        Dim aryLbl() As String = {"ＣＳＶ読込フォルダ", "ＣＳＶ書出フォルダ", "ＰＤＦフォルダ", "プリンター"}
        Dim aryTxt() As TextBox = {txtCSV_READ_PATH, txtCSV_WRITE_PATH, txtPDF_PATH, txtプリンター}
        ' Only the two CSV rows get a "use the last folder" check box; a Nothing entry makes the
        ' loop skip it.
        Dim aryChk() As CheckBox = {chkCSV_READ_Last, chkCSV_WRITE_Last, Nothing, Nothing}
        CntHP.SetBounds(0, 0, 1012, 100)
        Controls.Add(CntHP)
        For intI As Integer = 0 To 3
            Controls.Add(New Label With {.Text = aryLbl(intI), .AutoSize = True, .Location = New Point(30, 128 + intI * 40)})
            aryTxt(intI).SetBounds(200, 125 + intI * 40, 560, 25)
            Controls.Add(aryTxt(intI))
            If aryChk(intI) IsNot Nothing Then
                aryChk(intI).Text = "前回のフォルダを使う"
                aryChk(intI).SetBounds(780, 125 + intI * 40, 230, 25)
                Controls.Add(aryChk(intI))
            End If
        Next
        ' The key panel starts at y 300, below the last row, which ends at 245 + 25 = 270.
        CntFP.SetBounds(0, 300, 1032, 100)
        Controls.Add(CntFP)
        ClientSize = New Size(1032, 400)
        Text = "ＭＴ０５８５　設定"
        ' KeyPreview lets the form's KeyDown see function keys even while a text box has the
        ' focus.
        KeyPreview = True
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub FrmMT0585_設定_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        CntHP.mcntHP_Init()
        CntFP.mcntFP_Init()
        CntHP.mcntHP_NAME(0) = "ＭＴ０５８５　設定"
        CntHP.mcntHP_Disp()

        ' After both Init calls, only index 0, F1 and F12 are switched on here, with F1 drawn in
        ' light coral and F12 in dark green.
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(C_F戻る) = True
        CntFP.mcntFPstrL_NAME(C_F戻る) = "F1"
        CntFP.mcntFPstrB_NAME(C_F戻る) = "戻る"
        CntFP.mcntFPcolBColor(C_F戻る) = Color.LightCoral
        CntFP.mcntFPcolFColor(C_F戻る) = Color.Black

        CntFP.mcntFPintF_FUNC(C_F確定) = True
        CntFP.mcntFPstrL_NAME(C_F確定) = "F12"
        CntFP.mcntFPstrB_NAME(C_F確定) = "確定"
        CntFP.mcntFPcolBColor(C_F確定) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(C_F確定) = Color.DarkGreen
        CntFP.cntsubFP_Disp(1)

        ' The boxes are filled from gobjCommDB.Xml初期設定 only after the panels are set up, so they
        ' show the settings as they stand at that moment.
        txtCSV_READ_PATH.Text = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        ' Only a stored 1 ticks the box; 0 or any other number leaves it clear.
        chkCSV_READ_Last.Checked = (gobjCommDB.Xml初期設定.XmlCSV_READ_Last = 1)
        txtCSV_WRITE_PATH.Text = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        chkCSV_WRITE_Last.Checked = (gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last = 1)
        txtPDF_PATH.Text = gobjCommDB.Xml初期設定.XmlPDF_PATH
        txtプリンター.Text = gobjCommDB.Xml初期設定.Xmlプリンター
    End Sub

    Private Sub FrmMT0585_設定_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            ' Keys.F12 − Keys.F1 + 1 gives 12 and F1 gives 1, matching the C_F constants; keys
            ' outside F1..F12 never reach the panel.
            CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
        End If
    End Sub

    ''' <summary>
    ''' e is the key number raised by CntFP; only 1 and 12 act, and any other number does nothing.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Select Case e
            Case C_F戻る
                Close()
            Case C_F確定
                ' The globals are set first and then copied into Xml初期設定, so both hold the same
                ' values afterwards. Xml初期設定 is only in memory until gobjCommDB writes the
                ' settings file.
                gstrIniCSV_READ_PATH = txtCSV_READ_PATH.Text
                ' Checked maps back to 1 or 0, the reverse of the reading in Shown.
                gintIniCSV_READ_Last = If(chkCSV_READ_Last.Checked, 1, 0)
                gstrIniCSV_WRITE_PATH = txtCSV_WRITE_PATH.Text
                gintIniCSV_WRITE_Last = If(chkCSV_WRITE_Last.Checked, 1, 0)
                gstrIniPDF_PATH = txtPDF_PATH.Text
                gstrIniプリンター = txtプリンター.Text
                gobjCommDB.Xml初期設定.XmlCSV_READ_PATH = gstrIniCSV_READ_PATH
                gobjCommDB.Xml初期設定.XmlCSV_READ_Last = gintIniCSV_READ_Last
                gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH = gstrIniCSV_WRITE_PATH
                gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last = gintIniCSV_WRITE_Last
                gobjCommDB.Xml初期設定.XmlPDF_PATH = gstrIniPDF_PATH
                gobjCommDB.Xml初期設定.Xmlプリンター = gstrIniプリンター
                Close()
        End Select
    End Sub
End Class
