' Edits a product CSV import definition, held in shared globals: for rows 2 to 11, whether each
' item is used, which CSV column it reads and a check flag, plus a title, a type name and two line
' flags. Shown fills the controls from the globals, and function keys drive everything else. F8
' opens an XML definition file, splits its comma-separated fields into the globals and redisplays
' them. F9 rebuilds those fields from the controls and writes them in Shift_JIS. F12 validates the
' columns, copies the controls into the globals, sets gblnSetFlag and closes.
Option Strict Off
Imports System.Data.OracleClient
Imports System.Text


Public Class FrmMT0585_変更


#Region "メンバー変数宣言"
    ''' <summary>
    ''' When True, sub処理開始 leaves only F1 enabled and sub定義_Disp disables every input control.
    ''' </summary>
    Public gblnRead_only As Boolean                                             'Read_onlyモード
    ''' <summary>
    ''' Keeps whatever value it was given unless an F8 load succeeds or F12 commits, both of which
    ''' set it True.
    ''' </summary>
    Public gblnSetFlag As Boolean                                               '確定処理をすると 'True'
#Region "定義書込み、定義読込み関連の変数宣言"
    ''' <summary>
    ''' Within this class only Fnc定義_File_Read assigns this. F9 rebuilds the item lines but keeps
    ''' the other parts of the header lines, and writes Xmlタイトル, Xml帳票ヘッダーA and Xmlプリンター back
    ''' exactly as they were loaded.
    ''' </summary>
    Public mXml画面定義 As XmlData = Nothing                                    'XML保存処理用構造体変数
    Public mstr画面定義_File As String = "\INI\MT0585_商品CSV取込.xml"

    Public mstrXml画面定義_File As String                                       'XML読込ファイル
    ''' <summary>
    ''' The same encoding is used for reading and writing, so a file is decoded the same way it was
    ''' encoded.
    ''' </summary>
    Public Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
    ''' <summary>
    ''' One serializer instance serves both load and save, and it maps each public field of XmlData
    ''' to an XML element.
    ''' </summary>
    Public serializer As New System.Xml.Serialization.XmlSerializer(GetType(XmlData)) 'XML保存処理用
#End Region

#End Region

#Region "メンバー定数宣言"
    ''' <summary>
    ''' Each constant is both a function key number and the panel slot it drives, so F8 is slot 8.
    ''' KeyDown maps F1 to F12 onto 1 to 12 with the same numbering.
    ''' </summary>
    Private Const C_F読込 As Integer = 8
    Private Const C_F書出 As Integer = 9
    Private Const C_F初期化 As Integer = 10
    Private Const C_F中止 As Integer = 3
    Private Const C_F戻る As Integer = 1
    Private Const C_F確定 As Integer = 12

#End Region

#Region "メンバー変数定義"
    ''' <summary>
    ''' Holds the wanted enabled state for panel slots 1 to 24, and subFkey_Function copies it into
    ''' the panel.
    ''' </summary>
    Dim Fkey(24) As Boolean                                                     'ファンクションキー制御 8/9/F12 6/28 add
    ''' <summary>
    ''' Scratch array shared by SubXml書出し_Set and SubXML_1line_Head. It holds the split parts of the
    ''' header line currently being rebuilt.
    ''' </summary>
    Dim mstrdata() As String
    Dim mintMax As Integer = 14
#End Region

