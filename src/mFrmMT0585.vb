' Imports a CSV of scheduled price changes into Oracle: each row is checked against a column
' layout held in an XML definition file, completed from the store, product, department and tax
' masters, and written as name records and detail rows in one transaction. Load opens or shares
' the database connection and copies the settings into globals; Shown reads the layout into
' gudt項目Data and demands a valid staff member. The screen then moves through stages driven by
' function keys: F11 picks and pre-scans a file, F10 reads it into gudtBAIHN and gdtbBAINM, F12
' writes the error-free rows, and F5 to F8 output the rejected rows. The Fkey array holds which
' keys each stage enables, and subFkey_Function pushes it to CntFP.
Imports System
Imports System.IO
Imports System.Data
Imports System.Data.OracleClient
Imports System.Text
Imports ActiveReports
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' The form keeps a few flags and tax values of its own but works mostly through shared globals
''' (gudt項目Data, gudtBAIHN, gdtbBAINM and the gobj helpers), so the order in which its handlers run
''' decides what those globals hold.
''' </summary>
Public Class mFrmMT0585
#Region "変数定義"
    ''' <summary>
    ''' True only when Load opened the connection itself; FormClosed closes the connection only in
    ''' that case, so a connection opened by another form is left open.
    ''' </summary>
    Private mblnDBOpen As Boolean                                           '//オープンチェック
    ''' <summary>
    ''' Started in sub実行処理 and handed to both gobjBAINM and gobjBAIHN, so the name inserts and the
    ''' detail writes commit or roll back together.
    ''' </summary>
    Private mtrnOracle As OracleTransaction                                 'コミット処理用

    ''' <summary>
    ''' Enabled state per function-key number in slots 1 to 24, which subFkey_Function copies into
    ''' CntFP. Slots 13, 17 and 21 carry the labels "F1 ", "F5 " and "F9 ", twelve above the plain
    ''' keys; KeyDown switches CntFP to display mode 2 while Shift is held.
    ''' </summary>
    Private Fkey(24) As Boolean                                             'ファンクション操作
    ''' <summary>
    ''' When True, subTANTO_Get skips the staff lookup. subHome_Key_Down sets it before opening the
    ''' picker, and subTANTO_Get clears it on every exit.
    ''' </summary>
    Private mblnChk_Cancel As Boolean                                       '処理中止
    ''' <summary>
    ''' Set True on entry to subTANTO_Get and cleared only by subTANTO_OK, so after a lookup it
    ''' tells whether a staff member was accepted; Shown loops on it.
    ''' </summary>
    Private mblnERR_On As Boolean                                           'エラー有り
    Private mblnFButton_On As Boolean                                       '中止フラグ
    Private mconCONTROL As New Control
    Private mlbl処理区分 As New Label
    Private mintBumon As Integer
    ''' <summary>
    ''' Tax class and tax number of the product last handled by FncCSV_Data_Set (item 6). The price
    ''' items of the same row reuse them, so the product column has to come before the price columns
    ''' in the CSV, as it does in the default layout (product in column 5, prices in columns 6 to
    ''' 9).
    ''' </summary>
    Private mintTaxKubn As Integer
    Private mintTaxNo As Integer
    ''' <summary>
    ''' Value of the system record's mintHASU field, read in Load and left at 0 when that record is
    ''' missing. It is passed to the tax helper as mintInType for every converted price.
    ''' </summary>
    Private mintHasu As Integer
    ''' <summary>
    ''' Deserialized screen definition. Each field is one comma-separated line, which
    ''' subXml_to_項目Data splits into gudt項目Data and the report header.
    ''' </summary>
    Public mXml画面定義 As New XmlData                                      'XML項目定義
    ''' <summary>
    ''' Relative to the startup folder; the leading backslash lets subXml_画面定義_Read append it
    ''' directly to Application.StartupPath.
    ''' </summary>
    Public mstr画面定義_File As String = "\INI\MT0585_予約売変CSV取込.xml"
    Public mstrXml画面定義_File As String
    ''' <summary>
    ''' Shift_JIS is used both to read and to write the definition file, so a file saved by
    ''' subXML_NoFile reads back with the same text.
    ''' </summary>
    Public Shift_JIS As Encoding = Encoding.GetEncoding("Shift_JIS")
    Public serializer As New XmlSerializer(GetType(XmlData))
#End Region

#Region "フォームロード時処理"
    ''' <summary>
    ''' Runs before Shown. Common start-up and the database connection must both succeed, otherwise
    ''' the application ends through End. After that the connection and gobjCommDB are handed to
    ''' every master helper, the settings are copied into globals, and mintHasu is read from the
    ''' system record.
    ''' </summary>
    Private Sub mFrmMT0585_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '------------------------------
        '共通定義
        gstrAPL_PATH = Application.StartupPath                              '実行パス取得
        gobjCommDB.mstrPATH = gstrAPL_PATH                                  '実行パス取得
        If gobjCommDB.pfc共通開始(Nothing) = False Then
            MsgBox("プログラム開始できませんでした。" & "強制終了いたします。")
            End
        End If

        ' An mcnnMate that another form has already opened is reused, and mblnDBOpen is set False
        ' so that this form does not close it on exit.
        If mcnnMate.State = ConnectionState.Closed Then                         'maste Base 開いているかチェック
            If gobjCommDB.pfcDBOpen() = False Then
                MsgBox("データベースに接続できませんでした。" & "強制終了いたします。")
                End
            End If
            mcnnMate = gobjCommDB.mcnnMate
            mblnDBOpen = True
        Else
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False
        End If
        ' Each helper below is later used with this connection, so these assignments must run
        ' before any lookup.
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
        gobjBAINM.mcnnMate = gobjCommDB.mcnnMate
        gobjBAIHN.mcnnMate = gobjCommDB.mcnnMate
        gobjMixmt.mcnnMate = gobjCommDB.mcnnMate
        gobjBUMON.mcnnMate = gobjCommDB.mcnnMate
        gobjTaxmf.mcnnMate = gobjCommDB.mcnnMate
        gFrm店舗選択.mcnnMate = gobjCommDB.mcnnMate

        gobjTenpo.mobjcommDB = gobjCommDB
        gobjTanto.mobjcommDB = gobjCommDB
        gobjSystm.mobjcommDB = gobjCommDB
        gobjSyohn.mobjcommDB = gobjCommDB
        gobjBAINM.mobjcommDB = gobjCommDB
        gobjBAIHN.mobjcommDB = gobjCommDB
        gobjMixmt.mobjcommDB = gobjCommDB
        gobjBUMON.mobjcommDB = gobjCommDB
        gobjTaxmf.mobjcommDB = gobjCommDB
        gFrm店舗選択.gobjcommDB = gobjCommDB

        gobjCommDB.pfcGetSysdate()
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time
        ' The settings become globals here; FormClosed writes back only the staff number, the
        ' staff level and the two last-used CSV folders.
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者
        gintInt複数起動 = gobjCommDB.Xml初期設定.Xml複数起動
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = gobjCommDB.Xml初期設定.XmlCSV_READ_Last
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG
        gintIni端末Level = gobjCommDB.Xml初期設定.Xml端末Level
        gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level
        gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode
        gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック
        gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord
        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo
        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索
        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni週開始曜日 = gobjCommDB.Xml初期設定.Xml週開始曜日
        gintIni下代表示 = gobjCommDB.Xml初期設定.Xml下代表示
        gintIniTotalPage = gobjCommDB.Xml初期設定.XmlTotalPage

        mintHasu = 0
        With gobjSystm
            ' The array is cleared before the company key is set, so fncシステム_get reads by company
            ' alone; mintHasu stays 0 if it finds nothing.
            Call .subシステム_Clear_All()
            .mudtSYSTM(0).mintKAISYA = gintIni会社
            If .fncシステム_get = True Then
                mintHasu = .mudtSYSTM(0).mintHASU
            End If
        End With
    End Sub

#End Region

#Region "Form Shown"
    ''' <summary>
    ''' Prepares the screen once it is visible. In order, it clears 81 product flags (indices 0 to
    ''' 80), loads the definition, builds the header and the function-key bar, snapshots the key
    ''' states into Fkey, resets the screen, insists on a valid staff member and finally builds the
    ''' lookup tables.
    ''' </summary>
    Private Sub FrmMT0585_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim Index As Integer
        For Index = 0 To 80
            gobjSyohn.mbln有効(Index) = False
        Next

        Call subXml_画面定義_Read()
        ' subXml_画面定義_Read closes the form when the definition cannot be read; without this exit,
        ' the remaining steps would act on a disposed form.
        If Me.IsDisposed Then Exit Sub

        Call CntHP.mcntHP_Init()
        Call CntFP.mcntFP_Init()
        '
        '上段部へ表示するタイトル設定
        CntHP.mcntHP_NAME(0) = gHeaderTitle
        CntHP.mcntHP_NAME(1) = gstrName
        CntHP.mcntHP_NAME(2) = gstrVER
        '
        CntHP.mcntHP_NAME(3) = "店舗番号:"
        ' "####0" prints the number without padding, so store 7 shows as "7". subTANTO_OK later
        ' rewrites slot 8 padded to five digits.
        CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")
        CntHP.mcntHP_NAME(5) = "端末番号:"
        CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")
        CntHP.mcntHP_NAME(7) = "担当者:"
        CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")
        '
        Call CntHP.mcntHP_Disp()
        '
        'Ｆキー表示コントロール
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(1) = True
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "終了"
        CntFP.mcntFPcolBColor(1) = Color.LightCoral
        CntFP.mcntFPcolFColor(1) = Color.Black
        CntFP.mcntFPintF_FUNC(3) = True
        CntFP.mcntFPstrL_NAME(3) = "F3"
        CntFP.mcntFPstrB_NAME(3) = "中止"
        CntFP.mcntFPcolBColor(3) = Color.LightPink
        CntFP.mcntFPcolFColor(3) = Color.Red

        CntFP.mcntFPintF_FUNC(5) = True
        CntFP.mcntFPstrL_NAME(5) = "F5"
        CntFP.mcntFPstrB_NAME(5) = "ｴﾗｰ表示"
        CntFP.mcntFPcolBColor(5) = gcolBフリー
        CntFP.mcntFPcolFColor(5) = gcolFフリー
        CntFP.mcntFPintF_FUNC(6) = True
        CntFP.mcntFPstrL_NAME(6) = "F6"
        CntFP.mcntFPstrB_NAME(6) = "ｴﾗｰ印字"
        CntFP.mcntFPcolBColor(6) = gcolB新規
        CntFP.mcntFPcolFColor(6) = gcolF新規
        CntFP.mcntFPintF_FUNC(7) = True
        CntFP.mcntFPstrL_NAME(7) = "F7"
        CntFP.mcntFPstrB_NAME(7) = "ｴﾗｰＰＤＦ"
        CntFP.mcntFPcolBColor(7) = gcolB変更
        CntFP.mcntFPcolFColor(7) = gcolF変更
        CntFP.mcntFPintF_FUNC(8) = True
        CntFP.mcntFPstrL_NAME(8) = "F8"
        CntFP.mcntFPstrB_NAME(8) = "ｴﾗｰＣＳＶ"
        CntFP.mcntFPcolBColor(8) = gcolB削除
        CntFP.mcntFPcolFColor(8) = gcolF削除
        CntFP.mcntFPintF_FUNC(9) = True
        CntFP.mcntFPstrL_NAME(9) = "F9"
        CntFP.mcntFPstrB_NAME(9) = "定義確認"
        CntFP.mcntFPcolBColor(9) = gcolB印字
        CntFP.mcntFPcolFColor(9) = gcolF印字

        CntFP.mcntFPintF_FUNC(10) = True
        CntFP.mcntFPstrL_NAME(10) = "F10"
        CntFP.mcntFPstrB_NAME(10) = "読込"
        CntFP.mcntFPcolBColor(10) = Color.LightGray
        CntFP.mcntFPcolFColor(10) = Color.Black
        CntFP.mcntFPintF_FUNC(11) = True
        CntFP.mcntFPstrL_NAME(11) = "F11"
        CntFP.mcntFPstrB_NAME(11) = "検索"
        CntFP.mcntFPcolBColor(11) = Color.LightGray
        CntFP.mcntFPcolFColor(11) = Color.Black
        CntFP.mcntFPintF_FUNC(12) = True
        CntFP.mcntFPstrL_NAME(12) = "F12"
        CntFP.mcntFPstrB_NAME(12) = "実行"
        CntFP.mcntFPcolBColor(12) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(12) = Color.DarkGreen
        CntFP.mcntFPintF_FUNC(13) = True
        CntFP.mcntFPstrL_NAME(13) = "F1 "
        CntFP.mcntFPstrB_NAME(13) = "担当者"
        CntFP.mcntFPcolBColor(13) = Color.LightGray
        CntFP.mcntFPcolFColor(13) = Color.Black
        CntFP.mcntFPintF_FUNC(21) = True
        CntFP.mcntFPstrL_NAME(21) = "F9 "
        CntFP.mcntFPstrB_NAME(21) = "定義変更"
        CntFP.mcntFPcolBColor(21) = Color.LightPink
        CntFP.mcntFPcolFColor(21) = Color.Red
        CntFP.mcntFPintF_FUNC(17) = True
        CntFP.mcntFPstrL_NAME(17) = "F5 "
        CntFP.mcntFPstrB_NAME(17) = "設定"
        CntFP.mcntFPcolBColor(17) = Color.LightGray
        CntFP.mcntFPcolFColor(17) = Color.Black

        ' Snapshot of all keys configured above; sub画面初期化 then narrows it to the idle stage.
        For Index = 1 To 24
            Fkey(Index) = CntFP.mcntFPintF_FUNC(Index)
        Next
        Call CntFP.cntsubFP_Disp(1)
        '
        Call sub画面初期化()
        '
        mblnChk_Cancel = False
        ' The stored staff number is checked with blnCheck False, so no password is asked for at
        ' start-up.
        Call subTANTO_Get(False)
        CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")
        ' The form cannot be used without a staff member. The lookup repeats, opening the picker
        ' on each failure, until a staff member is accepted.
        While mblnERR_On
            CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")
            Call subTANTO_Get(False)
        End While
        CntHP.mcntHP_Disp()
        ' Insert and update modes both start on; sub実行処理 reads them into gblnInsert and
        ' gblnUpdate.
        chkNEW.Checked = True
        chkUPDATE.Checked = True
        '
        Call SubDataTable_set()
        '
    End Sub

#End Region

#Region "Ｆキーコントロール"
    ''' <summary>
    ''' Pushes the Fkey states into CntFP and redraws the bar in mode 1. Every stage change edits
    ''' Fkey first and then calls this method.
    ''' </summary>
    Private Sub subFkey_Function()
        Dim Index As Integer
        For Index = 1 To 24
            CntFP.mcntFPintF_FUNC(Index) = Fkey(Index)
        Next
        Call CntFP.cntsubFP_Disp(1)
    End Sub

    Private Sub subTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        mconCONTROL = Me.ActiveControl
    End Sub

    ''' <summary>
    ''' Shift switches the bar to display mode 2 until KeyUp. F1 to F24 become 1 to 24 by
    ''' subtracting Keys.F1 and adding 1, so F10 gives 10, and that number is passed to
    ''' CntFP.cntFkey_Down_Chk.
    ''' </summary>
    Private Sub FrmMT0585_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.ShiftKey Then
            Call CntFP.cntsubFP_Disp(2)
        ElseIf e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            Call CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
        ElseIf e.KeyCode = Keys.Home Then
        End If
    End Sub

    Private Sub subForcus実行(ByVal intTabIndex As Integer)
    End Sub

    ''' <summary>
    ''' Releasing Shift returns the bar to mode 1.
    ''' </summary>
    Private Sub FrmMT0585_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.ShiftKey Then
            Call CntFP.cntsubFP_Disp(1)
        End If
        e.Handled = True
    End Sub

    Private Sub CntFP_cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer) Handles CntFP.cntFkey_Mouse
    End Sub

    ''' <summary>
    ''' Central dispatcher for key numbers. In the idle stage keys 1, 3, 9, 11, 13, 17 and 21 are
    ''' on. After F11 only F1, F3 and F10 remain. After F10 the error outputs F5 to F8 are on only
    ''' when gintNG_Co &gt; 0, and F12 only when gintOK_Co &gt; 0. F3 and a successful F12 both
    ''' return to idle through sub画面初期化.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Dim intRtn As Integer
        Select Case e
            Case 1
                Me.Close()
            Case 3
                Call sub画面初期化()
            Case 5
                Dim objRpt As New mFrmRptPrint
                ' gintPrintType is set just before the report dialog opens: 1 for F5, 2 for F6 and
                ' 3 for F7.
                gintPrintType = 1
                objRpt.ShowDialog()
                objRpt = Nothing
            Case 6
                Dim objRpt As New mFrmRptPrint
                gintPrintType = 2
                ' Message 24 is shown on the bar before printing, and message 25 after the dialog
                ' closes.
                If gobjCommDB.FncGET_MSG(24, 24) = True Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                Call CntFP.cntsubFP_Disp(5)
                CntFP.Refresh()
                objRpt.ShowDialog()
                objRpt = Nothing
                If gobjCommDB.FncGET_MSG(25, 25) = True Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                Call CntFP.cntsubFP_Disp(5)
            Case 7
                Dim objRpt As New mFrmRptPrint
                If gobjCommDB.FncGET_MSG(28, 28) = True Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                Call CntFP.cntsubFP_Disp(5)
                ' The report dialog opens for PDF only when a path was chosen (status 0); for any
                ' other status the bar already shows the matching message.
                intRtn = subPDFFile_Out()
                If intRtn = 0 Then
                    gintPrintType = 3
                    objRpt.ShowDialog()
                    objRpt = Nothing
                End If
            Case 8
                Call subＣＳＶ書出処理()
            Case 9
                ' Read-only view of the definition; the editable form is opened by key 21,
                ' labelled "F9 ".
                Dim objMT0585 As New FrmMT0585_変更
                objMT0585.gblnRead_only = True
                objMT0585.ShowDialog()
                objMT0585 = Nothing
                '
                Call CntFP.cntsubFP_Disp(1)
                '
            Case 11
                ' On failure the screen is left as it is. On success the chosen file and the
                ' pre-scanned row count are shown, only F1, F3 and F10 stay enabled, and focus
                ' moves to F10.
                If FncCSV検索処理() = False Then Exit Select
                txtCSV_File.Text = gstrCSV_File_Name
                lblRead_Co.Text = Format(gstrCSV_File_Co, "#,##0")

                Fkey(1) = True
                Fkey(3) = True
                Fkey(5) = False
                Fkey(6) = False
                Fkey(7) = False
                Fkey(8) = False
                Fkey(9) = False
                Fkey(10) = True
                Fkey(11) = False
                Fkey(12) = False
                Fkey(13) = False
                Fkey(21) = False
                Fkey(17) = False
                Call subFkey_Function()
                '
                Call CntFP.cntsubFP_Focus(10)

            Case 10
                ' A failed read returns the screen to idle. With 12 good rows and 3 bad rows, F5
                ' to F8 and F12 are all enabled; with 0 bad rows the error outputs stay off; with
                ' 0 good rows F12 stays off.
                If FncCSV読込処理(gstrCSV_File_Name) = False Then
                    Call sub画面初期化()
                Else
                    lblOK_Co.Text = Format(gintOK_Co, "#0")
                    lblNG_Co.Text = Format(gintNG_Co, "#0")

                    Fkey(1) = True
                    Fkey(3) = True
                    If gintNG_Co = 0 Then
                        Fkey(5) = False
                        Fkey(6) = False
                        Fkey(7) = False
                        Fkey(8) = False
                    Else
                        Fkey(5) = True
                        Fkey(6) = True
                        Fkey(7) = True
                        Fkey(8) = True
                    End If

                    Fkey(10) = False
                    Fkey(9) = False
                    Fkey(11) = False
                    If gintOK_Co = 0 Then
                        Fkey(12) = False
                    Else
                        Fkey(12) = True
                    End If
                    Fkey(13) = False
                    Fkey(21) = False
                    Fkey(17) = False
                    '
                    Call subFkey_Function()
                    '
                    Call CntFP.cntsubFP_Focus(12)
                End If
            Case 12
                Call sub実行処理()
            Case 13
                ' The cancel flag stops subTANTO_Get from looking up the old header value.
                ' subHome_Key_Down(0) opens the staff picker because item 0's column is 14.
                mblnChk_Cancel = True
                Call subHome_Key_Down(0)
            Case 17
                Dim objMT0585 As New FrmMT0585_設定
                objMT0585.ShowDialog()
                objMT0585 = Nothing
                '
                Call CntFP.cntsubFP_Disp(1)
            Case 21
                Dim objMT0585 As New FrmMT0585_変更
                ' The edit form is seeded only with the name, title, kind, header, store,
                ' report-header and printer lines. When it reports gblnSetFlag, the screen is
                ' reset.
                objMT0585.mXml画面定義.Xml名称 = mXml画面定義.Xml名称
                objMT0585.mXml画面定義.Xmlタイトル = mXml画面定義.Xmlタイトル
                objMT0585.mXml画面定義.Xml種別 = mXml画面定義.Xml種別
                objMT0585.mXml画面定義.Xmlヘダー = mXml画面定義.Xmlヘダー
                objMT0585.mXml画面定義.Xml店舗 = mXml画面定義.Xml店舗
                objMT0585.mXml画面定義.Xml帳票ヘッダーA = mXml画面定義.Xml帳票ヘッダーA
                objMT0585.mXml画面定義.Xmlプリンター = mXml画面定義.Xmlプリンター
                objMT0585.gblnRead_only = False
                objMT0585.ShowDialog()
                If objMT0585.gblnSetFlag = True Then Call sub画面初期化()
                objMT0585 = Nothing
                '
                Call CntFP.cntsubFP_Disp(1)
        End Select
        e = Nothing
    End Sub
#End Region

#Region "初期設定処理"
    Private Sub sub処理区分画面設定()
    End Sub

#End Region

#Region "ホームキーで項目サーチ"
    ''' <summary>
    ''' Opens the master picker for item intTag; the item's intColam chooses the master, and item
    ''' 0's column, 14, is the one handled here as the staff master. A chosen staff code is placed
    ''' in header slot 8 and run through subTANTO_Get with the password check. If the picker closes
    ''' without a choice and intTag is 0, only the key bar is restored.
    ''' </summary>
    Private Sub subHome_Key_Down(ByVal intTag As Integer)
        Dim int項目 As Integer = gudt項目Data(intTag).intColam
        Dim Frm As New frmMASTER_GET.mfrmMASTER_GET
        With Frm
            .mobjCmn = gobjCommDB
            .mcnnMate = gobjCommDB.mcnnMate
            .mblnInCond1_Flag = False
            .mstrInCond1_Name = ""
            .mlngInCond1_From = 0
            .mlngInCond1_To = 0
            .mblnInCond2_Flag = False
            .mstrInCond2_Name = ""
            .mlngInCond2_From = 0
            .mlngInCond2_To = 0
            .mintInMaster = int項目
            .mintInKaisya = gintIni会社
        End With
        ' Stays True while the picker is open, and afterwards if nothing is chosen; the
        ' subTANTO_Get that led here, if any, clears it on return.
        mblnChk_Cancel = True
        Select Case Frm.mintInMaster
            Case 25
            Case 27
        End Select
        If Frm.mblnInCond1_Flag = True Then
            Frm.Height = 500
            If Frm.mblnInCond2_Flag = True Then
                Frm.Height = 525
            End If
        End If
        '
        Call Frm.ShowDialog()
        If Frm.mblnOutFlag = True Then
            Select Case Frm.mintInMaster
                Case 14
                    ' "0000" pads the code to at least four digits, so code 42 becomes "0042";
                    ' subTANTO_Get converts it back to a number.
                    CntHP.mcntHP_NAME(8) = Format(Frm.mlngOutCD, "0000")
                    mblnChk_Cancel = False
                    Call subTANTO_Get(True)
                    ' After the staff step, focus moves to the next control and the key bar is
                    ' restored.
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    Call subFkey_Function()
                Case 25
                Case Else
            End Select
        Else
            If intTag = 0 Then
                Call subFkey_Function()
            End If
        End If
        Frm = Nothing
    End Sub
#End Region

#Region "担当者"
    ''' <summary>
    ''' Looks up the staff code in header slot 8 for gintIni会社. With blnCheck True, a staff member
    ''' who has a nonzero password must first enter it in gobjPassWord. An unknown code or a wrong
    ''' password reopens the picker through subHome_Key_Down(0), which can call back into this
    ''' method with blnCheck True. When the user then picks a valid code, that nested call clears
    ''' mblnERR_On, and the outer call returns with the flag still cleared. The method ends by
    ''' redrawing the header and clearing mblnChk_Cancel.
    ''' </summary>
    Private Sub subTANTO_Get(ByVal blnCheck As Boolean)
        mblnERR_On = True
        If mblnChk_Cancel = False Then
            Dim blnFound As Boolean
            Dim lngTANTO As Long
            lngTANTO = CntHP.mcntHP_NAME(8)

            gobjTanto.mintKAISYA = gintIni会社
            gobjTanto.mlngCD = lngTANTO
            blnFound = gobjTanto.fncTANTO_Check
            '
            If blnFound = True Then
                If blnCheck = False Then
                    Call subTANTO_OK(lngTANTO)
                Else
                    ' A stored password of 0 means none is required.
                    If gobjTanto.mintPassWord = 0 Then
                        Call subTANTO_OK(lngTANTO)
                    Else
                        gobjPassWord.ShowDialog()
                        If gobjTanto.mintPassWord = gobjPassWord.mintPassWord Then
                            Call subTANTO_OK(lngTANTO)
                        Else
                            MsgBox("パスワードが違います。担当者入力できません")
                            mblnERR_On = True
                            Call subHome_Key_Down(0)
                        End If
                    End If
                End If
            Else
                ' Slot 9 shows the not-registered text until an accepted pick overwrites it with
                ' the staff name.
                CntHP.mcntHP_NAME(9) = "担当者未登録"
                mblnERR_On = True
                Call subHome_Key_Down(0)
            End If
        End If
        Call CntHP.mcntHP_Disp()
        mblnChk_Cancel = False
    End Sub

    ''' <summary>
    ''' Accepts a staff member. Header slot 8 gets the code padded to five digits (42 becomes
    ''' "00042") and slot 9 gets the name. The global staff number and level change too, and
    ''' FormClosed saves them later. This is the only place that clears mblnERR_On.
    ''' </summary>
    Private Sub subTANTO_OK(ByVal lngTANTO As Long)
        CntHP.mcntHP_NAME(8) = Format(lngTANTO, "00000")
        CntHP.mcntHP_NAME(9) = gobjTanto.mstrTANTO_Name
        '
        glngIni担当者 = lngTANTO
        gintIni担当Level = gobjTanto.mintLevel
        mblnERR_On = False
    End Sub
