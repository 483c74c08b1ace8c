''' <summary>The start of the program and F1 終了.</summary>
Public Class StartTests
    <Fact>
    Public Sub Start_ShowsHeaderAndKeys_F1SavesStaff()
        RunUi(Sub()
                  Dim frm = StartProgram(2)
                  Dim hp = Part(Of cntHaedPanel.cntHeadPanel)(frm, "CntHP")
                  Assert.Equal("予約売変ＣＳＶ取込  処理", hp.mcntHP_NAME(0))
                  ' Index 8 and 9 hold staff code 2 and its name, which come from the lngStaff
                  ' written into the settings file.
                  Assert.Equal({"1", "1", "2", "鈴木花子"}, {hp.mcntHP_NAME(4), hp.mcntHP_NAME(6), hp.mcntHP_NAME(8), hp.mcntHP_NAME(9)})
                  ' StartProgram deleted the definition file, so its presence shows the start
                  ' writes a new one.
                  Assert.True(IO.File.Exists(IO.Path.Combine(Application.StartupPath, "INI", "MT0585_予約売変CSV取込.xml")))
                  Dim fp = Part(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP")
                  Assert.Equal({"担当者", "設定", "定義変更"}, {fp.mcntFPstrB_NAME(13), fp.mcntFPstrB_NAME(17), fp.mcntFPstrB_NAME(21)})
                  ' At the start F11 is on while F10 and F12 are off.
                  Assert.True(fp.mcntFPintF_FUNC(11) And Not fp.mcntFPintF_FUNC(10) And Not fp.mcntFPintF_FUNC(12))
                  Press(frm, 1)
                  ' F1 hides the window, then saves the staff code to the settings file.
                  Assert.False(frm.Visible)
                  Dim strSet = IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "INI", "初期設定.xml"), Text.Encoding.GetEncoding("Shift_JIS"))
                  Assert.Contains("<Xml担当者>2</Xml担当者>", strSet)
              End Sub)
    End Sub

    ''' <summary>A definition file that can't be read: its message, then the window closes and the start stops there.</summary>
    <Fact>
    Public Sub Start_UnreadableDefinitionFile_MessageAndClose()
        RunUi(Sub()
                  Reply(Ok())
                  ' "<XmlData>" is never closed, so the definition file cannot be parsed. The
                  ' message box is answered by the Ok() queued above.
                  Dim frm = StartProgram(strDef:="<XmlData>")
                  Assert.Equal({"定義ファイルが読込めません。"}, Messages)
                  Assert.True(frm.IsDisposed)
              End Sub)
    End Sub
End Class