#Region "フォーム関連処理"
    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender">呼び元コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub FrmMT0585_変更_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Binds the designer controls to the shared global arrays at indexes 1 to 11, so the rest
        ' of the form can address a row by its number. Index 0 is not filled here.
        glblM(1) = lblM01
        glblM(2) = lblM02
        glblM(3) = lblM03
        glblM(4) = lblM04
        glblM(5) = lblM05
        glblM(6) = lblM06
        glblM(7) = lblM07
        glblM(8) = lblM08
        glblM(9) = lblM09
        glblM(10) = lblM10
        glblM(11) = lblM11


        gChkT(1) = ChkT01
        gChkT(2) = ChkT02
        gChkT(3) = ChkT03
        gChkT(4) = ChkT04
        gChkT(5) = ChkT05
        gChkT(6) = ChkT06
        gChkT(7) = ChkT07
        gChkT(8) = ChkT08
        gChkT(9) = ChkT09
        gChkT(10) = ChkT10
        gChkT(11) = ChkT11

        gtxtC(1) = TxtC01
        gtxtC(2) = TxtC02
        gtxtC(3) = TxtC03
        gtxtC(4) = TxtC04
        gtxtC(5) = TxtC05
        gtxtC(6) = TxtC06
        gtxtC(7) = TxtC07
        gtxtC(8) = TxtC08
        gtxtC(9) = TxtC09
        gtxtC(10) = TxtC10
        gtxtC(11) = TxtC11

        gchkM(1) = ChkM01
        gchkM(2) = ChkM02
        gchkM(3) = ChkM03
        gchkM(4) = ChkM04
        gchkM(5) = ChkM05
        gchkM(6) = ChkM06
        gchkM(7) = ChkM07
        gchkM(8) = ChkM08
        gchkM(9) = ChkM09
        gchkM(10) = ChkM10
        gchkM(11) = ChkM11

    End Sub
    ''' <summary>
    ''' フォームシェイン時後処理
    ''' </summary>
    ''' <param name="sender">呼び元コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub FrmMT0585_変更_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim i As Integer

        'ヘッダー制御
        CntHP.mcntHP_Init()
        CntFP.mcntFP_Init()
        CntHP.mcntHP_NAME(0) = "ＣＳＶ取込定義　設定"
        CntHP.mcntHP_Disp()

        'ファンクションキー押下使用するものをTrue固定 
        CntFP.mcntFPintF_FUNC(0) = True

        ' Each key gets an enable flag, a label, a caption and colours. Which keys actually stay
        ' enabled is decided afterwards by sub処理開始.
        CntFP.mcntFPintF_FUNC(C_F戻る) = True
        CntFP.mcntFPstrL_NAME(C_F戻る) = "F1"
        CntFP.mcntFPstrB_NAME(C_F戻る) = "戻る"
        CntFP.mcntFPcolBColor(C_F戻る) = Color.LightCoral
        CntFP.mcntFPcolFColor(C_F戻る) = Color.Black

        CntFP.mcntFPintF_FUNC(C_F中止) = True
        CntFP.mcntFPstrL_NAME(C_F中止) = "F3"
        CntFP.mcntFPstrB_NAME(C_F中止) = "中止"
        CntFP.mcntFPcolBColor(C_F中止) = Color.LightPink
        CntFP.mcntFPcolFColor(C_F中止) = Color.Red

        CntFP.mcntFPintF_FUNC(C_F読込) = True
        CntFP.mcntFPstrL_NAME(C_F読込) = "F8"
        CntFP.mcntFPstrB_NAME(C_F読込) = "読込"
        CntFP.mcntFPcolBColor(C_F読込) = gcolB新規
        CntFP.mcntFPcolFColor(C_F読込) = gcolF新規

        CntFP.mcntFPintF_FUNC(C_F書出) = True
        CntFP.mcntFPstrL_NAME(C_F書出) = "F9"
        CntFP.mcntFPstrB_NAME(C_F書出) = "書出"
        CntFP.mcntFPcolBColor(C_F書出) = gcolB削除
        CntFP.mcntFPcolFColor(C_F書出) = gcolF削除

        CntFP.mcntFPintF_FUNC(C_F初期化) = True
        CntFP.mcntFPstrL_NAME(C_F初期化) = "F10"
        CntFP.mcntFPstrB_NAME(C_F初期化) = "初期化"
        CntFP.mcntFPcolBColor(C_F初期化) = Color.LightGray
        CntFP.mcntFPcolFColor(C_F初期化) = Color.Black

        CntFP.mcntFPintF_FUNC(C_F確定) = True
        CntFP.mcntFPstrL_NAME(C_F確定) = "F12"
        CntFP.mcntFPstrB_NAME(C_F確定) = "確定"
        CntFP.mcntFPcolBColor(C_F確定) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(C_F確定) = Color.DarkGreen


        'ファンクションキーの状態を保持
        For i = 1 To 24
            ' Snapshot of the panel's key states. sub処理開始 then changes keys 1, 3, 8, 9, 10 and 12
            ' and pushes the array back through subFkey_Function.
            Fkey(i) = CntFP.mcntFPintF_FUNC(i)
        Next
        '確定
        CntFP.cntsubFP_Disp(C_F戻る)
        '初期処理
        sub処理開始()
    End Sub

    ''' <summary>
    ''' フォームキーダウン時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmMT0585_変更_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim iFunc% = 0          'ファンクションキーNoリセット

        If e.KeyCode >= System.Windows.Forms.Keys.F1 And e.KeyCode <= System.Windows.Forms.Keys.F12 Then

            ' F1 through F12 become 1 through 12 by their distance from Keys.F1. For example, F9
            ' gives 120 - 112 + 1 = 9.
            iFunc = e.KeyCode - System.Windows.Forms.Keys.F1 + 1

            CntFP.cntFkey_Down_Chk(iFunc)     'ファンクションキーの各イベント(post)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Up Then

            ' Tag holds the row number only on the column boxes that sub定義_Disp tags. A control
            ' with an empty Tag converts to 0, so Up from row 2 or from an untagged control wraps
            ' to row 11.
            If CType(ActiveControl.Tag, Integer) >= 2 Then
                gtxtC(CType(ActiveControl.Tag, Integer) - 1).Focus()
            Else
                gtxtC(11).Focus()
            End If
            '
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Down Then

            ' Down from row 11 wraps to row 2. A control with an empty Tag (0) moves to row 1.
            If CType(ActiveControl.Tag, Integer) < 11 Then
                gtxtC(CType(ActiveControl.Tag, Integer) + 1).Focus()
            Else
                gtxtC(2).Focus()
            End If
            '           
        ElseIf e.KeyCode = Keys.Enter Then

            ' Enter acts only on tagged row boxes. It moves focus two stops in tab order when that
            ' row's gchkM is visible, and one stop otherwise.
            If CType(ActiveControl.Tag, Integer) > 0 Then
                If gchkM(CType(ActiveControl.Tag, Integer)).Visible = True Then
                    SelectNextControl(Me.ActiveControl, True, True, True, True)
                End If
                SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If
        End If

    End Sub
    ''' <summary>
    ''' キーアップ時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmMT0585_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

    End Sub
#End Region