#End Region

#Region "Form終了時の処理"
    'Formを閉じる
    Private Sub mFrmMT0585_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        '
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        ' These values are set before psb共通終了 is called, and the connection is closed only if this
        ' form opened it.
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast
        gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast = gstrIniCSV_READ_PATHLast

        gobjCommDB.psb共通終了()
        If mblnDBOpen = True Then
            gobjCommDB.mcnnMate.Close()
        End If
        gobjCommDB = Nothing
        '
        gobjTenpo = Nothing
        gobjTanto = Nothing
        gobjSystm = Nothing
        gobjSyohn = Nothing
        gobjBAINM = Nothing
        gobjBAIHN = Nothing
        gobjMixmt = Nothing
        gobjPassWord = Nothing
        gobjJan = Nothing
        gFrm店舗選択 = Nothing
    End Sub

#End Region

#Region "カスタムデータテーブル定義"

    ''' <summary>
    ''' Name records keyed by store and code. NEW = 1 marks a key first met during the current read
    ''' and not held in the database; Fnc実行処理_BAINM_Main inserts only those rows.
    ''' </summary>
    Private Sub SubDataTable_BAINM()
        Dim acol(1) As DataColumn
        acol(0) = gdtbBAINM.Columns.Add("TENPO", GetType(System.Int32))
        acol(1) = gdtbBAINM.Columns.Add("CD", GetType(System.Int32))
        gdtbBAINM.Columns("TENPO").DefaultValue = 0
        gdtbBAINM.Columns("CD").DefaultValue = 0
        ' The two-column key lets FncBAIHN_Check find a row with a two-element array in the same
        ' order, store then code.
        gdtbBAINM.PrimaryKey = acol
        gdtbBAINM.Columns.Add("NM", GetType(System.String))
        gdtbBAINM.Columns.Add("SDATE", GetType(System.Int32))
        gdtbBAINM.Columns.Add("NEW", GetType(System.Int32))
        gdtbBAINM.Columns("NM").DefaultValue = ""
        gdtbBAINM.Columns("SDATE").DefaultValue = 0
        gdtbBAINM.Columns("NEW").DefaultValue = 0
    End Sub

    ''' <summary>
    ''' Clearing before refilling drops the rows marked NEW by an earlier read, so each F10 starts
    ''' from what the database holds for the company.
    ''' </summary>
    Private Sub subBAINM_Table_get()
        gdtbBAINM.Clear()
        With gobjBAINM
            .mintKaisya = gintIni会社
            .fncSQL_DataTable_Index_Get_1(gdtbBAINM)
        End With
    End Sub

    ''' <summary>
    ''' Checks a row against the name record for its store and code. With no record, a row free of
    ''' errors adds one marked NEW, so later rows with the same key are checked against it. With a
    ''' record, the record's name replaces the row's name, and a different start date marks the row
    ''' in error and appends ",差異開始日付(date)". For example, take two rows for store 1 and code 5 with
    ''' different start dates: the first creates the record and the second fails. Returns False
    ''' whenever the row carries any error, including errors set earlier.
    ''' </summary>
    Private Function FncBAIHN_Check(ByVal intLine As Integer) As Boolean
        FncBAIHN_Check = True

        Dim dro As DataRow
        Dim drn As DataRow
        Dim aobj(1) As Object
        With gudtBAIHN(intLine)
            aobj(0) = .mintTENPO
            aobj(1) = .mintCD
            dro = gdtbBAINM.Rows.Find(aobj)
            If dro Is Nothing Then
                If .mintERR = 0 Then
                    drn = gdtbBAINM.NewRow
                    drn.Item("TENPO") = .mintTENPO
                    drn.Item("CD") = .mintCD
                    drn.Item("NM") = .mstrName
                    drn.Item("SDATE") = .mintSDate
                    drn.Item("NEW") = 1
                    gdtbBAINM.Rows.Add(drn)
                End If
            Else
                If .mstrName = CStr(dro.Item("NM")) Then
                Else
                    .mstrName = CStr(dro.Item("NM"))
                End If
                If CInt(dro.Item("SDATE")) = .mintSDate Then
                Else
                    .mintERR = 1
                    .mstrErr = .mstrErr & ",差異開始日付(" & .mintSDate & ")"
                End If
            End If
            If .mintERR <> 0 Then
                FncBAIHN_Check = False
            End If
        End With
    End Function

