Imports System.Data.OracleClient

''' <summary>
''' The program's globals: settings read at start, screen definitions, the read entries, and one
''' instance of each master class and dialog.
''' </summary>
Public Module modMT0585
    Public Const gstrPGMID As String = "MT0585"
    Public gstrName As String = "予約売変ＣＳＶ取込"
    Public gstrVER As String = "Ver.1.00"

    Public Structure udt項目Data
        Public strDummy As String
        Public strName As String
        Public intFlag As Integer
        Public intColam As Integer
        Public intCheck As Integer
        Public intNumeric As Integer
        Public intZero As Integer
        Public intByte As Integer
    End Structure

    Public Structure udt帳票ヘッダー項目Data
        Public mstrHeaderNm1, mstrHeaderNm2, mstrHeaderNm3, mstrHeaderNm4, mstrHeaderNm5 As String
        Public mstrHeaderNm6, mstrHeaderNm7, mstrHeaderNm8, mstrHeaderNm9, mstrHeaderNm10 As String
        Public mstrHeaderNm11, mstrHeaderNm12, mstrHeaderNm13, mstrHeaderNm14, mstrHeaderNm15 As String
        Public mstrHeaderNm16, mstrHeaderNm17, mstrHeaderNm18, mstrHeaderNm19, mstrHeaderNm20 As String
        Public mstrHeaderNm21, mstrHeaderNm22, mstrHeaderNm23, mstrHeaderNm24, mstrHeaderNm25 As String
        Public mstrHeaderNm26, mstrHeaderNm27, mstrHeaderNm28, mstrHeaderNm29, mstrHeaderNm30 As String
    End Structure

    ''' <summary>One entry read from the CSV for one store.</summary>
    Public Structure udtBAIHN
        Public mintCSVLine As Integer
        Public mintKAISYA As Integer
        Public mintTENPO As Integer
        Public mintCD As Integer
        Public mstrName As String
        Public mintSDate As Integer
        Public mlngJAN As Long
        Public mdecUkins As Decimal
        Public mdecDkins As Decimal
        Public mdecUkin As Decimal
        Public mdecDkin As Decimal
        Public mintDelete As Integer
        Public mblnNew As Boolean
        Public mintERR As Integer
        Public mstrErr As String
    End Structure

    '画面定義
    Public gudt項目Data(11) As udt項目Data
    Public gudt帳票ヘッダー項目Data(0) As udt帳票ヘッダー項目Data
    Public gstrMT0585Title As String
    Public gHeaderTitle As String
    Public gstr種別 As String
    Public gint1LineFlag As Integer
    Public gint2LineFlag As Integer
    Public gintMax_colam As Integer
    ''' <summary>
    ''' When this is not empty, mFrmRptPrint prints to it in preference to gstrIniプリンター. With both
    ''' empty it prints to the default printer.
    ''' </summary>
    Public gstrPrinterNm As String
    ''' <summary>
    ''' gudt項目Data above and these four control arrays each hold 12 elements, indexes 0 to 11.
    ''' </summary>
    Public glblM(11) As Label
    Public gChkT(11) As CheckBox
    Public gtxtC(11) As TextBox
    Public gchkM(11) As CheckBox

    '読込・実行
    Public gudtBAIHN(0) As udtBAIHN
    ''' <summary>
    ''' Like gudtBAIHN above, gintTenpo starts with a single element, index 0.
    ''' </summary>
    Public gintTenpo(0) As Integer
    Public gintTenpo_max As Integer
    Public gstrCSV_File_Name As String
    Public gstrCSV_File_Co As Integer
    Public gintCSVLine As Integer
    Public gintLine As Integer
    Public gintOK_Co As Integer
    Public gintNG_Co As Integer
    Public gblnInsert As Boolean
    Public gblnUpdate As Boolean
    Public gintBAINM_Max As Integer
    Public gintBAIHN_Max As Integer
    Public gintBAINM_Co As Integer
    Public gintBAITR_Co As Integer
    ''' <summary>
    ''' This chooses what mFrmRptPrint does with the report. 1 shows it on screen, 2 prints it, and
    ''' 3 writes a PDF to gobjCommDB.mstrCSV_Write_File_Name. Any other value runs the report and
    ''' closes without output.
    ''' </summary>
    Public gintPrintType As Integer
    Public gdtbBAINM As New DataTable
    Public gdtbTenpo As New DataTable
    Public gdtbTanto As New DataTable

    '初期設定
    Public gstrAPL_PATH As String
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintInt複数起動 As Integer
    Public gstrIniオラクル As String
    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_READ_PATHLast As String
    Public gintIniCSV_READ_Last As Integer
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String
    Public gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    Public gstrIniプリンター As String
    Public gintIni週開始曜日 As Integer
    Public gintIni下代表示 As Integer
    Public gintIniTotalPage As Integer

    '色
    Public gcolB新規 As Color = Color.LightSkyBlue
    ''' <summary>
    ''' Colors come in B/F pairs, background first and text second, and every text color here is
    ''' black.
    ''' </summary>
    Public gcolF新規 As Color = Color.Black
    Public gcolB削除 As Color = Color.LightSalmon
    Public gcolF削除 As Color = Color.Black
    Public gcolB変更 As Color = Color.PaleGreen
    Public gcolF変更 As Color = Color.Black
    Public gcolB印字 As Color = Color.Khaki
    Public gcolF印字 As Color = Color.Black
    Public gcolBフリー As Color = Color.Lavender
    Public gcolFフリー As Color = Color.Black

    'データベースと共通クラス
    Public mcnnMate As New OracleConnection
    ''' <summary>
    ''' mcnnMate above is created closed. Module fields are set up when the module is first used, so
    ''' each object and dialog here exists once for the whole run and is reused across showings.
    ''' </summary>
    Public gobjCommDB As New clsCommDB
    Public gobjTenpo As New clsTENPO
    Public gobjTanto As New clsTANTO
    Public gobjSystm As New clsSYSTM
    Public gobjSyohn As New clsSYOHN
    Public gobjBAINM As New clsBAINM
    Public gobjBAIHN As New clsBAIHN
    Public gobjMixmt As New clsMIXMT
    Public gobjBUMON As New clsBUMON
    Public gobjTaxmf As New clsTAXMF
    Public gobj共通TAX As New cls共通TAX
    ''' <summary>
    ''' gobjJan, gobjReadFD and gobjWriteFD get no instance here and stay Nothing until assigned.
    ''' </summary>
    Public gobjJan As Object
    Public gobjPassWord As New FrmPassWord
    Public gFrm店舗選択 As New Frm店舗選択
    Public gobjReadFD As OpenFileDialog
    Public gobjWriteFD As SaveFileDialog
    ''' <summary>
    ''' While mFrmRptPrint is open it points this at its own key panel, and it puts the previous
    ''' panel back when it closes.
    ''' </summary>
    Public gcntFP As cntFkeyPanel.cntFkeyPanel

    ''' <summary>The frame of the picker dialogs: lst fills the form, OK and Cancel sit in a panel below it.</summary>
    Public Sub subPicker_Layout(ByVal frm As Form, ByVal lst As Control, ByVal btnOK As Button, ByVal btnCancel As Button)
        ' The panel is added after lst, so it comes later in the Controls collection. WinForms
        ' docks later controls first, so the panel takes the bottom 40 pixels and lst fills only
        ' the space above it. Adding them in the other order would let lst cover the panel.
        Dim pnl As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        btnOK.Text = "OK" : btnOK.SetBounds(140, 6, 90, 28)
        btnCancel.Text = "キャンセル" : btnCancel.SetBounds(240, 6, 90, 28)
        ' A button with a DialogResult closes a modal form when clicked, and as CancelButton it
        ' also answers Esc. OK has no DialogResult, so its Click handler must close the form
        ' itself.
        btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        pnl.Controls.AddRange(New Control() {btnOK, btnCancel})
        frm.Controls.Add(lst) : frm.Controls.Add(pnl)
        ' AcceptButton makes Enter click OK whenever the focused control does not take Enter
        ' itself.
        frm.AcceptButton = btnOK : frm.CancelButton = btnCancel
        frm.ClientSize = New Size(350, 450)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.MinimizeBox = False : frm.MaximizeBox = False : frm.ShowInTaskbar = False
    End Sub
End Module
