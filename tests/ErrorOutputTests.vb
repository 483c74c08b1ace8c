Imports System.Text.RegularExpressions

''' <summary>The error outputs: F8 error CSV, F5 report window, F7 PDF (F6 needs a printer).</summary>
Public Class ErrorOutputTests
    ''' <summary>Starts the program and reads a CSV whose lines 4 (store 3 lacks the product) and 5 (store 9) fail.</summary>
    Private Function ReadWithErrors() As mFrmMT0585
        Dim frm = StartProgram()
        Reply(ChooseFile(CsvFile("TYPE", "店舗,コード,開始日,名称,商品,売価込,原価込,売価,原価,削除",
                                 "1,5,20300101,春,4901234567894,150,100,139,93,0",
                                 "3,5,20300101,春,4901234567894,150,100,139,93,0",
                                 "9,6,20300102,秋,4901234567801,220,110,200,100,0")))
        Press(frm, 11)
        Press(frm, 10)
        Assert.Equal(2, gintNG_Co)
        Return frm
    End Function

    <Fact>
    Public Sub F8_WritesErrorCsv_KeepsFolder_CancelShowsMessage()
        RunUi(Sub()
                  Dim frm = ReadWithErrors()
                  Dim strOut = IO.Path.Combine(TestDir, "OUT", "ERR.csv"), strProposed As String = Nothing
                  IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strOut))
                  Reply(Sub(f)
                            ' The first DropDown-style combo box in the save window is taken as
                            ' the file-name box. It is read before ChooseFile answers.
                            strProposed = AllControls(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text
                            ChooseFile(strOut)(f)
                        End Sub)
                  Press(frm, 8)
                  Assert.Equal("予約売変ＣＳＶ取込処理エラー_MT0585.csv", strProposed)
                  Assert.Equal({"予約売変ＣＳＶ取込処理エラーリスト(MT0585)",
                                "ライン,店舗,コード,名称,開始日,商品,売価(税込),原価(税込),売価,原価,エラー内容 (No)=NULL(N)=Numeric(Z)=Zero(B)=Byte(差異)=予約売変条件差異,",
                                "4,3,5,春,20300101,4901234567894,150,100,139,93, ,商品(4901234567894)",
                                "5,9,6,秋,20300102,4901234567801,220,110,200,100, ,店舗(9),商品(4901234567801)"},
                               IO.File.ReadAllLines(strOut, Text.Encoding.Default))
                  ' The chosen folder is kept as the last write folder.
                  Assert.Equal(IO.Path.GetDirectoryName(strOut), gstrIniCSV_WRITE_PATHLast)
                  Reply(ChooseFile(Nothing))
                  Press(frm, 8)
                  ' A cancelled save leaves the cancel notice on the function-key panel.
                  Assert.Equal("処理を中止しました。", Part(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP").mcntFPstrMsg)
              End Sub)
    End Sub

    <Fact>
    Public Sub F5_ShowsReportPages()
        RunUi(Sub()
                  Dim frm = ReadWithErrors()
                  Dim intPages = -1
                  Reply(Later(Sub(f)
                                  ' The test counts the report window's PictureBox controls as
                                  ' pages; the two error rows must fit on one.
                                  intPages = AllControls(f).OfType(Of PictureBox).Count()
                                  Press(f, 1)
                              End Sub))
                  Press(frm, 5)
                  Assert.Equal(1, intPages)
              End Sub)
    End Sub

    <Fact>
    Public Sub F7_WritesPdfPerPage_CancelWritesNothing()
        RunUi(Sub()
                  Dim frm = ReadWithErrors()
                  Dim strPdf = IO.Path.Combine(TestDir, "ERR.PDF")
                  Reply(ChooseFile(Nothing))
                  Press(frm, 7)
                  ' No PDF may exist after the cancel.
                  Assert.Empty(IO.Directory.GetFiles(TestDir, "*.PDF"))
                  Reply(ChooseFile(strPdf))
                  Press(frm, 7)
                  ' ASCII decoding is enough because PDF keywords are plain text. The \b keeps
                  ' "/Type /Pages", the page tree, out of the count.
                  Dim strPdfText = Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(strPdf))
                  Assert.StartsWith("%PDF", strPdfText)
                  Assert.Equal(1, Regex.Matches(strPdfText, "/Type /Page\b").Count)
              End Sub)
    End Sub

    ''' <summary>Only entries with an error make Detail rows (bookmarks), in order; slot 0 and good entries none.</summary>
    <Fact>
    Public Sub Report_RowsOnlyForErrorEntries()
        RunUi(Sub()
                  ' The program is not started here, so the panel, the database object and the
                  ' entries are set up by hand.
                  gcntFP = New cntFkeyPanel.cntFkeyPanel
                  gobjCommDB = New clsCommDB
                  ReDim gudtBAIHN(3)
                  gudtBAIHN(0).mintERR = 1
                  gudtBAIHN(1) = New udtBAIHN With {.mintCSVLine = 3, .mintTENPO = 1, .mlngJAN = 11, .mintERR = 1, .mstrErr = "x"}
                  gudtBAIHN(2) = New udtBAIHN With {.mintCSVLine = 4, .mintTENPO = 2, .mlngJAN = 22}
                  gudtBAIHN(3) = New udtBAIHN With {.mintCSVLine = 5, .mintTENPO = 3, .mlngJAN = 33, .mintERR = 1}
                  Dim rpt As New RptMT0585_Out
                  rpt.Run()
                  ' Each bookmark joins the CSV line, the store and the product with backslashes.
                  Assert.Equal({"CSV_ROW : 3\店舗 : 1\商品 : 11", "CSV_ROW : 5\店舗 : 3\商品 : 33"}, Part(Of DataDynamics.ActiveReports.Section)(rpt, "Detail").Bookmarks)
                  Assert.Single(rpt.Document.Pages)
              End Sub)
    End Sub
End Class