#End Region

#Region "ＣＳＶ書出処理"

    ''' <summary>
    ''' Writes the rejected rows as CSV. The file dialog starts in the last-used folder when
    ''' gintIniCSV_WRITE_Last is 1, otherwise in the default folder. It suggests a file name made of
    ''' the header title with its spaces removed, "エラー_" and gstrPGMID. Status 0 means a file was
    ''' chosen; statuses 1, 2 and any other value each show their own message and write nothing. The
    ''' folder is remembered as last-used only after every line has been written.
    ''' </summary>
    Private Sub subＣＳＶ書出処理()
        Dim intStatus As Integer

        If gobjCommDB.FncGET_MSG(26, 26) = True Then
            CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
        End If
        Call CntFP.cntsubFP_Disp(5)
        '
        '-----------------------------------------------
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "エラーＣＳＶ書出し"
        If gintIniCSV_WRITE_Last = 1 Then
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "エラー_" & gstrPGMID & ".csv"
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"
        '
        gobjCommDB.pfcCSV_Write_Main()
        intStatus = gobjCommDB.mintCSV_Write_Status
        If intStatus = 0 Then
            If fncCSV_Write_Head() = True Then
                If fncCSV_Write_Item() = True Then
                    If gobjCommDB.FncGET_MSG(27, 27) = True Then
                        CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                    End If
                    Call CntFP.cntsubFP_Disp(5)
                    gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path
                End If
            End If
        ElseIf intStatus = 1 Then
            If gobjCommDB.FncGET_MSG(21, 21) = True Then
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
            End If
            Call CntFP.cntsubFP_Disp(5)
        ElseIf intStatus = 2 Then
            If gobjCommDB.FncGET_MSG(22, 22) = True Then
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
            End If
            Call CntFP.cntsubFP_Disp(5)
        Else
            If gobjCommDB.FncGET_MSG(20, 20) = True Then
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
            End If
            Call CntFP.cntsubFP_Disp(5)
        End If
        '-----------------------------------------------
    End Sub

    ''' <summary>
    ''' Writes the heading line and then the column titles. The heading is the one write that passes
    ''' False as the second argument; every later write passes True.
    ''' </summary>
    Private Function fncCSV_Write_Head() As Boolean

        Dim strHead As String


        strHead = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "エラーリスト(" & gstrPGMID & ")" & vbCrLf

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strHead) = True Then
            '
            If fncCSV_Write_Title() = True Then
                fncCSV_Write_Head = True
            Else
                fncCSV_Write_Head = False
            End If
        Else
            If gobjCommDB.FncGET_MSG(20, 20) = True Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If
            fncCSV_Write_Head = False
        End If

    End Function
    ''' <summary>
    ''' Column titles come from the report-header slots in the order 1, 2, 3, 10, 4 to 9, 11. With
    ''' the default definition that gives line, store, code, name, start date, product, the four
    ''' prices and the error text, the same order in which fncCSV_Write_Item writes the values.
    ''' </summary>
    Private Function fncCSV_Write_Title() As Boolean

        Dim strLine As String
        Dim intI As Integer
        '
        strLine = ""
        intI = 0
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm1 & ","
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm2 & ","
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm3 & ","
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm10 & ","
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm4 & ","
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm5 & ","
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm6 & ","
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm7 & ","
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm8 & ","
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm9 & ","
        strLine = strLine & gudt帳票ヘッダー項目Data(intI).mstrHeaderNm11 & ","
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strLine) = True Then
            '
            fncCSV_Write_Title = True
        Else
            If gobjCommDB.FncGET_MSG(20, 20) = True Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If
            fncCSV_Write_Title = False
        End If

    End Function
    ''' <summary>
    ''' Writes one line per rejected row, starting at index 1 because slot 0 never holds data.
    ''' Amounts are formatted with "#0", so any fraction is rounded to a whole number, and the error
    ''' text comes last. The first failed write stops the loop and returns False.
    ''' </summary>
    Private Function fncCSV_Write_Item() As Boolean

        Dim strLine As String
        Dim intCo As Integer
        '
        fncCSV_Write_Item = True
        ' The progress maximum counts every row, not only the rejected ones.
        CntFP.mcntFPintPbar(0) = gudtBAIHN.Length - 1
        CntFP.mcntFPintPbar(1) = 0
        Call CntFP.cntsubFP_Disp(6)

        For intCo = 1 To gudtBAIHN.Length - 1
            strLine = ""
            With gudtBAIHN(intCo)
                If .mintERR <> 0 Then
                    strLine = strLine & Format(.mintCSVLine, "#0") & ","
                    strLine = strLine & Format(.mintTENPO, "#0") & ","
                    strLine = strLine & Format(.mintCD, "#0") & ","
                    strLine = strLine & .mstrName & ","
                    strLine = strLine & Format(.mintSDate, "#0") & ","
                    strLine = strLine & Format(.mlngJAN, "#0") & ","
                    strLine = strLine & Format(.mdecUkins, "#0") & ","
                    strLine = strLine & Format(.mdecDkins, "#0") & ","
                    strLine = strLine & Format(.mdecUkin, "#0") & ","
                    strLine = strLine & Format(.mdecDkin, "#0") & ","
                    strLine = strLine & .mstrErr
                    If FncCSV_Write(strLine) = False Then
                        fncCSV_Write_Item = False
                        Exit Function
                    Else
                        CntFP.mcntFPintPbar(1) = intCo
                        Call CntFP.cntsubFP_Disp(6)
                    End If
                End If
            End With
        Next
    End Function

    ''' <summary>
    ''' Appends one line to the open error file. On failure it shows message 20 and returns False.
    ''' </summary>
    Private Function FncCSV_Write(ByVal strData As String) As Boolean
        FncCSV_Write = True
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strData) = True Then
        Else
            If gobjCommDB.FncGET_MSG(20, 20) = True Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If
            FncCSV_Write = False
        End If
    End Function