#Region "ファンクションキークリック時処理"
    ''' <summary>
    ''' ファンクションキークリック時処理
    ''' </summary>
    ''' <param name="e">F1～F12Index</param>
    ''' <remarks></remarks>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Dim blnRET As Boolean
        Select Case e
            Case C_F戻る        'Ｆ１('戻る 
                ' Closing with F1 keeps gblnSetFlag as it is: True once F8 has loaded a file into
                ' the globals, so the caller shows them.
                Me.Close()
                Exit Sub            'クリックイベント・・強制終了
            ' F3 discards edits by redisplaying the globals, which this form changes only through
            ' an F8 load or an F12 commit.
            Case C_F中止        'Ｆ３　中止
                sub定義_Disp()
                Exit Sub
            Case C_F読込       'Ｆ8　読込

                ' A successful load redisplays the rows by itself. A failed parse restores the
                ' globals and closes the form.
                blnRET = Fnc定義検索処理_Main()

                Me.Refresh()

            Case C_F書出           'Ｆ9　書出
                blnRET = Fnc定義書出処理_Main()
                Me.Refresh()

            ' F10 clears only the rows on screen. The globals keep their values until F12.
            Case C_F初期化
                sub初期化_Disp()
                Me.Refresh()
            Case C_F確定

                ' Validation blocks only when the user cancels a duplicate-column warning. On
                ' success the controls are committed and gblnSetFlag is raised before the form
                ' closes.
                If Fnc設定_Check() = True Then
                    Sub確定処理()
                    gblnSetFlag = True
                    Me.Close()
                Else
                    MsgBox("定義エラーの為、確定できません。", MsgBoxStyle.OkOnly)
                End If
        End Select
        Exit Sub
    End Sub

#End Region

#Region "private処理"

    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sub初期化_Disp()
        Dim intI As Integer

        ' Clears rows 1 to 11, including row 1, which sub定義_Disp never fills. The title, the type
        ' name and the two line checkboxes are left as they are. Every column box becomes "0",
        ' which Fnc設定_Check reports as ignored for any checked row.
        For intI = 1 To 11
            gChkT(intI).Checked = False
            gtxtC(intI).Text = "0"
            gchkM(intI).Checked = False
        Next
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Compares the checked rows 2 to 11 pairwise by column number. It returns False only when the
    ''' user presses Cancel on a duplicate warning. A checked row with column 0 gets a notice and
    ''' skips the duplicate test, so zero columns are never reported as duplicates. Example: rows 3
    ''' and 7 are both checked with column 5, so the warning appears once; OK keeps True, and Cancel
    ''' returns False.
    ''' </summary>
    Private Function Fnc設定_Check() As Boolean
        Dim intI As Integer
        Dim intJ As Integer
        Dim intRET As Integer
        Dim blnRET As Boolean

        blnRET = True

        For intI = 2 To 11
            If gChkT(intI).Checked = True Then
                If CInt(gtxtC(intI).Text) = 0 Then
                    MsgBox(glblM(intI).Text & " 列 ０ は、無視されます。", MsgBoxStyle.OkOnly)
                Else
                    ' Starting the inner loop after intI compares each pair only once.
                    For intJ = intI + 1 To 11
                        If intI <> intJ Then
                            If gChkT(intJ).Checked = True Then
                                If CInt(gtxtC(intI).Text) = CInt(gtxtC(intJ).Text) Then
                                    intRET = MsgBox(glblM(intI).Text & " と " & glblM(intJ).Text & "が、同一列を参照しています。", MsgBoxStyle.OkCancel)
                                    If intRET = MsgBoxResult.Cancel Then
                                        blnRET = False
                                        ' Setting both counters past 11 ends both loops at their
                                        ' Next statements, so no further warnings appear after a
                                        ' Cancel.
                                        intI = 9999
                                        intJ = 9999
                                    End If
                                End If
                            End If
                        End If
                    Next intJ
                End If
            End If
        Next intI
        Return blnRET

    End Function

    ''' <summary>
    ''' 処理開始
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sub処理開始()

        ' Only these six slots change here. Every other slot keeps the value snapshotted in Shown.
        If gblnRead_only = True Then
            Fkey(C_F戻る) = True
            Fkey(C_F中止) = False
            Fkey(C_F初期化) = False
            Fkey(C_F読込) = False
            Fkey(C_F書出) = False
            Fkey(C_F確定) = False
        Else
            Fkey(C_F戻る) = True
            Fkey(C_F中止) = True
            Fkey(C_F初期化) = True
            Fkey(C_F読込) = True
            Fkey(C_F書出) = True
            Fkey(C_F確定) = True
        End If
        ' The key states are pushed to the panel before the rows are filled.
        subFkey_Function()

        sub定義_Disp()

    End Sub
    ''' <summary>
    ''' 定義情報表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sub定義_Disp()
        Dim intI As Integer

        ' Header fields come straight from the globals. The line flags are stored as integers, and
        ' any nonzero value shows as checked.
        txtName.Text = gstrMT0585Title.Trim

        ChkSyobetu.Checked = (gint1LineFlag <> 0)

        txtSyubetu_Nm.Text = gstr種別

        ChkHeder.Checked = (gint2LineFlag <> 0)

        If gblnRead_only = True Then
            'ReadOnlyモード時　変更不可
            txtName.Enabled = False

            ChkSyobetu.Enabled = False

            txtSyubetu_Nm.Enabled = False

            ChkHeder.Enabled = False

        Else
            txtName.Enabled = True

            ChkSyobetu.Enabled = True

            txtSyubetu_Nm.Enabled = True
            ChkHeder.Enabled = True

        End If

        ' Row 1 is skipped here even though Load binds it. This loop covers the same range, 2 to
        ' 11, as validation, commit and write.
        For intI = 2 To 11

            glblM(intI).Text = gudt項目Data(intI).strName.Trim & " :"
            gChkT(intI).Checked = (gudt項目Data(intI).intFlag <> 0)
            ' '#0' shows 0 as "0" and 12 as "12" with no padding, unlike the '000' format used
            ' when writing.
            gtxtC(intI).Text = Format(gudt項目Data(intI).intColam, "#0")
            ' This Tag is the row number KeyDown uses for Up, Down and Enter.
            gtxtC(intI).Tag = intI
            gchkM(intI).Checked = (gudt項目Data(intI).intCheck <> 0)

            If gblnRead_only = True Then
                'ReadOnlyモード時　変更不可
                gChkT(intI).Enabled = False
                gtxtC(intI).Enabled = False
                gchkM(intI).Enabled = False
            Else
                gChkT(intI).Enabled = True
                gtxtC(intI).Enabled = True
                gchkM(intI).Enabled = True
            End If

        Next intI
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' 変更>新規　保存処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Sub確定処理()
        Dim intI As Integer

        ' Resetting first makes the maximum below reflect only the rows enabled on screen now.
        gintMax_colam = 0

        gstrMT0585Title = txtName.Text.Trim

        ' Under Option Strict Off a checked box converts to -1, so multiplying by -1 stores 1; an
        ' unchecked box stores 0.
        gint1LineFlag = ChkSyobetu.Checked * -1                         '1行目の有無チェック

        gstr種別 = txtSyubetu_Nm.Text.Trim

        gint2LineFlag = ChkHeder.Checked * -1                           '2行目の有無チェック


        For intI = 2 To 11
            With gudt項目Data(intI)
                .intFlag = gChkT(intI).Checked * -1
                ' The column text is converted implicitly to the integer field.
                .intColam = gtxtC(intI).Text
                .intCheck = gchkM(intI).Checked * -1
                ' The highest column among enabled rows becomes gintMax_colam. For example,
                ' enabled rows at columns 3 and 7 plus a disabled row at column 12 give 7.
                If .intFlag > 0 Then
                    If .intColam > gintMax_colam Then
                        gintMax_colam = .intColam
                    End If
                End If
            End With
        Next intI

    End Sub
