''' <summary>
''' Prints an error list from the global array gudtBAIHN through the ActiveReports event cycle.
''' DataInitialize registers the fields, fills the header values and sets the progress maximum.
''' FetchData then walks the array one element per call using mintI. It hides the detail for element
''' 0 and for elements whose mintERR is 0, and ends the data once the index passes the last element.
''' Detail_Format bookmarks each row and stripes visible rows using the counter i, which
''' DataInitialize resets.
''' </summary>
Public Class RptMT0585_Out

    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Holds the next gudtBAIHN index to fetch, and keeps its value across FetchData calls.
    ''' </summary>
    Private mintI As Integer = 0
    Private i As Integer = 1
    Private mintGyo As Integer
    ''' <summary>
    ''' This is read when the report object is constructed, so gudtBAIHN must already be filled by
    ''' then.
    ''' </summary>
    Private mintDataMax As Integer = gudtBAIHN.Length
    Private mintMaxPage As Integer
    Private mintPage As Integer
    Private mbln1LinePrint As Boolean
    Private mintSeq As Integer
    Private mintTenpo As Integer
    Private mintInitFlag As Integer

    Private Sub RptMT0585_Out_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        ' With a total-page setting of 1, the total-page box sums over the whole report, and the
        ' per-page number and its label are hidden.
        If gintIniTotalPage = 1 Then
            Label6.Left = 9.66
            Me.txtTotalPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
            txtPage.Visible = False
            Label5.Visible = False

        End If

        ' FetchData and the header code below write to fields by these names, so they must be
        ' added first.
        Me.Fields.Add("PGMID")
        Me.Fields.Add("VER")
        Me.Fields.Add("SEQ")
        Me.Fields.Add("HDATE")
        Me.Fields.Add("TITLE")
        Me.Fields.Add("LINE")
        Me.Fields.Add("TENPO")
        Me.Fields.Add("CD")
        Me.Fields.Add("SDATE")
        Me.Fields.Add("NM")
        Me.Fields.Add("JAN")
        Me.Fields.Add("UKINS")
        Me.Fields.Add("DKINS")
        Me.Fields.Add("UKIN")
        Me.Fields.Add("DKIN")
        Me.Fields.Add("ERR")


        i = 0
        mintPage = 0 'ページ目
        mintGyo = 0  '切り替わり行

        '１行目印字フラグON
        mbln1LinePrint = True

        'タイトルの設定
        SubHead_set()

        '帳票タイトルを設定
        Me.Fields("TITLE").Value = gHeaderTitle & "エラーリスト"

        Me.Fields("PGMID").Value = gstrPGMID
        Me.Fields("VER").Value = gstrVER
        ' The format always shows at least one digit and uses no group separators.
        Me.Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")

        'HEAD日付
        Me.Fields("HDATE").Value = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")

        '印刷情報
        gcntFP.mcntFPintPbar(0) = mintDataMax
    End Sub

    Private Sub RptMT0585_Out_FetchData(ByVal sender As System.Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        ' With Length 3, fetches for indices 0 to 2 produce rows and the fourth fetch ends the
        ' data; an empty array ends on the first fetch.
        If mintI > mintDataMax - 1 Then
            eArgs.EOF = True
            Exit Sub
        End If

        ' Hidden elements still use up a fetch, so element 0 never prints.
        If mintI = 0 Or gudtBAIHN(mintI).mintERR = 0 Then
            Me.Detail.Visible = False
        Else
            Me.Detail.Visible = True
            Me.Fields("LINE").Value = Format(gudtBAIHN(mintI).mintCSVLine, "#0")
            Me.Fields("TENPO").Value = Format(gudtBAIHN(mintI).mintTENPO, "#0")
            Me.Fields("CD").Value = Format(gudtBAIHN(mintI).mintCD, "#0")
            ' An eight-digit yyyymmdd integer gets slashes after its fourth and sixth digits.
            Me.Fields("SDATE").Value = Format(gudtBAIHN(mintI).mintSDate, "0000/00/00")
            Me.Fields("JAN").Value = Format(gudtBAIHN(mintI).mlngJAN, "#0")
            Me.Fields("NM").Value = gudtBAIHN(mintI).mstrName
            ' Amounts get thousands separators, so 1234567 becomes "1,234,567".
            Me.Fields("UKINS").Value = Format(gudtBAIHN(mintI).mdecUkins, "#,##0")
            Me.Fields("DKINS").Value = Format(gudtBAIHN(mintI).mdecDkins, "#,##0")
            Me.Fields("UKIN").Value = Format(gudtBAIHN(mintI).mdecUkin, "#,##0")
            Me.Fields("DKIN").Value = Format(gudtBAIHN(mintI).mdecDkin, "#,##0")
            Me.Fields("ERR").Value = gudtBAIHN(mintI).mstrErr
        End If
        mintI += 1
        ' Index 1 of the progress array receives the count fetched so far, measured against the
        ' maximum set in DataInitialize.
        gcntFP.mcntFPintPbar(1) = mintI
        gcntFP.cntsubFP_Disp(6)

        ' EOF stays False even for hidden elements, so the fetch loop keeps going.
        eArgs.EOF = False
    End Sub


    ''' <summary>
    ''' 行単位の書式制御設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' The bookmark is built from the row's displayed CSV line, store and JAN texts, joined by
        ' backslashes.
        Me.Detail.AddBookmark("CSV_ROW : " & Format(CInt(Me.lblLine.Text), "#0") & "\" & "店舗 : " & Format(CInt(Me.lblTenpo.Text), "#0") & "\" & "商品 : " & Format(CLng(Me.lblJAN.Text), "#0"))

        '１行ずつ白黒する！！
        If i Mod 2 = 0 Then
            Me.Detail.BackColor = System.Drawing.Color.WhiteSmoke
        Else
            Me.Detail.BackColor = System.Drawing.Color.White
        End If

        ' Only shown rows count, so they alternate.
        If Me.Detail.Visible Then i += 1
    End Sub


    ''' <summary>
    ''' サブヘッダー情報セット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SubHead_set()

        ' Every header label is taken from the first element of the header data array.
        Me.lblH01.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm1
        Me.lblH02.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm2
        Me.lblH03.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm3
        Me.lblH04.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm4
        Me.lblH05.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm5
        Me.lblH06.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm6
        Me.lblH07.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm7
        Me.lblH08.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm8
        Me.lblH09.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm9
        Me.lblH10.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm10
        Me.lblh11.Text = gudt帳票ヘッダー項目Data(0).mstrHeaderNm11
    End Sub


End Class