#End Region

#Region "ＣＳＶ読込処理"

    ''' <summary>
    ''' Runs on F11. Items 3 (code), 5 (name) and 4 (start date) must be typed on screen when their
    ''' flag is 0, meaning they do not come from the CSV; each of these checks runs only while the
    ''' earlier ones have passed. Item 2 with flag 0 needs a store selection, and that check runs
    ''' even after an earlier failure. When all checks pass, the inputs are locked so the values
    ''' checked here are the ones the read uses, and the file dialog opens.
    ''' </summary>
    Private Function FncCSV検索処理() As Boolean
        FncCSV検索処理 = True
        '
        '必須条件チェック

        If FncCSV検索処理 = True AndAlso _
           gudt項目Data(3).intFlag = 0 AndAlso _
           txt売変.Text = Nothing Then
            MsgBox(gudt項目Data(3).strName & "が設定されていません。")
            FncCSV検索処理 = False
        End If
        If FncCSV検索処理 = True AndAlso _
           gudt項目Data(5).intFlag = 0 AndAlso _
           txt売変名.Text = Nothing Then
            MsgBox(gudt項目Data(5).strName & "が設定されていません。")
            FncCSV検索処理 = False
        End If
        If FncCSV検索処理 = True AndAlso _
           gudt項目Data(4).intFlag = 0 AndAlso _
           Txt開始日付.Text = Nothing Then
            MsgBox(gudt項目Data(4).strName & "が設定されていません。")
            FncCSV検索処理 = False
        End If
        If gudt項目Data(2).intFlag = 0 AndAlso _
           gFrm店舗選択.mintTenpo_Max = 0 Then
            MsgBox("対象店舗が設定されていません。")
            FncCSV検索処理 = False
        End If
        If FncCSV検索処理 = True Then
            btnTenpo.Enabled = False
            txt売変.Enabled = False
            txt売変名.Enabled = False
            Txt開始日付.Enabled = False
            FncCSV検索処理 = FncCSV検索処理_Go()
        End If
    End Function

    ''' <summary>
    ''' Lets the user choose the CSV through gobjCommDB. The dialog starts in the last-used folder
    ''' when gintIniCSV_READ_Last is 1, otherwise in the default folder, with "*.CSV" as the
    ''' pattern. Status 0 goes on to the pre-scan, statuses 1 and 2 show messages 21 and 22, and
    ''' status 3 returns False without a message.
    ''' </summary>
    Private Function FncCSV検索処理_Go() As Boolean
        Dim intStatus As Integer

        FncCSV検索処理_Go = True

        '------------------------------------------------------
        '   パスの取得
        '------------------------------------------------------
        With gobjCommDB
            .mstrCSV_Read_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＣＳＶ書出し"
            If gintIniCSV_READ_Last = 1 Then
                .mstrCSV_Read_Path = gstrIniCSV_READ_PATHLast
            Else
                .mstrCSV_Read_Path = gstrIniCSV_READ_PATH
            End If
            .mstrCSV_Read_File_Name = "*.CSV"
            .mstrCSV_Raed_Name = "*.CSV"

            ' This second assignment replaces the title set a few lines above.
            .mstrCSV_Read_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".csv"
            Call .pfcCSV_READ_Main()
            intStatus = .mintCSV_Read_Status
            If intStatus = 0 Then
                ' mstrCSV_Read_File_Name is opened as a file path here, so pfcCSV_READ_Main has to
                ' leave the chosen file in it in place of the pattern.
                FncCSV検索処理_Go = FncCSV_File_Cheak(.mstrCSV_Read_File_Name)
            ElseIf intStatus = 1 Then
                If gobjCommDB.FncGET_MSG(21, 21) = True Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                Call CntFP.cntsubFP_Disp(5)
                FncCSV検索処理_Go = False
            ElseIf intStatus = 2 Then
                If gobjCommDB.FncGET_MSG(22, 22) = True Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                Call CntFP.cntsubFP_Disp(5)
                FncCSV検索処理_Go = False
            ElseIf intStatus = 3 Then
                FncCSV検索処理_Go = False
            End If
        End With
    End Function

    Private Function FncCSV_File_Cheak(ByVal strFile As String) As Boolean
        Dim stmReader As System.IO.StreamReader
        stmReader = New System.IO.StreamReader(strFile, System.Text.Encoding.Default)

        FncCSV_File_Cheak = True

        Dim intI As Integer
        Dim strList As String
        Dim aryStr() As String
        '
        intI = 0
        Do While stmReader.Peek <> -1
            '１行読み込む
            intI = intI + 1
            '
            strList = stmReader.ReadLine()
            '
            aryStr = Split(strList, ",")
            '
            If gint1LineFlag > 0 And intI = 1 And gstr種別 <> "" Then
                If aryStr(0).Trim = gstr種別.Trim Then
                Else
                    MsgBox("ファイルの種別が違います。")
                    FncCSV_File_Cheak = False
                    Exit Do
                End If
            End If
            If intI = 1 Then
                If gint1LineFlag > 0 _
                Or gint2LineFlag > 0 Then
                Else
                    If aryStr.Length < gintMax_colam Then
                        MsgBox("ファイルフォーマットエラーがありました" & vbCrLf &
                               vbCrLf &
                               "行番号 : " & Format(intI, "#0") & vbCrLf &
                               "カラムが : " & Format(aryStr.Length, "#0") & " カラムしかありません。")
                        FncCSV_File_Cheak = False
                        Exit Do
                    End If
                End If
            End If
            If intI = 2 Then
                If gint1LineFlag > 0 And gint2LineFlag > 0 Then
                Else
                    If aryStr.Length < gintMax_colam Then
                        MsgBox("ファイルフォーマットエラーがありました" & vbCrLf &
                               vbCrLf &
                               "行番号 : " & Format(intI, "#0") & vbCrLf &
                               "カラムが : " & Format(aryStr.Length, "#0") & " カラムしかありません。")
                        FncCSV_File_Cheak = False
                        Exit Do
                    End If
                End If
            End If
            If intI > 2 Then
                If aryStr.Length < gintMax_colam Then
                    MsgBox("ファイルフォーマットエラーがありました" & vbCrLf &
                           vbCrLf &
                           "行番号 : " & Format(intI, "#0") & vbCrLf &
                           "カラムが : " & Format(aryStr.Length, "#0") & " カラムしかありません。")
                    FncCSV_File_Cheak = False
                    Exit Do
                End If
            End If
        Loop
        ' The reader is closed after the loop, which every Exit Do also reaches.
        stmReader.Close()
        '
        If FncCSV_File_Cheak = True Then
            ' The file name and row count are kept for F10.
            gstrCSV_File_Name = strFile
            If gint1LineFlag > 0 Then
                intI = intI - 1
            End If
            If gint2LineFlag > 0 Then
                intI = intI - 1
            End If
            If intI < 1 Then
                MsgBox("有効なデーターがありません。")
                FncCSV_File_Cheak = False
            Else
                gstrCSV_File_Co = intI
            End If
        End If
    End Function

    Private Function FncCSV読込処理(ByVal strFile As String) As Boolean
        FncCSV読込処理 = True

        If FncCSV読込処理 = True Then
            FncCSV読込処理 = FncCSV読込処理_Go(strFile)
        End If
    End Function

    ''' <summary>
    ''' Reads the file into rows, skipping lines by the same rules as FncCSV_File_Cheak. The
    ''' counters, gintLine and gudtBAIHN are reset first and gdtbBAINM is reloaded, so each read
    ''' stands alone. gintCSVLine carries the physical line number into each row for the error
    ''' output, and intR counts data lines for the progress bar, whose maximum is the pre-scanned
    ''' count. The Finally block closes the reader even when a conversion throws.
    ''' </summary>
    Private Function FncCSV読込処理_Go(ByVal strFile As String) As Boolean
        Dim stmReader As System.IO.StreamReader
        stmReader = New System.IO.StreamReader(strFile, System.Text.Encoding.Default)

        FncCSV読込処理_Go = True
        Dim intI As Integer
        Dim intR As Integer
        Dim strWork As String
        Dim aryStr() As String

        gintOK_Co = 0
        gintNG_Co = 0

        gintLine = 0
        intR = 0

        ' Slot 0 never holds data; every loop over gudtBAIHN starts at 1.
        ReDim gudtBAIHN(0)

        ' The pre-scanned count is read back from its label.
        CntFP.mcntFPintPbar(0) = CInt(lblRead_Co.Text.Trim)
        CntFP.mcntFPintPbar(1) = 0
        Call CntFP.cntsubFP_Disp(6)
        '
        Call subBAINM_Table_get()
        '
        intI = 0
        Try
        Do While stmReader.Peek <> -1
            '１行読み込む
            strWork = stmReader.ReadLine()
            '
            aryStr = Split(strWork, ",")
            intI = intI + 1
            gintCSVLine = intI
            If intI = 1 Then
                If gint1LineFlag > 0 _
                Or gint2LineFlag > 0 Then
                Else
                    intR = intR + 1
                    If FncCSV_Data_処理(strWork) = False Then
                        FncCSV読込処理_Go = False
                        Exit Do
                    End If
                End If
            End If
            If intI = 2 Then
                If gint1LineFlag > 0 And gint2LineFlag > 0 Then
                Else
                    intR = intR + 1
                    If FncCSV_Data_処理(strWork) = False Then
                        FncCSV読込処理_Go = False
                        Exit Do
                    End If
                End If
            End If
            If intI > 2 Then
                intR = intR + 1
                If FncCSV_Data_処理(strWork) = False Then
                    FncCSV読込処理_Go = False
                    Exit Do
                End If
            End If
            CntFP.mcntFPintPbar(1) = intR
            Call CntFP.cntsubFP_Disp(6)
        Loop
        Finally
            stmReader.Close()
        End Try

        lblOK_Co.Text = Format(gintOK_Co, "#,##0")
        lblNG_Co.Text = Format(gintNG_Co, "#,##0")
    End Function
    ''' <summary>
    ''' Turns one CSV line into rows. When the store comes from the CSV (item 2 flag 1), one row is
    ''' made. Otherwise one row is made per selected store, with the store code preset from
    ''' gintTenpo, so 10 lines and 3 stores give 30 rows. Each row grows gudtBAIHN by one with ReDim
    ''' Preserve.
    ''' </summary>
    Private Function FncCSV_Data_処理(ByVal strData As String) As Boolean
        FncCSV_Data_処理 = True
        If gudt項目Data(2).intFlag = 1 Then
            gintLine = gintLine + 1
            ReDim Preserve gudtBAIHN(gintLine)
            Call SubgudtBAIHN_New(gintLine)
            FncCSV_Data_処理 = FncCSV_Data_処理_Go(strData)
        Else
            Dim Index As Integer
            For Index = 1 To gintTenpo_max
                gintLine = gintLine + 1
                ReDim Preserve gudtBAIHN(gintLine)
                Call SubgudtBAIHN_New(gintLine)
                ' Set before parsing. With item 2 flag 0 the column loop never touches the store,
                ' so this value stays.
                gudtBAIHN(gintLine).mintTENPO = gintTenpo(Index)
                Call FncCSV_Data_処理_Go(strData)
            Next
        End If
    End Function

    ''' <summary>
    ''' Fills one row. Values typed on screen go in first (items 3, 5 and 4 when their flag is 0).
    ''' Then each CSV column is matched to the items whose flag is 1 and whose 1-based intColam
    ''' equals that column, and each match is validated and stored. Next the name-record check runs,
    ''' and for a row that is still clean, gobjBAIHN.FncJAN_Chk decides mblnNew. Finally the row is
    ''' counted as OK or NG.
    ''' </summary>
    Private Function FncCSV_Data_処理_Go(ByVal strData As String) As Boolean
        FncCSV_Data_処理_Go = True
        Dim intI As Integer
        Dim intj As Integer
        Dim int項目数 As Integer

        int項目数 = 11

        With gudtBAIHN(gintLine)
            If gudt項目Data(3).intFlag = 0 Then
                ' The text converts implicitly to Integer; FncCSV検索処理 has already required a value
                ' here.
                .mintCD = txt売変.Text
            End If

            If gudt項目Data(5).intFlag = 0 Then
                .mstrName = txt売変名.Text
            End If

            If gudt項目Data(4).intFlag = 0 Then
                ' Slashes are removed before the implicit conversion, so a date typed as four, two
                ' and two digits with slashes becomes an eight-digit integer.
                .mintSDate = Replace(Txt開始日付.Text, "/", "")
            End If
        End With
        Dim strDatas() As String = Split(strData, ",")

        ' The outer loop walks the CSV columns, so items are handled in column order, not item
        ' order. This is why the product and start-date columns must come before the price
        ' columns: the price conversion reads the tax values and the start date already stored for
        ' the row. A column value of 1 in intColam reads strDatas(0).
        For intI = 0 To gintMax_colam - 1
            For intj = 2 To int項目数
                If gudt項目Data(intj).intFlag = 1 Then
                    If gudt項目Data(intj).intColam = intI + 1 Then
                        If FncCSV_Data_Check_Main(gintLine, intj, strDatas(intI).Trim) = True Then
                        Else
                            FncCSV_Data_処理_Go = False
                            Exit For
                        End If
                    End If
                End If
            Next
            If FncCSV_Data_処理_Go = False Then Exit For
        Next
        ' A row with errors keeps the mblnNew True set by SubgudtBAIHN_New; Fnc実行処理_BAIHN_Main
        ' never writes such a row.
        If FncBAIHN_Check(gintLine) = True Then
            With gobjBAIHN
                .mintKaisya = gintIni会社
                .mintTenpo = gudtBAIHN(gintLine).mintTENPO
                .mintCd = gudtBAIHN(gintLine).mintCD
                .mlngJAN = gudtBAIHN(gintLine).mlngJAN
                ' mblnNew decides whether Fnc実行処理_BAIHN_Main handles the row under insert mode
                ' (True) or update mode (False).
                gudtBAIHN(gintLine).mblnNew = .FncJAN_Chk()
            End With
        End If

        With gudtBAIHN(gintLine)
            If .mintERR = 0 Then
                gintOK_Co = gintOK_Co + 1
            Else
                gintNG_Co = gintNG_Co + 1
            End If
        End With

        ' The labels refresh only when gintLine is a multiple of 100, such as rows 100 and 200;
        ' FncCSV読込処理_Go writes the final totals.
        If gintLine Mod 100 = 0 Then
            lblOK_Co.Text = Format(gintOK_Co, "#,##0")
            lblNG_Co.Text = Format(gintNG_Co, "#,##0")
            lblOK_Co.Refresh()
            lblNG_Co.Refresh()
        End If

    End Function

    ''' <summary>
    ''' Validates one field for item intXml and either stores it or marks the row. The checks run in
    ''' the order empty, numeric, zero, size. The first failure sets the error flag (pseudo-item 90)
    ''' and appends the item name with the suffix (No), (N), (Z) or (B) (pseudo-item 91), matching
    ''' the legend in the report header; the value is then not stored. The function returns True in
    ''' every case, because errors are kept on the row.
    ''' </summary>
    Private Function FncCSV_Data_Check_Main(ByVal intLine As Integer, ByVal intXml As Integer, ByVal strData As String) As Boolean
        FncCSV_Data_Check_Main = True
        Dim strName As String
        Dim intNumeric As Integer
        Dim intZero As Integer
        Dim intByte As Integer

        strName = gudt項目Data(intXml).strName.Trim
        intNumeric = gudt項目Data(intXml).intNumeric
        intZero = gudt項目Data(intXml).intZero
        intByte = gudt項目Data(intXml).intByte
        '未入力ＣＨＥＣＫ
        If strData = Nothing Then
            ' Also reached for an empty field, since comparing a string to Nothing in VB is true
            ' for "".
            Call FncCSV_Data_Set(intLine, 90, "1")
            Call FncCSV_Data_Set(intLine, 91, strName & "(No)")
        Else
            '数値チェック
            If FncNumeric_check(strData, intNumeric) = True Then
                '0チェック
                If FncZero_check(strData, intZero, intNumeric) = True Then
                    'バイトチェック
                    If FncByte_check(strData, intByte, intNumeric) = True Then
                        Call FncCSV_Data_Set(intLine, intXml, strData)
                    Else
                        Call FncCSV_Data_Set(intLine, 90, "1")
                        Call FncCSV_Data_Set(intLine, 91, strName & "(B)")
                    End If
                Else
                    Call FncCSV_Data_Set(intLine, 90, "1")
                    Call FncCSV_Data_Set(intLine, 91, strName & "(Z)")
                End If
            Else
                Call FncCSV_Data_Set(intLine, 90, "1")
                Call FncCSV_Data_Set(intLine, 91, strName & "(N)")
            End If
        End If
    End Function

    ''' <summary>
    ''' Only items marked numeric (intNumeric = 1) are tested with IsNumeric; for other items any
    ''' text passes.
    ''' </summary>
    Private Function FncNumeric_check(ByVal strData As String, ByVal intNumeric As Integer) As Boolean
        FncNumeric_check = True
        If intNumeric = 1 Then
            If IsNumeric(strData) = True Then
            Else
                FncNumeric_check = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Applies only to numeric items with intZero = 1. The value is converted with CLng first, so
    ''' "0.4" rounds to 0 and is rejected.
    ''' </summary>
    Private Function FncZero_check(ByVal strData As String, ByVal intZero As Integer, ByVal intNumeric As Integer) As Boolean
        FncZero_check = True
        If intNumeric = 1 Then
            If intZero = 1 Then
                If CLng(strData) = 0 Then FncZero_check = False
            End If
        End If
    End Function

    ''' <summary>
    ''' For text items the limit is a Shift_JIS byte count, in which a full-width character counts
    ''' as two bytes, so the default 50-byte name holds 25 full-width characters. For numeric items
    ''' intByte is a digit count: 8 allows up to 99999999 and 5 up to 99999.
    ''' </summary>
    Private Function FncByte_check(ByVal strData As String, ByVal intByte As Integer, ByVal intnumeric As Integer) As Boolean
        FncByte_check = True
        Dim intByteNo As Integer
        If intnumeric = 0 Then
            intByteNo = Encoding.GetEncoding("Shift_JIS").GetByteCount(strData)
            If intByteNo > intByte Then FncByte_check = False
        Else
            Dim lngMax As Long
            ' 10 ^ intByte yields a Double, which is converted to Long on assignment.
            lngMax = (10 ^ intByte) - 1
            If CLng(strData) > lngMax Then FncByte_check = False
        End If
    End Function

    ''' <summary>
    ''' Stores a validated value in its row field by item number and runs the checks for that item.
    ''' Items below 90 take their name and check flag from gudt項目Data; 90 and 91 are pseudo-items
    ''' used only to mark an error and to append text. Each error appends "," and a description to
    ''' mstrErr, which starts as a single space, so with the default name a missing store 12 gives "
    ''' ,店舗(12)".
    ''' </summary>
    Private Function FncCSV_Data_Set(ByVal intLine As Integer, ByVal intXml As Integer, ByVal strData As String) As Boolean
        FncCSV_Data_Set = True
        Dim strName As String = ""
        Dim intCheck As Integer = 1
        If intXml < 90 Then
            strName = gudt項目Data(intXml).strName.Trim
            intCheck = gudt項目Data(intXml).intCheck
        End If
        With gudtBAIHN(intLine)
            Select Case intXml
                Case 2
                    .mintTENPO = strData.Trim
                    ' With intCheck 1 the store must exist in gdtbTenpo; store 0 passes
                    ' FncTenpo_Check without a lookup.
                    If intCheck = 1 Then
                        If FncTenpo_Check(.mintTENPO) = False Then
                            .mintERR = 1
                            .mstrErr = .mstrErr & "," & strName & "(" & gudtBAIHN(intLine).mintTENPO & ")"
                        End If
                    End If
                Case 3
                    .mintCD = strData.Trim
                Case 4
                    .mintSDate = strData.Trim
                    ' The date is always checked, whatever intCheck says.
                    If FncDate_Check(.mintSDate) = False Then
                        .mintERR = 1
                        .mstrErr = .mstrErr & "," & strName & "(" & gudtBAIHN(intLine).mintSDate & ")"
                    End If
                Case 5
                    .mstrName = strData.Trim
                Case 6
                    ' If fncSyohn_Check_NoDelete does not find the product and intCheck is 1, the
                    ' row is marked in error. If it finds the product, the tax class and tax
                    ' number are reset to 1. When any price is not taken from the CSV, the product
                    ' record fills those prices and supplies its tax class. Tax class 9 defers to
                    ' the product's department: a found department supplies its tax class, and a
                    ' missing one gives 1. The tax number comes from the department when it is
                    ' found and otherwise stays 1.
                    .mlngJAN = strData.Trim
                    With gobjSyohn
                        .mintKaisya = gintIni会社
                        .mintTenpo = gudtBAIHN(intLine).mintTENPO
                        .mlngCd = gudtBAIHN(intLine).mlngJAN
                        If .fncSyohn_Check_NoDelete() = False Then
                            If intCheck = 1 Then
                                gudtBAIHN(intLine).mintERR = 1
                                gudtBAIHN(intLine).mstrErr = gudtBAIHN(intLine).mstrErr & "," & strName & "(" & gudtBAIHN(intLine).mlngJAN & ")"
                            End If
                        Else
                            mintTaxKubn = 1
                            mintTaxNo = 1
                            Call .sub商品_Clear_All()
                            .mudtSYOHN(0).mintKAISYA = gintIni会社
                            .mudtSYOHN(0).mintTENPO = gudtBAIHN(intLine).mintTENPO
                            .mudtSYOHN(0).mlngCD = gudtBAIHN(intLine).mlngJAN
                            ' With all four prices taken from the CSV, no product record is read
                            ' and the tax class and number stay 1. No price conversion runs in
                            ' that case anyway, since each conversion needs its counterpart to be
                            ' missing from the CSV.
                            If gudt項目Data(7).intFlag = 0 Or gudt項目Data(8).intFlag = 0 _
                            Or gudt項目Data(9).intFlag = 0 Or gudt項目Data(10).intFlag = 0 Then
                                If .fnc商品_get() = True Then
                                    If gudt項目Data(7).intFlag = 0 Then
                                        gudtBAIHN(intLine).mdecUkins = .mudtSYOHN(0).mdecUKINS
                                    End If
                                    If gudt項目Data(8).intFlag = 0 Then
                                        gudtBAIHN(intLine).mdecDkins = .mudtSYOHN(0).mdecDKINS
                                    End If
                                    If gudt項目Data(9).intFlag = 0 Then
                                        gudtBAIHN(intLine).mdecUkin = .mudtSYOHN(0).mdecUKIN
                                    End If
                                    If gudt項目Data(10).intFlag = 0 Then
                                        gudtBAIHN(intLine).mdecDkin = .mudtSYOHN(0).mdecDKIN
                                    End If
                                    mintTaxKubn = .mudtSYOHN(0).mintURITAX
                                    With gobjBUMON
                                        Call .sub部門_Clear_All()
                                        .mudtBUMON(0).mintKAISYA = gintIni会社
                                        .mudtBUMON(0).mintCD = gobjSyohn.mudtSYOHN(0).mintBUMON
                                        If .fnc部門_get() = True Then
                                            mintTaxNo = .mudtBUMON(0).mintTAXNO
                                            If mintTaxKubn = 9 Then
                                                mintTaxKubn = .mudtBUMON(0).mintURITAX
                                            End If
                                        Else
                                            If mintTaxKubn = 9 Then
                                                mintTaxKubn = 1
                                            End If
                                        End If
                                    End With
                                End If
                            End If
                        End If
                    End With
                ' Items 7 and 9 form a pair, as do items 8 and 10, and the default labels mark 7
                ' and 8 as tax-included. When only one item of a pair comes from the CSV,
                ' FncTaxSyori computes the other from the row's start date and the tax values from
                ' the product step. Items 7 and 8 pass blnIN False; items 9 and 10 pass True.
                Case 7
                    .mdecUkins = strData.Trim
                    If gudt項目Data(9).intFlag = 0 Then
                        gudtBAIHN(intLine).mdecUkin = FncTaxSyori(.mintSDate, mintTaxNo, mintTaxKubn, mintHasu, False, .mdecUkins)
                    End If
                Case 8
                    .mdecDkins = strData.Trim
                    If gudt項目Data(10).intFlag = 0 Then
                        gudtBAIHN(intLine).mdecDkin = FncTaxSyori(.mintSDate, mintTaxNo, mintTaxKubn, mintHasu, False, .mdecDkins)
                    End If
                Case 9
                    .mdecUkin = strData.Trim
                    If gudt項目Data(7).intFlag = 0 Then
                        gudtBAIHN(intLine).mdecUkins = FncTaxSyori(.mintSDate, mintTaxNo, mintTaxKubn, mintHasu, True, .mdecUkin)
                    End If

                Case 10
                    .mdecDkin = strData.Trim
                    If gudt項目Data(8).intFlag = 0 Then
                        gudtBAIHN(intLine).mdecDkins = FncTaxSyori(.mintSDate, mintTaxNo, mintTaxKubn, mintHasu, True, .mdecDkin)
                    End If
                Case 11
                    ' A nonzero value makes Fnc実行処理_BAIHN_GO delete the detail without inserting
                    ' it again.
                    .mintDelete = strData.Trim
                Case 90
                    .mintERR = 1
                Case 91
                    .mstrErr = .mstrErr & "," & strData
            End Select
        End With
    End Function

    ''' <summary>
    ''' Converts a price between its two tax forms. Tax class 2, or a missing tax record, returns
    ''' the input unchanged. The rate is mdecRITU1 when the record's mintZDATE is 0 or later than
    ''' the start date, otherwise mdecRITU2. So with mintZDATE set to a date D, rows starting before
    ''' D use the first rate and rows starting on or after D use the second. With blnIN True the
    ''' value goes in as mdecTAXOutData through subTAXIN and mdecTAXInData comes back; with False it
    ''' runs the other way through subTAXOut. mintInKeta is always 0, and mintInType carries
    ''' mintHasu.
    ''' </summary>
    Private Function FncTaxSyori(ByVal intDate As Integer, ByVal intTaxNo As Integer, ByVal intTaxKubn As Integer, ByVal intHasu As Integer, ByVal blnIN As Boolean, ByVal decSouData As Decimal) As Decimal
        FncTaxSyori = decSouData
        '消費税が「非課税」以外
        If intTaxKubn <> 2 Then
            '消費税率（１・2）とマスターテーブルの日付（"0"orIN-DATE</"IN-DATE)の比較
            With gobjTaxmf
                Dim decTAX As Decimal
                .mintKAISYA = gintIni会社
                .mintCD = intTaxNo
                If .fncTAXMF_Check = True Then
                    If .mintZDATE = 0 _
                    Or .mintZDATE > intDate Then
                        decTAX = .mdecRITU1
                    Else
                        decTAX = .mdecRITU2
                    End If
                    If blnIN = True Then
                        With gobj共通TAX
                            .mdecTAXOutData = decSouData
                            .mintInType = intHasu
                            .mintInKeta = 0
                            .mintTAX = decTAX
                            .subTAXIN()
                            FncTaxSyori = gobj共通TAX.mdecTAXInData
                        End With
                    Else
                        With gobj共通TAX
                            .mdecTAXInData = decSouData
                            .mintInType = intHasu
                            .mintInKeta = 0
                            .mintTAX = decTAX
                            .subTAXOut()
                            FncTaxSyori = gobj共通TAX.mdecTAXOutData
                        End With
                    End If
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Resets a new slot. mstrErr starts as one space, and mblnNew starts True, so a row counts as
    ''' new unless FncJAN_Chk says otherwise.
    ''' </summary>
    Private Sub SubgudtBAIHN_New(ByVal intLine As Integer)
        With gudtBAIHN(intLine)
            ' The physical CSV line comes from gintCSVLine, which FncCSV読込処理_Go sets before the
            ' row is parsed.
            .mintCSVLine = gintCSVLine
            .mintKAISYA = 0
            .mintTENPO = 0
            .mintCD = 0
            .mstrName = ""
            .mintSDate = 0
            .mdecDkins = 0
            .mdecUkins = 0
            .mdecDkin = 0
            .mdecUkin = 0
            '新規区分
            .mblnNew = True
            .mintERR = 0
            .mstrErr = " "
        End With
    End Sub

#End Region

#Region "XML 画面定義情報読込処理"
    ''' <summary>
    ''' Loads the definition from the startup folder; if the file is missing, subXML_NoFile first
    ''' creates it with defaults. Any failure while deserializing or converting shows message 90 and
    ''' closes the form, which Shown detects through IsDisposed.
    ''' </summary>
    Private Sub subXml_画面定義_Read()
        '2013/10/17 頭文字「\」の分追加
        mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File

        If System.IO.File.Exists(mstrXml画面定義_File) Then

            Dim sr As New System.IO.StreamReader(mstrXml画面定義_File, Shift_JIS)

            Try
                ' Deserialize returns Object, which is converted to XmlData on assignment.
                mXml画面定義 = serializer.Deserialize(sr)
                sr.Close()
                Call subXml_to_項目Data()
            Catch ex As Exception
                If gobjCommDB.FncGET_MSG(90, 90) = True Then
                    MsgBox(gobjCommDB.mstrMsg_1)
                End If
                sr.Close()
                Me.Close()
            End Try

        Else

            Call subXML_NoFile()
            Call subXml_to_項目Data()

        End If

    End Sub
    ''' <summary>
    ''' Writes the default definition so that later runs and the edit form can find it. Each item
    ''' line holds dummy, name, flag, column, check, numeric, zero and bytes, which sub各項目定義変換処理
    ''' reads as fields 0 to 7. The store line, for example, takes the store from CSV column 1,
    ''' checks it against the store table, requires a nonzero number and allows five digits. With
    ''' these defaults the kind and header flags are both 1, so the first two CSV lines are skipped,
    ''' and the highest column is 10.
    ''' </summary>
    Private Sub subXML_NoFile()
        mXml画面定義.Xml名称 = "Dummy," & "    " & "予約売変CSV取込オリジナル,Flag,col,Check,Num,Zero,Byte,,"
        mXml画面定義.Xmlタイトル = "Dummy," & " 予約売変ＣＳＶ取込  処理,0001,014,00000,000,0000,0000,,"
        mXml画面定義.Xml種別 = "Dummy," & "                             ,0001,000,00000,000,0000,0000,,"
        mXml画面定義.Xmlヘダー = "Dummy," & "                   予約売変,0001,000,00000,000,0000,0000,,"
        mXml画面定義.Xml店舗 = "Dummy," & "                         店舗,0001,001,00001,001,0001,0005,,"
        mXml画面定義.Xml売変 = "Dummy," & "               売価変更コード,0001,002,00001,001,0001,0003,,"
        mXml画面定義.Xml開始日 = "Dummy," & "                  　 開始日,0001,003,00000,001,0001,0008,,"
        mXml画面定義.Xml売変名 = "Dummy," & "               予約売変名称,0001,004,00000,000,0000,0050,,"
        mXml画面定義.Xml商品 = "Dummy," & "          　             商品,0001,005,00001,001,0000,0014,,"
        mXml画面定義.Xml売価込 = "Dummy," & "      　       売価(税込み),0001,006,00000,001,0000,0008,,"
        mXml画面定義.Xml原価込 = "Dummy," & "        　     原価(税込み),0001,007,00000,001,0000,0008,,"
        mXml画面定義.Xml売価 = "Dummy," & "    　      　     　  　売価,0001,008,00000,001,0000,0008,,"
        mXml画面定義.Xml原価 = "Dummy," & "      　      　   　　  原価,0001,009,00000,001,0000,0008,,"
        mXml画面定義.Xml削除 = "Dummy," & "                         削除,0001,010,00000,001,0000,0001,,"

        ' The names in fields 1 to 11 become the titles of the error CSV. The legend explains the
        ' suffixes appended by FncCSV_Data_Check_Main and FncBAIHN_Check, and the trailing empty
        ' fields give sub帳票ヘッダー項目定義変換処理 the indices up to 30 that it reads.
        mXml画面定義.Xml帳票ヘッダーA = _
        "Dummy,ライン,店舗,コード,開始日,商品,売価(税込),原価(税込),売価,原価,名称,エラー内容 (No)=NULL(N)=Numeric(Z)=Zero(B)=Byte(差異)=予約売変条件差異,削除,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xmlプリンター = ""

        ' False overwrites any existing file.
        Dim sw As New System.IO.StreamWriter(mstrXml画面定義_File, False, Shift_JIS)
        serializer.Serialize(sw, mXml画面定義)
        sw.Close()
    End Sub

    '
    Public Sub subXml_to_項目Data()
        ' Splits each definition line into globals: the title texts, the kind and header flags
        ' (field 2) and the kind text (field 1), one gudt項目Data slot per item, and the
        ' report-header names. It then labels the three on-screen inputs with their item names.
        Dim strData As String()
        '
        gudt項目Data(0).intColam = 14
        '
        strData = Split(mXml画面定義.Xml名称, ",")
        gstrMT0585Title = strData(1).Trim
        '
        strData = Split(mXml画面定義.Xmlタイトル, ",")
        gHeaderTitle = strData(1).Trim
        '
        strData = Split(mXml画面定義.Xml種別, ",")
        ' A field 2 such as "0001" converts implicitly to 1. A non-numeric value throws, which
        ' subXml_画面定義_Read catches when the definition comes from a file.
        gint1LineFlag = strData(2)
        gstr種別 = strData(1).Trim
        strData = Split(mXml画面定義.Xmlヘダー, ",")
        gint2LineFlag = strData(2)
        ' The title line is converted into slot 0, so its column field (14 in the default)
        ' replaces the 14 set at the top and chooses the master that subHome_Key_Down(0) opens.
        ' gintMax_colam is zeroed only after this, so the title's column does not count as a CSV
        ' column.
        strData = Split(mXml画面定義.Xmlタイトル, ",")
        '
        Call sub各項目定義変換処理(strData, 0)
        '
        gintMax_colam = 0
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
        '
        strData = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
        Call sub帳票ヘッダー項目定義変換処理(strData, 0)

        gstrPrinterNm = mXml画面定義.Xmlプリンター
        '----------------------------
        lbl売変.Text = gudt項目Data(3).strName
        lbl売変名.Text = gudt項目Data(5).strName
        lbl開始日付.Text = gudt項目Data(4).strName
    End Sub

    ''' <summary>
    ''' Copies one definition line into item slot intI. The line needs at least eight fields, with
    ''' numeric text in fields 2 to 7. gintMax_colam keeps the highest column among the items read
    ''' from the CSV (flag &gt; 0); it serves both as the minimum field count in the pre-scan and as
    ''' the bound of the column loop in FncCSV_Data_処理_Go.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        gudt項目Data(intI).strDummy = strData(0)
        gudt項目Data(intI).strName = strData(1).Trim
        gudt項目Data(intI).intFlag = strData(2)
        gudt項目Data(intI).intColam = strData(3)
        gudt項目Data(intI).intCheck = strData(4)
        gudt項目Data(intI).intNumeric = strData(5)
        gudt項目Data(intI).intZero = strData(6)
        gudt項目Data(intI).intByte = strData(7)
        If gudt項目Data(intI).intFlag > 0 Then
            If gudt項目Data(intI).intColam > gintMax_colam Then
                gintMax_colam = gudt項目Data(intI).intColam
            End If
        End If
    End Sub
    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)
    End Sub
    ''' <summary>
    ''' Copies fields 1 to 30 into the report-header slot, so the line must have at least 31 fields
    ''' or the indexing fails.
    ''' </summary>
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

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

#Region "Table値設定"
    ''' <summary>
    ''' Must run only once per form, and after Load has given the helpers their connection.
    ''' </summary>
    Private Sub SubDataTable_set()
        Call SubDataTable_Tenpo()
        Call SubDataTable_Tanto()
        Call SubDataTable_BAINM()
    End Sub
    ''' <summary>
    ''' Store table keyed by CD and filled for the company; FncTenpo_Check searches it.
    ''' </summary>
    Private Sub SubDataTable_Tenpo()
        Dim acol(0) As DataColumn
        acol(0) = gdtbTenpo.Columns.Add("CD", GetType(System.Int32))
        gdtbTenpo.PrimaryKey = acol
        With gobjTenpo
            .mintKAISYA = gintIni会社
            .fncSQL_DataTable_Index_Get(gdtbTenpo)
        End With
    End Sub
    ''' <summary>
    ''' Staff table keyed by a 64-bit CD and filled for the company.
    ''' </summary>
    Private Sub SubDataTable_Tanto()
        Dim acol(0) As DataColumn
        acol(0) = gdtbTanto.Columns.Add("CD", GetType(System.Int64))
        gdtbTanto.PrimaryKey = acol
        With gobjTanto
            .mintKAISYA = gintIni会社
            Call .fncSQL_DataTable_Index_Get(gdtbTanto)
        End With
    End Sub
    ''' <summary>
    ''' Code 0 passes without a lookup; any other code must exist in gdtbTenpo.
    ''' </summary>
    Private Function FncTenpo_Check(ByVal intCD As Integer) As Boolean
        FncTenpo_Check = True
        Dim aobj(0) As Object
        If intCD <> 0 Then
            aobj(0) = intCD
            If gdtbTenpo.Rows.Find(aobj) Is Nothing Then
                FncTenpo_Check = False
            End If
        End If
    End Function
    Private Function FncTanto_Check(ByVal lngCD As Long) As Boolean
        FncTanto_Check = True
        Dim aobj(0) As Object
        If lngCD <> 0 Then
            aobj(0) = lngCD
            If gdtbTanto.Rows.Find(aobj) Is Nothing Then
                FncTanto_Check = False
            End If
        End If
    End Function
    ''' <summary>
    ''' 0 passes. Any other value is formatted as "0000/00/00", which turns an eight-digit yyyymmdd
    ''' into a slashed date for IsDate; a value whose two middle digits are 13 gives month 13 and
    ''' fails.
    ''' </summary>
    Private Function FncDate_Check(ByVal intdate As Integer) As Boolean
        FncDate_Check = True
        If intdate <> 0 Then

            If IsDate(Format(intdate, "0000/00/00")) Then
            Else
                FncDate_Check = False
            End If
        End If
    End Function
    Private Function FncTime_Check(ByVal intTime As Integer) As Boolean
        Dim intHH As Integer
        Dim intMM As Integer

        FncTime_Check = True
        intHH = Int(intTime / 10000)
        intMM = Int(intTime / 100 Mod 100)
        '---
        If intTime = 0 _
        Or intTime = 999999 Then
        ElseIf intHH < 24 Then
            If intMM >= 60 Then
                FncTime_Check = False
            End If
        Else
            FncTime_Check = False
        End If
    End Function