#End Region

#Region "Ｆキー処理編集"

    ''' <summary>
    ''' Copies the wanted state of slots 1 to 24 into the panel and redisplays it. Slot 0 is not
    ''' touched.
    ''' </summary>
    Private Sub subFkey_Function()                                              'ファンクションキー制御 8/9/F12 6/28 add
        Dim i As Integer

        'ファンクションキーアクティプ、非アクティブ
        For i = 1 To 24
            CntFP.mcntFPintF_FUNC(i) = Fkey(i)
        Next
        CntFP.cntsubFP_Disp(C_F戻る)
    End Sub
#End Region

    Private Sub ChkSyobetu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSyobetu.CheckedChanged

    End Sub


#Region "定義書出し処理"
    ''' <summary>
    ''' 定義書出し処理メイン
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc定義書出処理_Main() As Boolean
        Dim blnRET As Boolean

        ' Clearing and redisplaying the panel message first removes any text left by an earlier F8
        ' or F9.
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)


        With gobjCommDB

            .mstrCSV_Write_Path = gstrAPL_PATH & "\INI"
            ' The dialog title is the header title with full-width and half-width spaces removed,
            ' then gstrPGMID, then a suffix. For example, "商品 一覧" becomes "商品一覧_" followed by the
            ' rest.
            .mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & "_定義書込み"
            ' The Like pattern MT0585*.XML decides which typed names are accepted as they are. The
            ' file-name slot is cleared right after, so only a name confirmed in the dialog is
            ' written.
            .mstrCSV_Write_File_Name = "MT0585*.XML"
            .mstrCSV_Write_Name = "MT0585*.XML"
            .mstrCSV_Write_File_Name = Nothing
            ' The dialog exists only for this call, and Fnc定義_write_File_Get reaches it through
            ' gobjWriteFD.
            gobjWriteFD = New SaveFileDialog
            .mintCSV_Write_Status = Fnc定義_write_File_Get()            '書込ダイヤルデータ取得処理
            gobjWriteFD = Nothing                                       'オブジェクト破棄
            ' Status 0 writes the file. Statuses 1, 2 and 3 only show a message, and for 1 and 2
            ' the text is set only when FncGET_MSG returns True.
            Select Case .mintCSV_Write_Status
                Case 0
                    blnRET = Fnc定義_File_write(.mstrCSV_Write_File_Name)        '書込ファイル出力処理
                Case 1
                    With gobjCommDB
                        If .FncGET_MSG(21, 21) = True Then
                            '中止
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    CntFP.cntsubFP_Disp(5)
                    blnRET = False
                Case 2
                    With gobjCommDB
                        If .FncGET_MSG(22, 22) = True Then
                            'ファイル存在しません。
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    CntFP.cntsubFP_Disp(5)
                    blnRET = False
                Case 3
                    CntFP.mcntFPstrMsg = "商品ＣＳＶ取込定義ファイル以外を指定しました。"
                    CntFP.cntsubFP_Disp(5)
                    blnRET = False
            End Select

        End With

        Return blnRET
    End Function
    ''' <summary>
    ''' 定義ファイル書出し用　書込みファイル取得処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc定義_write_File_Get() As Integer
        Dim intR As Integer
        Dim intRET As Integer = 0
        Dim strOutFileName As String
        Dim strOutPath As String

        ' Returns 0 with the target path in mstrCSV_Write_File_Name, or 1 when the dialog or the
        ' overwrite prompt is cancelled, or 3 when the name cannot be made to fit the pattern.
        With gobjWriteFD

            .Title = gobjCommDB.mstrCSV_Write_Title                     'ダイヤルタイトルの設定
            .InitialDirectory = gobjCommDB.mstrCSV_Write_Path           'デフォルトで表示されるフォルダを指定する
            .FilterIndex = 2
            .RestoreDirectory = True
            .OverwritePrompt = True                                     '既に存在するファイル名を保存しようとしたとき警告する
            .CreatePrompt = True                                        '存在しないファイルを指定したとき警告する
            If gobjCommDB.mstrCSV_Write_Name = Nothing Then
                .Filter = "定義ファイル(*.xml)|*.Xml"
            Else
                .Filter = "ファイル(" + gobjCommDB.mstrCSV_Write_Name + ")|" & gobjCommDB.mstrCSV_Write_Name
            End If
            If .ShowDialog() = DialogResult.OK Then

                If gobjCommDB.mstrCSV_Write_Name = Nothing Then
                    'ファイル指定なしの場合
                Else
                    '指定されたファイルがそのファイルと一致するかチェック?
                    intR = .FileName.LastIndexOf(System.IO.Path.DirectorySeparatorChar)
                    strOutFileName = .FileName.Substring(intR + 1)
                    If strOutFileName.ToUpper Like gobjCommDB.mstrCSV_Write_Name.ToUpper Then
                        '良し
                    Else
                        ' A name that does not fit gets the prefix. "abc.xml" becomes
                        ' "MT0585_abc.xml", which matches, while "abc.txt" becomes
                        ' "MT0585_abc.txt", which still fails and yields status 3.
                        strOutFileName = "MT0585_" & .FileName.Substring(intR + 1)
                    End If
                    ' The path keeps its trailing separator, so the file name can be appended
                    ' directly.
                    strOutPath = .FileName.Substring(0, intR + 1)
                    '完全なファイルパスMSG
                    If strOutFileName.ToUpper Like gobjCommDB.mstrCSV_Write_Name.ToUpper Then
                        gobjCommDB.mstrCSV_Write_File_Name = strOutPath & strOutFileName  '保存対象ファイル名
                        ' The dialog asked about the name as typed; a prefixed name is asked about here.
                        If gobjCommDB.mstrCSV_Write_File_Name <> .FileName And System.IO.File.Exists(gobjCommDB.mstrCSV_Write_File_Name) Then
                            ' Cancel returns 1, so the existing file is not overwritten.
                            If MsgBox(strOutFileName & " は既に存在します。" & vbCrLf & "上書きしますか？", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then intRET = 1
                        End If
                    Else

                        MsgBox("商品ＣＳＶ取込定義ファイル以外 : " & strOutFileName & " が選択されました。")
                        intRET = 3
                    End If

                End If

            Else
                intRET = 1      '中止
            End If

        End With

        Return intRET
    End Function
    ''' <summary>
    ''' ファイルへ書出し処理
    ''' </summary>
    ''' <param name="strFile">ファイル名</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc定義_File_write(ByVal strFile As String) As Boolean
        Dim blnRET As Boolean = True

        ' The XML fields are rebuilt from the controls before serializing.
        Call SubXml書出し_Set()

        ' False means the file is created or overwritten, never appended to. The Shift_JIS
        ' encoding matches the reader in Fnc定義_File_Read.
        Dim streamWriter As New System.IO.StreamWriter(strFile, False, Shift_JIS)
        serializer.Serialize(streamWriter, mXml画面定義)
        streamWriter.Close()

        MsgBox("商品ＣＳＶ取込定義ファイル" & vbCrLf & vbCrLf & strFile & " を登録しました。　")

        ' Returns True. Any I/O failure surfaces as an exception from the writer rather than as
        ' False.
        Return blnRET
    End Function
    ''' <summary>
    ''' 書込み用　XML定義ファイル設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SubXml書出し_Set()
        Dim str03 As String
        Dim str09 As String

        ' The padding guarantees at least 50 and 27 bytes, so Fnc文字列 can cut to exactly that
        ' length. For example, "ABC" becomes "ABC" plus 47 spaces.
        str03 = txtName.Text.Trim & Space(50)            'タイトル
        str09 = txtSyubetu_Nm.Text.Trim & Space(27)      '種別

        '1行目、2行目取得
        mstrdata = Split(mXml画面定義.Xml名称, ",")
        ' Each header line is split, the chosen parts are replaced, and the line is rejoined.
        ' Parts that are not replaced keep what the loaded file had.
        mstrdata(1) = Fnc文字列(str03, 50)                      'タイトル
        Call SubXML_1line_Head(mXml画面定義.Xml名称)


        mstrdata = Split(mXml画面定義.Xml種別, ",")
        ' Part 2 of the type line holds the first-line flag as 0000 or 0001. Part 1 holds the type
        ' name cut to 27 bytes.
        mstrdata(2) = Format(ChkSyobetu.Checked * -1, "0000")    '1行目の有無チェック
        mstrdata(1) = Fnc文字列(str09, 27)

        Call SubXML_1line_Head(mXml画面定義.Xml種別)


        mstrdata = Split(mXml画面定義.Xmlヘダー, ",")
        '
        mstrdata(2) = Format(ChkHeder.Checked * -1, "0000")
        Call SubXML_1line_Head(mXml画面定義.Xmlヘダー)

        ' Item lines for rows 2 to 11 come from the screen plus the per-row fields kept in
        ' gudt項目Data. The second argument is the row index.
        Call SubXML_1line_Item(mXml画面定義.Xml店舗, 2)
        Call SubXML_1line_Item(mXml画面定義.Xml売変, 3)
        Call SubXML_1line_Item(mXml画面定義.Xml開始日, 4)
        Call SubXML_1line_Item(mXml画面定義.Xml売変名, 5)

        Call SubXML_1line_Item(mXml画面定義.Xml商品, 6)
        Call SubXML_1line_Item(mXml画面定義.Xml売価込, 7)
        Call SubXML_1line_Item(mXml画面定義.Xml原価込, 8)
        Call SubXML_1line_Item(mXml画面定義.Xml売価, 9)
        Call SubXML_1line_Item(mXml画面定義.Xml原価, 10)
        Call SubXML_1line_Item(mXml画面定義.Xml削除, 11)

    End Sub

    ''' <summary>
    ''' Cuts a string to a byte length in Shift_JIS, where a full-width character takes two bytes,
    ''' so 50 bytes hold 25 full-width characters. The input must already be at least intI bytes
    ''' long, which the Space padding in SubXml書出し_Set provides.
    ''' </summary>
    Private Function Fnc文字列(ByVal strdata As String, ByVal intI As Integer) As String
        Dim setSJIS As System.Text.Encoding
        Dim Buf() As Byte
        Dim reStr As String = ""

        setSJIS = System.Text.Encoding.GetEncoding("shift_jis")
        Buf = setSJIS.GetBytes(strdata)
        reStr = setSJIS.GetString(Buf, 0, intI)
        Return reStr


    End Function


    ''' <summary>
    ''' 書込み用　XML１行データ設定（ヘッダー）
    ''' </summary>
    ''' <param name="strName">配列データ</param>
    ''' <remarks></remarks>
    Private Sub SubXML_1line_Head(ByRef strName As String)
        ' Rejoins parts 0 to 7 of mstrdata, each followed by a comma, then adds one more comma, so
        ' parts a to h give "a,b,c,d,e,f,g,h,,". Any parts past 7 are dropped, and mstrdata must
        ' hold at least 8 parts.
        Dim strLine As String

        strLine = mstrdata(0) & ","
        strLine = strLine & mstrdata(1) & ","
        strLine = strLine & mstrdata(2) & ","
        strLine = strLine & mstrdata(3) & ","
        strLine = strLine & mstrdata(4) & ","
        strLine = strLine & mstrdata(5) & ","
        strLine = strLine & mstrdata(6) & ","
        strLine = strLine & mstrdata(7) & ","

        strName = strLine & ","
    End Sub

    ''' <summary>
    ''' 書込み用　XML１行データ設定（各項目データ）
    ''' </summary>
    ''' <param name="strName">配列データ</param>
    ''' <param name="intI">桁数</param>
    ''' <remarks></remarks>
    Private Sub SubXML_1line_Item(ByRef strName As String, ByVal intI As Integer)
        ' Builds an item line in the layout sub各項目定義変換処理 reads. The fields are: dummy, name, use
        ' flag as 0000 or 0001, column as three digits, check flag, then the numeric, zero and
        ' byte settings as four digits, ending with two commas. A checked row at column 5 with
        ' check off gives "...,0001,005,0000,...".
        Dim strLine As String

        strLine = gudt項目Data(intI).strDummy & ","
        strLine = strLine & gudt項目Data(intI).strName & ","
        strLine = strLine & Format(gChkT(intI).Checked * -1, "0000") & ","
        strLine = strLine & Format(CInt(gtxtC(intI).Text), "000") & ","
        strLine = strLine & Format(gchkM(intI).Checked * -1, "0000") & ","
        strLine = strLine & Format(gudt項目Data(intI).intNumeric, "0000") & ","
        strLine = strLine & Format(gudt項目Data(intI).intZero, "0000") & ","
        strLine = strLine & Format(gudt項目Data(intI).intByte, "0000") & ","

        strName = strLine & ","
    End Sub

#End Region

#Region "定義読込み処理"
    ''' <summary>
    ''' 定義読込み処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc定義検索処理_Main() As Boolean
        Dim blnRET As Boolean

        ' Follows the same flow as the write side, using the open dialog. Status 0 passes the
        ' chosen path to Fnc定義_File_Read.
        CntFP.mcntFPstrMsg = ""

        CntFP.cntsubFP_Disp(5)

        With gobjCommDB

            .mstrCSV_Read_Path = gstrAPL_PATH & "\INI"
            .mstrCSV_Read_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & "_定義読込み"
            ' The read pattern requires the underscore, so MT0585_A.XML is accepted and A.XML
            ' gives status 3.
            .mstrCSV_Read_File_Name = "MT0585_*.XML"
            .mstrCSV_Raed_Name = "MT0585_*.XML"
            ' Cleared so that only a file picked in this dialog leaves a creation time behind.
            .mstrCSV_Raed_File_DateTime = Nothing

            gobjReadFD = New OpenFileDialog
            .mintCSV_Read_Status = fnc定義_Read_File_Get()              '読込ダイヤルデータ取得処理
            gobjReadFD = Nothing
            Select Case .mintCSV_Read_Status
                Case 0                  'データ読込処理
                    blnRET = Fnc定義_File_Read(.mstrCSV_Read_File_Name) '//ファイル読込処理
                Case 1
                    With gobjCommDB
                        If .FncGET_MSG(21, 21) = True Then
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    CntFP.cntsubFP_Disp(5)

                    blnRET = False
                Case 2
                    With gobjCommDB
                        If .FncGET_MSG(22, 22) = True Then
                            'ファイル存在しません。
                            CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    CntFP.cntsubFP_Disp(5)
                    blnRET = False
                Case 3
                    CntFP.mcntFPstrMsg = "商品ＣＳＶ取込定義ファイル以外が、選択されました。"
                    CntFP.cntsubFP_Disp(5)
                    blnRET = False
            End Select
            Return blnRET

        End With
    End Function
    ''' <summary>
    ''' 定義読込み用ファイル指定チェック処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fnc定義_Read_File_Get() As Integer
        Dim intR As Integer
        Dim intRET As Integer = 0
        Dim strOutFileName As String
        ' Returns 0 with the full path and its creation time stored on gobjCommDB, or 1 on cancel,
        ' or 3 when the picked name does not fit the pattern. Unlike the write side, no prefix is
        ' added here.
        With gobjReadFD
            .Title = gobjCommDB.mstrCSV_Read_Title                      'ダイヤルタイトルの設定
            .InitialDirectory = gobjCommDB.mstrCSV_Read_Path            'デフォルトで表示されるフォルダを指定する
            ' The dialog itself refuses names of files that do not exist.
            .CheckFileExists = True
            .FilterIndex = 2
            If gobjCommDB.mstrCSV_Raed_Name = Nothing Then
                .Filter = "定義ファイル(MT0585_*.xml)|MT0585_*.Xml"
                .FileName = ""


            Else
                .Filter = "ファイル(" + gobjCommDB.mstrCSV_Raed_Name + ")|" & gobjCommDB.mstrCSV_Raed_Name
                .FileName = gobjCommDB.mstrCSV_Raed_Name
            End If
            .ShowReadOnly = True
            .ReadOnlyChecked = True

            If .ShowDialog() = DialogResult.OK Then
                If gobjCommDB.mstrCSV_Raed_Name = Nothing Then
                    'ファイル指定なしの場合
                Else
                    '指定されたファイルがそのファイルと一致するかチェック?
                    intR = .FileName.LastIndexOf(System.IO.Path.DirectorySeparatorChar)
                    strOutFileName = .FileName.Substring(intR + 1)
                    If strOutFileName.ToUpper Like gobjCommDB.mstrCSV_Raed_Name.ToUpper Then
                        '良し
                        gobjCommDB.mstrCSV_Read_File_Name = .FileName
                        gobjCommDB.mstrCSV_Raed_File_DateTime = CStr(System.IO.File.GetCreationTime(.FileName))
                    Else

                        MsgBox("商品ＣＳＶ取込定義ファイル以外 : " & strOutFileName & " が選択されました。")

                        intRET = 3
                    End If
                End If
            Else
                intRET = 1      '中止
            End If

        End With
        Return intRET
    End Function

    ''' <summary>
    ''' 定義ファイル読込み処理
    ''' </summary>
    ''' <param name="strFile">指定Fileパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc定義_File_Read(ByVal strFile As String) As Boolean
        Dim blnRET As Boolean = True

        ' Every path that returns gives True. A missing file does nothing at all, and a parse
        ' failure restores the globals and closes the form instead of returning False.
        mstrXml画面定義_File = strFile

        If System.IO.File.Exists(mstrXml画面定義_File) Then

            ' What the parse overwrites, put back if the file fails partway.
            Dim udt項目Old() As udt項目Data = gudt項目Data.Clone()
            Dim udt帳票Old() As udt帳票ヘッダー項目Data = gudt帳票ヘッダー項目Data.Clone()
            Dim bln有効Old() As Boolean = gobjSyohn.mbln有効.Clone()
            Dim strOld() As String = {gstrMT0585Title, gHeaderTitle, gstr種別, gstrPrinterNm}
            Dim intOld() As Integer = {gint1LineFlag, gint2LineFlag, gintMax_colam}
            Dim streamReader As New System.IO.StreamReader(mstrXml画面定義_File, Shift_JIS)

            Try
                '画面定義XML   読み込み処理
                mXml画面定義 = serializer.Deserialize(streamReader)
                streamReader.Close()

                '' 読込んだXML内容を変数へ転送

                Call subXml_to_項目Data()

                'コントロール表示
                Call sub定義_Disp()
                ' Raised only after the globals and the screen are refreshed, so a failed parse
                ' leaves the flag as it was.
                gblnSetFlag = True

            Catch ex As Exception
                gudt項目Data = udt項目Old
                gudt帳票ヘッダー項目Data = udt帳票Old
                gobjSyohn.mbln有効 = bln有効Old
                gstrMT0585Title = strOld(0)
                gHeaderTitle = strOld(1)
                gstr種別 = strOld(2)
                gstrPrinterNm = strOld(3)
                gint1LineFlag = intOld(0)
                gint2LineFlag = intOld(1)
                gintMax_colam = intOld(2)

                With gobjCommDB

                    ' Message 90 is shown only if FncGET_MSG finds it, and the form closes either
                    ' way.
                    If .FncGET_MSG(90, 90) = True Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With

                streamReader.Close()
                Me.Close()

            End Try

        End If

        Return blnRET
    End Function
    ''' <summary>
    ''' XML情報　データ格納処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub subXml_to_項目Data()

        gudt項目Data(0).intColam = 14

        Dim strData() As String

        ' Parts follow the layout F9 writes: part 1 is a name, and part 2 is a flag converted to
        ' Integer, so "0001" becomes 1.
        strData = Split(mXml画面定義.Xml名称, ",")
        gstrMT0585Title = strData(1).Trim

        strData = Split(mXml画面定義.Xmlタイトル, ",")
        gHeaderTitle = strData(1).Trim
        strData = Split(mXml画面定義.Xml種別, ",")
        gint1LineFlag = strData(2)
        gstr種別 = strData(1).Trim

        strData = Split(mXml画面定義.Xmlヘダー, ",")
        gint2LineFlag = strData(2)


        ' Row 0 is filled from the title line before the maximum is reset on the next step, so its
        ' column never counts toward gintMax_colam.
        strData = Split(mXml画面定義.Xmlタイトル, ",")
        Call sub各項目定義変換処理(strData, 0)

        gintMax_colam = 0   'MAX列数格納先０クリア

        ' Each split line needs at least 8 parts. Fewer raises an exception, which makes
        ' Fnc定義_File_Read roll back and close the form.
        strData = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(strData, 2)
        strData = Split(mXml画面定義.Xml売変, ",")
        Call sub各項目定義変換処理(strData, 3)
        strData = Split(mXml画面定義.Xml開始日, ",")
        Call sub各項目定義変換処理(strData, 4)
        strData = Split(mXml画面定義.Xml売変名, ",")
        Call sub各項目定義変換処理(strData, 5)

        strData = Split(mXml画面定義.Xml商品, ",")
        Call sub各項目定義変換処理(strData, 6)
        strData = Split(mXml画面定義.Xml売価込, ",")
        Call sub各項目定義変換処理(strData, 7)
        strData = Split(mXml画面定義.Xml原価込, ",")
        Call sub各項目定義変換処理(strData, 8)
        strData = Split(mXml画面定義.Xml売価, ",")
        Call sub各項目定義変換処理(strData, 9)
        strData = Split(mXml画面定義.Xml原価, ",")
        Call sub各項目定義変換処理(strData, 10)
        strData = Split(mXml画面定義.Xml削除, ",")
        Call sub各項目定義変換処理(strData, 11)

        ' This line needs 31 parts, indexes 0 to 30. Fewer also triggers the rollback.
        strData = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
        Call sub帳票ヘッダー項目定義変換処理(strData, 0)

        gstrPrinterNm = mXml画面定義.Xmlプリンター
    End Sub
    ''' <summary>
    ''' XML値をグローバルへ登録
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <param name="intI"></param>
    ''' <remarks></remarks>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        ' Copies parts 1 to 7 into row intI. The use flag is mirrored into gobjSyohn.mbln有効, where
        ' any nonzero value becomes True.
        gudt項目Data(intI).strName = strData(1).Trim
        gudt項目Data(intI).intFlag = strData(2)
        gobjSyohn.mbln有効(intI) = CBool(gudt項目Data(intI).intFlag)             'BOOL型へ
        gudt項目Data(intI).intColam = strData(3)
        gudt項目Data(intI).intCheck = strData(4)
        gudt項目Data(intI).intNumeric = strData(5)
        gudt項目Data(intI).intZero = strData(6)
        gudt項目Data(intI).intByte = strData(7)

        ' Uses the same maximum rule as Sub確定処理, so loading and committing agree on gintMax_colam.
        If gudt項目Data(intI).intFlag > 0 Then
            If gudt項目Data(intI).intColam > gintMax_colam Then
                gintMax_colam = gudt項目Data(intI).intColam
            End If
        End If
    End Sub

    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)
    End Sub

    ''' <summary>
    ''' XML値をグローバルへ登録（帳票固定部）
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <param name="intI"></param>
    ''' <remarks></remarks>
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        ' Parts 1 to 30 map in order onto mstrHeaderNm1 to mstrHeaderNm30. Part 0 is ignored, and
        ' unlike the item names, these values are not trimmed.
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm1 = strData(1)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm2 = strData(2)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm3 = strData(3)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm4 = strData(4)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm5 = strData(5)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm6 = strData(6)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm7 = strData(7)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm8 = strData(8)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm9 = strData(9)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm10 = strData(10)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm11 = strData(11)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm12 = strData(12)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm13 = strData(13)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm14 = strData(14)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm15 = strData(15)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm16 = strData(16)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm17 = strData(17)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm18 = strData(18)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm19 = strData(19)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm20 = strData(20)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm21 = strData(21)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm22 = strData(22)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm23 = strData(23)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm24 = strData(24)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm25 = strData(25)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm26 = strData(26)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm27 = strData(27)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm28 = strData(28)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm29 = strData(29)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm30 = strData(30)

    End Sub

#End Region

#Region "XmlDataのための構造体宣言"

    ''' <summary>
    ''' Each field holds one comma-separated line. XmlSerializer uses the field names as element
    ''' names, so renaming a field stops existing files from loading that value.
    ''' </summary>
    Public Structure XmlData
        Public Xml名称 As String            'フォーマット名称
        Public Xmlタイトル As String            'フォーマット名称
        Public Xml種別 As String            'フォーマット種別
        Public Xmlヘダー As String
        Public Xml店舗 As String
        Public Xml売変 As String
        Public Xml開始日 As String
        Public Xml売変名 As String
        Public Xml商品 As String
        Public Xml売価込 As String
        Public Xml原価込 As String
        Public Xml売価 As String
        Public Xml原価 As String
        Public Xml削除 As String

        ''' <summary>
        ''' Read on load and written back unchanged by F9.
        ''' </summary>
        Public Xml帳票ヘッダーA As String             'headerTitle
        Public Xmlプリンター As String
    End Structure
#End Region

End Class
