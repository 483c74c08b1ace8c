''' <summary>Definition screens (F9 定義確認, Shift+F9 定義変更 with its keys) and the settings screen (Shift+F5).</summary>
Public Class DefinitionTests
    ''' <summary>Rows 2–11 as "used|column|check|enabled" lines.</summary>
    Private Function Rows() As String()
        ' Range(2, 10) gives indexes 2 to 11, so the array always holds ten strings in row order.
        ' Booleans join as "True" or "False", so a used row on column 1 with its check ticked and
        ' a locked column box reads "True|1|True|False".
        Return Enumerable.Range(2, 10).Select(Function(i) gChkT(i).Checked & "|" & gtxtC(i).Text & "|" & gchkM(i).Checked & "|" & gtxtC(i).Enabled).ToArray()
    End Function

    <Fact>
    Public Sub F9_ShowsDefinitionsReadOnly_OnlyF1Works()
        RunUi(Sub()
                  Dim frm = StartProgram()
                  Dim aryRow() As String = Nothing, strName As String = Nothing, blnOpen As Boolean, blnName As Boolean
                  Reply(Sub(f)
                            ' F12 and F10 are pressed before the rows are read, so the rows show
                            ' that these keys changed nothing in this mode. Everything is captured
                            ' inside the handler because F1 closes the window afterwards.
                            Press(f, 12) : Press(f, 10)
                            aryRow = Rows() : strName = glblM(6).Text
                            blnOpen = f.Visible : blnName = Part(Of TextBox)(f, "txtName").Enabled
                            Press(f, 1)
                        End Sub)
                  Press(frm, 9)
                  ' In the default definitions, rows 2 to 11 use columns 1 to 10 in order. The
                  ' check is ticked on rows 2, 3 and 6 only, and every column box is locked, as is
                  ' the name box.
                  Assert.Equal({"True|1|True|False", "True|2|True|False", "True|3|False|False", "True|4|False|False", "True|5|True|False",
                                "True|6|False|False", "True|7|False|False", "True|8|False|False", "True|9|False|False", "True|10|False|False"}, aryRow)
                  Assert.Equal("商品 :", strName)
                  Assert.True(blnOpen)
                  Assert.False(blnName)
              End Sub)
    End Sub

    <Fact>
    Public Sub ShiftF9_F3Restores_F12AppliesToMainWindow()
        RunUi(Sub()
                  Dim frm = StartProgram()
                  ' With the default definitions the store button is hidden; it must appear once
                  ' row 2 (店舗) is unticked and applied below.
                  Assert.False(Part(Of Button)(frm, "btnTenpo").Visible)
                  Dim blnRestored As Boolean, aryFocus As New List(Of Control)
                  Reply(Sub(f)
                            ' F3 must put back the tick removed here, which shows that it restores
                            ' the definitions the window opened with.
                            gChkT(2).Checked = False
                            Press(f, 3)
                            blnRestored = gChkT(2).Checked
                            ' Up from a box without a row wraps to the last row, Down from the last row to row 2.
                            f.ActiveControl = gChkT(5)
                            For Each k In {Keys.Up, Keys.Down}
                                CallPrivate(f, "FrmMT0585_変更_KeyDown", f, New KeyEventArgs(k))
                                aryFocus.Add(f.ActiveControl)
                            Next
                            ' Row 2 (店舗) and row 3 (売価変更コード) are dropped and row 11 moves to
                            ' column 12 before F12 applies them.
                            gChkT(2).Checked = False : gChkT(3).Checked = False : gtxtC(11).Text = "12"
                            Press(f, 12)
                        End Sub)
                  ' Key 21 is Shift+F9: shifted keys are numbered 12 above the plain ones, as
                  ' Shift+F5 is 17 in the settings test.
                  Press(frm, 21)
                  Assert.True(blnRestored)
                  Assert.Equal({gtxtC(11), gtxtC(2)}, aryFocus)
                  ' Dropped rows get flag 0, and gintMax_colam rises from the default 10 to the 12
                  ' typed into row 11.
                  Assert.Equal({0, 0, 12}, {gudt項目Data(2).intFlag, gudt項目Data(3).intFlag, gintMax_colam})
                  ' With no store or code column, the store button and the code box open for input
                  ' on the main window. The name box stays locked because its row is still used.
                  Assert.True(Part(Of Button)(frm, "btnTenpo").Visible)
                  Assert.True(Part(Of TextBox)(frm, "txt売変").Enabled)
                  Assert.False(Part(Of TextBox)(frm, "txt売変名").Enabled)
                  ' The second visit unticks row 4 and leaves with F1, which discards the change,
                  ' so row 4 keeps flag 1.
                  Reply(Sub(f)
                            gChkT(4).Checked = False
                            Press(f, 1)
                        End Sub)
                  Press(frm, 21)
                  Assert.Equal(1, gudt項目Data(4).intFlag)
              End Sub)
    End Sub

    ''' <summary>Fnc設定_Check through F12: column 0 is only warned about; a shared column asks OK (confirm) or Cancel (stay open).</summary>
    <Theory>
    <InlineData("0", DialogResult.OK, "売価変更コード : 列 ０ は、無視されます。", False)>
    <InlineData("1", DialogResult.OK, "店舗 : と 売価変更コード :が、同一列を参照しています。", False)>
    <InlineData("1", DialogResult.Cancel, "店舗 : と 売価変更コード :が、同一列を参照しています。|定義エラーの為、確定できません。", True)>
    Public Sub ShiftF9_F12_ChecksColumns(ByVal strCol As String, ByVal answer As DialogResult, ByVal strMsgs As String, ByVal blnStaysOpen As Boolean)
        RunUi(Sub()
                  Dim frm = StartProgram()
                  Dim blnOpen As Boolean
                  ' Replies are used in order: this handler for the editor, then the theory's
                  ' answer to the shared-column question, then a plain OK for the message that
                  ' follows a cancel.
                  Reply(Later(Sub(f)
                                  gtxtC(3).Text = strCol
                                  Press(f, 12)
                                  ' Visibility is read right after F12. The window is gone once
                                  ' F12 accepts the definitions and still shown after a cancel, in
                                  ' which case F1 closes it.
                                  blnOpen = f.Visible
                                  If blnOpen Then Press(f, 1)
                              End Sub))
                  Reply(Ok(answer))
                  Reply(Ok())
                  Press(frm, 21)
                  Application.DoEvents()
                  ' Column 0 gives only the warning and no question. Column 1 repeats row 2's
                  ' column 1, so it asks, and a cancel adds the refusal message.
                  Assert.Equal(strMsgs.Split("|"c), Messages)
                  Assert.Equal(blnStaysOpen, blnOpen)
                  ' After a cancel, the F1 exit keeps row 3's default column 2; otherwise the
                  ' typed column is stored, 0 included.
                  Assert.Equal(If(blnStaysOpen, 2, CInt(strCol)), gudt項目Data(3).intColam)
              End Sub)
    End Sub

    ''' <summary>F9 書出 adds the MT0585_ prefix and writes Shift_JIS; F8 読込 of that file gives the same rows, kept after F1.</summary>
    <Fact>
    Public Sub Editor_F9WritesAndF8LoadsSameRows()
        RunUi(Sub()
                  Dim frm = StartProgram()
                  Dim aryBefore() As String = Nothing, aryAfter() As String = Nothing, aryCleared() As String = Nothing
                  Reply(Later(Sub(f)
                                  gChkT(2).Checked = False : gChkT(11).Checked = False : gtxtC(10).Text = "15" : gchkM(6).Checked = False
                                  aryBefore = Rows()
                                  Press(f, 9)
                                  Press(f, 10)
                                  aryCleared = Rows()
                                  ' F10 clears the rows, at least one reading unused, column 0,
                                  ' unticked and open. So aryAfter can only equal aryBefore if F8
                                  ' rebuilt the rows from the file.
                                  Press(f, 8)
                                  aryAfter = Rows()
                                  Press(f, 1)
                              End Sub))
                  ' The F9 save dialog is given a name without the prefix. The F8 open dialog
                  ' later gets the prefixed name, which exists only if F9 added MT0585_.
                  Reply(Later(ChooseFile(IO.Path.Combine(TestDir, "def.xml"))))
                  Reply(Ok()) ' CreatePrompt: create the new file
                  Reply(Ok())
                  Reply(ChooseFile(IO.Path.Combine(TestDir, "MT0585_def.xml")))
                  Press(frm, 21)
                  Application.DoEvents()
                  Assert.Contains("False|0|False|True", aryCleared)
                  Assert.Equal(aryBefore, aryAfter)
                  ' Decoding with Shift_JIS and still finding the Japanese field name checks the
                  ' actual encoding, while the declaration check covers the stated one.
                  Dim strXml = IO.File.ReadAllText(IO.Path.Combine(TestDir, "MT0585_def.xml"), Text.Encoding.GetEncoding("Shift_JIS"))
                  Assert.Contains("encoding=""shift_jis""", strXml)
                  Assert.Contains("売価変更コード,0001,002,0001,", strXml)
                  ' Row 10's column 15 survives the write, the clear, the load and F1.
                  Assert.Equal(15, gudt項目Data(10).intColam)
                  ' Loaded, then F1: the main window follows the loaded definitions (the store picker shows).
                  Assert.True(Part(Of Button)(frm, "btnTenpo").Visible)
              End Sub)
    End Sub

    ''' <summary>F8 読込 refuses names outside MT0585_*.XML, reports a cancel, and keeps the definitions when a file fails partway.</summary>
    <Fact>
    Public Sub Editor_F8_RefusesOtherName_Cancel_BadFileKeepsDefinitions()
        RunUi(Sub()
                  Dim frm = StartProgram()
                  Dim strOther = IO.Path.Combine(TestDir, "other.xml"), strMsg3 As String = Nothing, strMsg1 As String = Nothing
                  Dim strBad = IO.Path.Combine(TestDir, "MT0585_bad.xml"), strDef = IO.Path.Combine(Application.StartupPath, "INI", "MT0585_予約売変CSV取込.xml")
                  ' other.xml is a valid definition file whose only fault is its name.
                  IO.File.Copy(strDef, strOther)
                  ' The store line reads (no store column), the code line after it is cut short.
                  IO.File.WriteAllText(strBad, IO.File.ReadAllText(strDef, Text.Encoding.GetEncoding("Shift_JIS")).Replace("店舗,0001", "店舗,0000").Replace("売価変更コード,0001,002,00001,001,0001,0003,,", "売価変更コード"), Text.Encoding.GetEncoding("Shift_JIS"))
                  Reply(Later(Sub(f)
                                  Dim fp = Part(Of cntFkeyPanel.cntFkeyPanel)(f, "CntFP")
                                  ' The panel message is read after each F8, since the next press
                                  ' replaces it: first the wrong-name notice, then the cancel
                                  ' notice.
                                  Press(f, 8) : strMsg3 = fp.mcntFPstrMsg
                                  Press(f, 8) : strMsg1 = fp.mcntFPstrMsg
                                  Press(f, 8)
                              End Sub))
                  ' Dialog replies follow the press order: the wrong file and its message, a
                  ' cancelled choice, then the broken file and its read error.
                  Reply(ChooseFile(strOther))
                  Reply(Ok())
                  Reply(ChooseFile(Nothing))
                  Reply(ChooseFile(strBad))
                  Reply(Ok())
                  Press(frm, 21)
                  Application.DoEvents()
                  Assert.Equal({"商品ＣＳＶ取込定義ファイル以外 : other.xml が選択されました。", "定義ファイルが読込めません。"}, Messages)
                  Assert.Equal("商品ＣＳＶ取込定義ファイル以外が、選択されました。", strMsg3)
                  Assert.Equal("処理を中止しました。", strMsg1)
                  ' Rows 2 and 3 stay used and the maximum column stays 10, so the store line read
                  ' before the break did not reach the definitions.
                  Assert.Equal({1, 1, 10}, {gudt項目Data(2).intFlag, gudt項目Data(3).intFlag, gintMax_colam})
              End Sub)
    End Sub

    ''' <summary>Shift+F5: F1 changes nothing; F12 stores the settings and the next F11 opens in the new folder.</summary>
    <Fact>
    Public Sub Settings_F12AppliesFolderToNextSearch_F1Discards()
        RunUi(Sub()
                  Dim frm = StartProgram()
                  Dim strOld = gstrIniCSV_READ_PATH, strNew = IO.Path.Combine(TestDir, "NEW")
                  IO.Directory.CreateDirectory(strNew)
                  ' setUp fills the same three fields for both runs and differs only in the
                  ' closing key. The last-folder box is unticked, and the final search shows which
                  ' folder is then used.
                  Dim setUp As Func(Of Integer, Action(Of Form)) = Function(intKey) Sub(f)
                                                               Part(Of TextBox)(f, "txtCSV_READ_PATH").Text = strNew
                                                               Part(Of CheckBox)(f, "chkCSV_READ_Last").Checked = False
                                                               Part(Of TextBox)(f, "txtプリンター").Text = "PRN"
                                                               Press(f, intKey)
                                                                               End Sub
                  Reply(setUp(1))
                  Press(frm, 17)
                  Assert.Equal(strOld, gstrIniCSV_READ_PATH)
                  Reply(setUp(12))
                  Press(frm, 17)
                  ' The new values must reach both the globals and the XML settings object.
                  Assert.Equal({strNew, strNew, "PRN", "PRN"}, {gstrIniCSV_READ_PATH, gobjCommDB.Xml初期設定.XmlCSV_READ_PATH, gstrIniプリンター, gobjCommDB.Xml初期設定.Xmlプリンター})
                  Dim strDialogPath As String = Nothing
                  Reply(Sub(f)
                            ' The path is read while F11's file dialog is up; the dialog is then
                            ' cancelled, so no file is searched.
                            strDialogPath = gobjCommDB.mstrCSV_Read_Path
                            ChooseFile(Nothing)(f)
                        End Sub)
                  Press(frm, 11)
                  Assert.Equal(strNew, strDialogPath)
              End Sub)
    End Sub
End Class