#End Region

#Region "対象店舗選択処理"
    ''' <summary>
    ''' Opens the store picker and, when it returns a choice, shows the selected store names joined
    ''' with commas. It then rebuilds gintTenpo from every entry with blnTSEL set, so slots 1 to
    ''' gintTenpo_max hold the chosen codes; three chosen stores fill slots 1 to 3. This rebuild
    ''' also runs when the picker is cancelled, using whatever selection the picker still holds.
    ''' </summary>
    Private Sub btnTenpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTenpo.Click
        Dim intI As Integer
        With gFrm店舗選択
            .gobjcommDB = gobjCommDB
            .mint店舗選択 = 10
            .mintGroup_S = 0
            .mintTenpo_E = 99999
            .gobjcommDB.mbln起動終了No_Log = True
            Call .ShowDialog()
            If .mblnOutFlag = True Then
                Dim strTenpo As String
                strTenpo = ""
                For intI = 0 To .mintTenpo_Max - 1
                    If .mudtTENPO_SET(intI).blnTSEL = True Then
                        strTenpo = strTenpo & .mudtTENPO_SET(intI).strTNM.Trim & ","
                    End If
                Next

                lblTenpoNM.Text = strTenpo
            End If
        End With

        If gFrm店舗選択.mintTenpo_Max = 0 Then
            MsgBox("対象店舗が設定されていません。")
        Else
            With gFrm店舗選択
                gintTenpo_max = 0
                For intI = 0 To .mintTenpo_Max - 1
                    If .mudtTENPO_SET(intI).blnTSEL = True Then
                        gintTenpo_max = gintTenpo_max + 1
                        ' Grows the array so that each new code sits at its own count. Slot 0
                        ' stays empty, matching the 1-based loop in FncCSV_Data_処理.
                        ReDim Preserve gintTenpo(gintTenpo_max)
                        gintTenpo(gintTenpo_max) = .mudtTENPO_SET(intI).intCd
                    End If
                Next
            End With
        End If
    End Sub

