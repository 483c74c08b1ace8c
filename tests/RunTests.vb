''' <summary>F12 実行: writing the headers and details in one transaction.</summary>
Public Class RunTests
    ''' <summary>
    ''' Climbs four folders from the test host's base directory to the same root that StartProgram
    ''' reads src and stubs from, so this resolves to stubs/sample.csv in the source tree.
    ''' </summary>
    Private Shared ReadOnly SampleCsv As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "sample.csv"))

    ''' <summary>The rows of a table as "a/b/c", sorted, joined by spaces.</summary>
    Private Shared Function Rows(ByVal strTable As String, ByVal strCols As String) As Object
        ' strCols "TENPO,CD" becomes "TENPO||'/'||CD", so each row turns into one text key such as
        ' "2/1". The keys are sorted as text, so "10/…" would come before "2/…". An empty table
        ' yields NULL rather than "".
        Return Sql("SELECT group_concat(K, ' ') FROM (SELECT " & strCols.Replace(",", "||'/'||") & " AS K FROM " & strTable & " ORDER BY K)")
    End Function

    <Fact>
    Public Sub F12_WritesNewHeadersAndOkDetails_LogsAndClears()
        RunUi(Sub()
                  Dim frm = StartProgram()
                  ReadCsv(frm, SampleCsv)
                  ' The sample CSV reads as 4 good rows and 3 rejected ones; only the good rows
                  ' are written by F12.
                  Assert.Equal({"4", "3"}, {TextOf(frm, "lblOK_Co"), TextOf(frm, "lblNG_Co")})
                  Dim aryCo() As String = Nothing
                  ' Only one answer is queued, and Messages ends with just the end notice, so the
                  ' end message box is the one dialog F12 opens. The counts are taken while it is
                  ' showing because the screen is cleared once F12 returns.
                  Reply(Sub(f)
                            aryCo = {TextOf(frm, "lblBAINM_Co"), TextOf(frm, "lblBAIHN_Co")}
                            Ok()(f)
                        End Sub)
                  Press(frm, 12)
                  Assert.Equal({"実行処理を終了しました。"}, Messages)
                  Assert.Equal({"3", "4"}, aryCo)
                  ' The three headers come out as 1/1, 2/1 and 2/2, each stamped with TNMTNO 1 and
                  ' PGMID MT0585. The four details below match them by store and code.
                  Assert.Equal("1/1/春の売変/20300101/1/MT0585 2/1/春の売変/20300101/1/MT0585 2/2/夏の売変/20300201/1/MT0585", Rows("BAINM", "TENPO,CD,NM,STRDATE,TNMTNO,PGMID"))
                  Assert.Equal("1/1/4901234567801/20300101/198/110/180/100/1/MT0585 1/1/4901234567894/20300101/151/108/140/100/1/MT0585 " &
                               "2/1/4901234567894/20300101/151/108/140/100/1/MT0585 2/2/4901234567801/20300201/198/110/180/100/1/MT0585",
                               Rows("BAIHN", "TENPO,CD,JAN,STRDATE,UKINS,DKINS,UKIN,DKIN,TNMTNO,PGMID"))
                  ' The log is written in Shift_JIS into TestDir, because StartProgram replaced
                  ' ">.<" in the settings with that folder.
                  Dim strLog = IO.File.ReadAllText(IO.Path.Combine(TestDir, "MT0585.log"), Text.Encoding.GetEncoding("Shift_JIS"))
                  Assert.Contains("MT0585 ,特売登録  ,店舗 : 2 ,特売番号 : 2 ,追加登録しました。", strLog)
                  Assert.Contains("MT0585 ,特売登録ＴＲに  ,4 件追加登録しました。", strLog)
                  ' After a successful run the file name and OK count are blank, and only the keys
                  ' listed are on again.
                  Assert.Equal({"", ""}, {TextOf(frm, "txtCSV_File"), TextOf(frm, "lblOK_Co")})
                  Assert.Equal({1, 3, 9, 11, 13, 17, 21}, OnKeys(frm))
              End Sub)
    End Sub

    ''' <summary>
    ''' Header 1/1 exists with both products: tea changes, soap is deleted (changes); 2/5 is a new
    ''' header with a new entry. 新規 writes only the new ones, 変更 only the changes.
    ''' </summary>
    <Theory>
    <InlineData(True, False, "1/1/4901234567801/1 1/1/4901234567894/1 2/5/4901234567894/140", "1/1 2/5")>
    <InlineData(False, True, "1/1/4901234567894/140", "1/1")>
    Public Sub F12_NewAndChangeFollowTheCheckBoxes(ByVal blnNew As Boolean, ByVal blnUpdate As Boolean, ByVal strDetails As String, ByVal strHeaders As String)
        RunUi(Sub()
                  Dim frm = StartProgram()
                  ' Seeds header 1/1 and both products with UKIN 1. That makes the two store-1 CSV
                  ' rows changes and the store-2 row new.
                  Sql("INSERT INTO BAINM (KAISYA, TENPO, CD, NM, STRDATE) VALUES (1, 1, 1, '春', 20300101);" &
                      "INSERT INTO BAIHN (KAISYA, TENPO, CD, JAN, STRDATE, UKIN) VALUES (1, 1, 1, 4901234567894, 20300101, 1), (1, 1, 1, 4901234567801, 20300101, 1)", True)
                  ReadCsv(frm, CsvFile("", CSV_HEAD, "1,1,20300101,春,4901234567894,151,108,140,100,0",
                                       "1,1,20300101,春,4901234567801,198,110,180,100,1", "2,5,20300101,秋,4901234567894,151,108,140,100,0"))
                  ' Index 0 of gudtBAIHN is unused, hence Skip(1). Only the third CSV row, store 2
                  ' code 5, is flagged new.
                  Assert.Equal({False, False, True}, gudtBAIHN.Skip(1).Select(Function(u) u.mblnNew))
                  Part(Of CheckBox)(frm, "chkNEW").Checked = blnNew
                  Part(Of CheckBox)(frm, "chkUPDATE").Checked = blnUpdate
                  Reply(Ok())
                  Press(frm, 12)
                  Assert.Equal({"実行処理を終了しました。"}, Messages)
                  ' With 新規 only, both 1/1 details keep UKIN 1, and 2/5 is added with 140. With 変更
                  ' only, tea gets 140 and soap is removed, while 2/5 and its header never appear.
                  Assert.Equal({strDetails, strHeaders}, {Rows("BAIHN", "TENPO,CD,JAN,UKIN"), Rows("BAINM", "TENPO,CD")})
              End Sub)
    End Sub

    ''' <summary>A failing detail (not the last one) or header rolls back every row of the run.</summary>
    <Theory>
    <InlineData("BAIHN", "NEW.TENPO = 1 AND NEW.JAN = 4901234567801")>
    <InlineData("BAINM", "NEW.TENPO = 1")>
    Public Sub F12_FailingStatementRollsBackAll(ByVal strTable As String, ByVal strWhen As String)
        RunUi(Sub()
                  Dim frm = StartProgram()
                  ' The trigger aborts just the insert that matches strWhen. Every earlier insert
                  ' of the same run has already gone through at that point.
                  Sql("CREATE TRIGGER T1 BEFORE INSERT ON " & strTable & " WHEN " & strWhen & " BEGIN SELECT RAISE(ABORT, 'x'); END", True)
                  ReadCsv(frm, SampleCsv)
                  Reply(Ok())
                  Press(frm, 12)
                  Assert.Equal({"実行中にエラーが発生しました。"}, Messages)
                  ' A total of 0 shows that the rows inserted before the failure were undone too,
                  ' not only the failing one.
                  Assert.Equal(0L, Sql("SELECT (SELECT COUNT(*) FROM BAINM) + (SELECT COUNT(*) FROM BAIHN)"))
              End Sub)
    End Sub
End Class