#End Region

#Region "テキストボックスクリック時の処理"
    ''' <summary>
    ''' Selects the whole text on a click.
    ''' </summary>
    Private Sub subTextBox_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        CType(sender, TextBox).SelectAll()
    End Sub
#End Region

#Region "PDFファイル出力処理"
    ''' <summary>
    ''' Asks for the PDF file through the same write dialog as the CSV output, starting in the
    ''' configured PDF folder. Returns the dialog status, and F7 opens the report only for status 0.
    ''' </summary>
    Private Function subPDFFile_Out() As Integer
        Dim intStatus As Integer
        '-----------------------------------------------
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"
        gobjCommDB.pfcCSV_Write_Main()
        intStatus = gobjCommDB.mintCSV_Write_Status
        If intStatus = 0 Then
            If gobjCommDB.FncGET_MSG(29, 29) = True Then
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
            End If
            Call CntFP.cntsubFP_Disp(5)
        ElseIf intStatus = 1 Then
            If gobjCommDB.FncGET_MSG(22, 22) = True Then
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
            End If
            Call CntFP.cntsubFP_Disp(5)
        ElseIf intStatus = 2 Then
            If gobjCommDB.FncGET_MSG(23, 23) = True Then
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
            End If
            Call CntFP.cntsubFP_Disp(5)
        Else
            If gobjCommDB.FncGET_MSG(20, 20) = True Then
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
            End If
            Call CntFP.cntsubFP_Disp(5)
        End If
        Return intStatus
        '-----------------------------------------------
    End Function
#End Region

#Region "実行処理"
    ''' <summary>
    ''' Runs on F12. Both check boxes are read into globals, and one transaction is started and
    ''' shared with both helpers. New name records are inserted first and detail rows second, and
    ''' the work commits only if both steps report success; otherwise everything is rolled back. The
    ''' progress maximum is the name count plus gudtBAIHN.Length, which includes the empty slot 0.
    ''' On success the screen returns to idle.
    ''' </summary>
    Private Sub sub実行処理()
        '
        gblnInsert = chkNEW.Checked
        gblnUpdate = chkUPDATE.Checked
        gintBAINM_Max = gdtbBAINM.Rows.Count
        gintBAIHN_Max = gudtBAIHN.Length
        gintBAINM_Co = 0
        gintBAITR_Co = 0

        lblBAINM_Co.Text = "0"
        lblBAIHN_Co.Text = "0"
        lblBAINM_Co.Refresh()
        lblBAIHN_Co.Refresh()

        mtrnOracle = mcnnMate.BeginTransaction
        gobjBAINM.mtrnOracle = mtrnOracle
        gobjBAIHN.mtrnOracle = mtrnOracle

        CntFP.mcntFPintPbar(0) = gintBAINM_Max + gintBAIHN_Max
        CntFP.mcntFPintPbar(1) = 0
        Call CntFP.cntsubFP_Disp(6)

        If Fnc実行処理_BAINM_Main() = True Then
            If Fnc実行処理_BAIHN_Main() = True Then
                mtrnOracle.Commit()
                MsgBox("実行処理を終了しました。")
                Call sub画面初期化()
            Else
                mtrnOracle.Rollback()
                MsgBox("実行中にエラーが発生しました。")
            End If
        Else
            mtrnOracle.Rollback()
            MsgBox("実行中にエラーが発生しました。")
        End If
    End Sub

    ''' <summary>
    ''' Inserts the name records marked NEW, and only when insert mode is on. A failed insert sets
    ''' the result to False, but the loop goes on with the remaining rows, and the counter counts
    ''' attempts rather than successes. Each successful insert is logged with its store and code.
    ''' </summary>
    Private Function Fnc実行処理_BAINM_Main() As Boolean
        Dim intI As Integer
        '
        Fnc実行処理_BAINM_Main = True

        Dim intMax As Integer
        intMax = gdtbBAINM.Rows.Count - 1
        If gblnInsert = True Then
            For intI = 0 To intMax
                CntFP.mcntFPintPbar(1) = intI
                Call CntFP.cntsubFP_Disp(6)
                CntFP.Refresh()
                Dim dro As DataRow
                dro = gdtbBAINM.Rows(intI)
                If dro.Item("NEW") = 1 Then
                    Dim strSQL As String
                    strSQL = ""
                    With gobjBAINM
                        Call .sub予約売価変更名_Clear_All()
                        .mintKaisya = gintIni会社
                        .mintTenpo = dro.Item("TENPO")
                        .mintCd = dro.Item("CD")
                        .mudtBAINM(0).mintSTRDATE = dro.Item("SDATE")
                        .mudtBAINM(0).mstrNM = dro.Item("NM")
                        .mudtBAINM(0).mintTNMTNO = gintIni端末
                        .mudtBAINM(0).mstrPGMID = gstrPGMID
                        Call .SubInsertSQL(strSQL)
                        If .FncSQL_Write_Exec_NO(strSQL) = True Then
                            gobjCommDB.psbログ出力(gstrPGMID & " ,特売登録  ,店舗 : " & Format(.mintTenpo, "#0") & " ,特売番号 : " & Format(.mintCd, "#0") & " ,追加登録しました。")
                        Else
                            Fnc実行処理_BAINM_Main = False
                        End If
                    End With
                    gintBAINM_Co = gintBAINM_Co + 1
                    lblBAINM_Co.Text = Format(gintBAINM_Co, "#0")
                    lblBAINM_Co.Refresh()

                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Writes every row without errors. Insert mode handles rows with mblnNew True and update mode
    ''' handles rows with mblnNew False, so with both boxes checked every clean row is handled once.
    ''' The helper is loaded with the row's key and four prices first. Progress continues after the
    ''' name records by adding gintBAINM_Max. A failure sets the result to False but the loop goes
    ''' on, and the total is logged only when every write succeeded.
    ''' </summary>
    Private Function Fnc実行処理_BAIHN_Main() As Boolean
        Dim intMax As Integer
        Dim intI As Integer
        '
        Fnc実行処理_BAIHN_Main = True
        intMax = gudtBAIHN.Length - 1

        For intI = 1 To intMax
            CntFP.mcntFPintPbar(1) = gintBAINM_Max + intI
            Call CntFP.cntsubFP_Disp(6)
            CntFP.Refresh()
            If gudtBAIHN(intI).mintERR = 0 Then
                With gobjBAIHN
                    ' Reset to a single element so that no values from the previous row remain.
                    ReDim .mudtM(0)
                    .mintKaisya = gintIni会社
                    .mintTenpo = gudtBAIHN(intI).mintTENPO
                    .mintCd = gudtBAIHN(intI).mintCD
                    .mlngJAN = gudtBAIHN(intI).mlngJAN
                    .mudtM(0).intSTRDATE = gudtBAIHN(intI).mintSDate
                    .mudtM(0).decUKINS = gudtBAIHN(intI).mdecUkins
                    .mudtM(0).decDKINS = gudtBAIHN(intI).mdecDkins
                    .mudtM(0).decUKIN = gudtBAIHN(intI).mdecUkin
                    .mudtM(0).decDKIN = gudtBAIHN(intI).mdecDkin
                    .mintTNMTNO = gintIni端末
                    .mstrPGMID = gstrPGMID

                    If gblnInsert = True Then
                        If gudtBAIHN(intI).mblnNew = True Then
                            If Fnc実行処理_BAIHN_Sub(intI) = False Then Fnc実行処理_BAIHN_Main = False
                        End If
                    End If
                    If gblnUpdate = True Then
                        If gudtBAIHN(intI).mblnNew = False Then
                            If Fnc実行処理_BAIHN_Sub(intI) = False Then Fnc実行処理_BAIHN_Main = False
                        End If
                    End If
                    '----------------------------------
                    If gintBAITR_Co Mod 100 = 0 Then
                        ' The check runs after every clean row, so the label refreshes whenever
                        ' the counter is a multiple of 100, including 0 before anything has been
                        ' written.
                        lblBAIHN_Co.Text = Format(gintBAITR_Co, "#,##0")
                        lblBAIHN_Co.Refresh()
                    End If
                End With
            End If
        Next
        lblBAIHN_Co.Text = Format(gintBAITR_Co, "#,##0")
        lblBAIHN_Co.Refresh()
        If Fnc実行処理_BAIHN_Main = True Then
            gobjCommDB.psbログ出力(gstrPGMID & " ,特売登録ＴＲに  ," & Format(gintBAITR_Co, "#0") & " 件追加登録しました。")
        End If
    End Function

    ''' <summary>
    ''' The attempt is counted before it runs, so gintBAITR_Co includes failed writes.
    ''' </summary>
    Private Function Fnc実行処理_BAIHN_Sub(ByVal intI As Integer) As Boolean
        '-------------------
        Fnc実行処理_BAIHN_Sub = True
        gintBAITR_Co = gintBAITR_Co + 1
        If Fnc実行処理_BAIHN_GO(intI) = True Then
            '--------新規追加
        Else
            '----------------エラー
            Fnc実行処理_BAIHN_Sub = False
        End If
    End Function

    ''' <summary>
    ''' Deletes any existing detail for the key loaded into gobjBAIHN, then inserts the new detail
    ''' unless the row's delete flag is nonzero. A row with delete flag 1 therefore only removes,
    ''' while a row with 0 replaces. Both statements run inside the shared transaction, and a failed
    ''' delete skips the insert.
    ''' </summary>
    Private Function Fnc実行処理_BAIHN_GO(ByVal intI As Integer) As Boolean

        Fnc実行処理_BAIHN_GO = True

        With gobjBAIHN
            .mstrSQL = ""

            Call .SubCSV_Delate_SQL()
            If .FncSQL_Write_Exec_NO() = True Then
                If gudtBAIHN(intI).mintDelete = 0 Then
                    .mstrSQL = ""
                    Call .SubCSV_Insert_SQL()
                    If .FncSQL_Write_Exec_NO() = True Then
                        '-----
                    Else
                        '--------------エラー
                        Fnc実行処理_BAIHN_GO = False
                    End If
                End If
            Else
                '--------------エラー
                Fnc実行処理_BAIHN_GO = False
            End If
        End With
    End Function

#End Region

    ''' <summary>
    ''' Returns the screen to idle. It clears the file, the counts, the inputs and the store names.
    ''' The store button shows only when the store is not read from the CSV, and each of the three
    ''' inputs is enabled only when its flag is 0. The kind and header lines are described, and the
    ''' store picker's selection is cleared. The idle keys (1, 3, 9, 11, 13, 17, 21) are set before
    ''' the message and the progress bar are cleared.
    ''' </summary>
    Public Sub sub画面初期化()
        If gudt項目Data(2).intFlag = 1 Then
            btnTenpo.Visible = False
            lblTenpoNM.Visible = False
        End If

        lblTiTle.Text = gstrMT0585Title.Trim

        If gint1LineFlag = 1 Then
            If gstr種別 = "" Then
                lbl種別.Text = "種別の行があります。"
            Else
                lbl種別.Text = "種別の行があります。種別は : " & gstr種別 & " です。 "
            End If
        Else
            lbl種別.Text = "種別の行はありません。"
        End If

        If gint2LineFlag = 1 Then
            lblヘッド.Text = "ヘッドの行があります。"
        Else
            lblヘッド.Text = "ヘッドの行はありません。"
        End If


        txtCSV_File.Text = ""
        lblRead_Co.Text = ""
        lblOK_Co.Text = ""
        lblNG_Co.Text = ""
        '
        lblTenpoNM.Text = ""
        lblBAINM_Co.Text = ""
        lblBAIHN_Co.Text = ""
        txt売変.Text = ""
        txt売変名.Text = ""
        Txt開始日付.Text = ""
        lblBAIHN_Co.Text = ""
        '
        btnTenpo.Visible = True
        lblTenpoNM.Visible = True
        If gudt項目Data(2).intFlag = 1 Then
            btnTenpo.Visible = False
            lblTenpoNM.Visible = False
        End If
        txt売変.Enabled = True
        txt売変名.Enabled = True
        Txt開始日付.Enabled = True
        If gudt項目Data(3).intFlag = 1 Then
            txt売変.Enabled = False
        End If
        If gudt項目Data(5).intFlag = 1 Then
            txt売変名.Enabled = False
        End If
        If gudt項目Data(4).intFlag = 1 Then
            Txt開始日付.Enabled = False
        End If
        ' Clears the picker's selection, so the next F11 requires a fresh store selection when the
        ' store is not in the CSV.
        gFrm店舗選択.mstr名称 = "対象店舗自由"
        gFrm店舗選択.subProc_Ｇ全解除()
        btnTenpo.Enabled = True
        '-----------------------------------------------
        Fkey(1) = True
        Fkey(3) = True
        Fkey(5) = False
        Fkey(6) = False
        Fkey(7) = False
        Fkey(8) = False
        Fkey(10) = False
        Fkey(9) = True
        Fkey(11) = True
        Fkey(12) = False
        Fkey(13) = True
        Fkey(17) = True
        Fkey(21) = True
        '
        Call subFkey_Function()
        '
        CntFP.mcntFPstrMsg = ""
        Call CntFP.cntsubFP_Disp(5)
        '
        CntFP.mcntFPintPbar(0) = 0
        CntFP.mcntFPintPbar(1) = 0
        Call CntFP.cntsubFP_Disp(6)
        '
    End Sub


#Region "XMLstructure"
    ''' <summary>
    ''' Layout of the definition file. XmlSerializer uses the public field names as element names,
    ''' so renaming a field stops existing files from filling it. Each field holds one
    ''' comma-separated line in the format that subXml_to_項目Data reads.
    ''' </summary>
    Public Structure XmlData
        Public Xml名称 As String
        Public Xmlタイトル As String
        Public Xml種別 As String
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
        Public Xml帳票ヘッダーA As String
        Public Xmlプリンター As String
    End Structure
#End Region

End Class
