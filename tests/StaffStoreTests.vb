''' <summary>Staff check at the start, staff change (Shift+F1) and the store selection 対象店舗.</summary>
Public Class StaffStoreTests
    ''' <summary>Picks the staff code in the picker and presses OK; Nothing cancels.</summary>
    Private Shared Function Pick(ByVal strCD As String) As Action(Of Form)
        Return Sub(f)
                   ' Every item is reset, so exactly the matching row is selected. Nothing matches
                   ' no row and leads to Cancel.
                   For Each itm As ListViewItem In Part(Of ListView)(f, "lvwMaster").Items
                       itm.Selected = (itm.Text = strCD)
                   Next
                   Part(Of Button)(f, If(strCD Is Nothing, "btnCancel", "btnOK")).PerformClick()
               End Sub
    End Function

    Private Shared Function Pass(ByVal strPW As String) As Action(Of Form)
        Return Sub(f)
                   Part(Of TextBox)(f, "txtPassWord").Text = strPW
                   Part(Of Button)(f, "btnOK").PerformClick()
               End Sub
    End Function

    ''' <summary>Keeps the listed stores in lst, ticks the rows given and presses OK.</summary>
    Private Shared Function Tick(ByVal lst As List(Of String), ByVal ParamArray aryRow() As Integer) As Action(Of Form)
        ' The items and the "ticked i" entries are recorded before the new ticks are set. lst
        ' therefore shows what the dialog kept from the previous visit.
        Return Sub(f)
                   Dim clb = Part(Of CheckedListBox)(f, "clbTenpo")
                   lst.Clear() : lst.AddRange(clb.Items.Cast(Of String))
                   lst.AddRange(clb.CheckedIndices.Cast(Of Integer).Select(Function(i) "ticked " & i))
                   For intI As Integer = 0 To clb.Items.Count - 1
                       clb.SetItemChecked(intI, aryRow.Contains(intI))
                   Next
                   Part(Of Button)(f, "btnOK").PerformClick()
               End Sub
    End Function

    ''' <summary>Last in the queue: a dialog nobody expected is recorded and closed.</summary>
    Private Shared ReadOnly Unexpected As Action(Of Form) = Sub(f)
                                                                 ' Queued last so that a surplus dialog is closed
                                                                 ' rather than left waiting for ever. The
                                                                 ' "unexpected" entry then makes the Messages
                                                                 ' assertions fail.
                                                                 Messages.Add("unexpected " & f.Text)
                                                                 f.Close()
                                                             End Sub

    ''' <summary>Answers a message box; any other dialog is unexpected.</summary>
    Private Shared ReadOnly Said As Action(Of Form) = Sub(f)
                                                          ' Only message boxes carry the private msgbox_text
                                                          ' field that Ok() reads. Any other form goes to
                                                          ' Unexpected.
                                                          If f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) Is Nothing Then Unexpected(f) Else Ok()(f)
                                                      End Sub

    Private Shared Function Staff(ByVal frm As Form) As String
        Dim hp = Part(Of cntHaedPanel.cntHeadPanel)(frm, "CntHP")
        ' Index 8 holds the staff code and index 9 the name. CLng turns the code text into a
        ' number, giving e.g. "1 山田太郎".
        Return CLng(hp.mcntHP_NAME(8)) & " " & hp.mcntHP_NAME(9)
    End Function

    ''' <summary>Takes the store from the screen as the program does: Shift+F9, untick 店舗, F12.</summary>
    Private Shared Function StoreFromScreen() As mFrmMT0585
        Dim frm = StartProgram()
        ' The store button starts hidden. Shift+F9 (key 21) opens a settings dialog where
        ' unticking ChkT02 and pressing F12 in it makes the button appear.
        Assert.False(Part(Of Button)(frm, "btnTenpo").Visible)
        Reply(Sub(f)
                  Part(Of CheckBox)(f, "ChkT02").Checked = False
                  Press(f, 12)
              End Sub)
        Press(frm, 21)
        Assert.True(Part(Of Button)(frm, "btnTenpo").Visible)
        Return frm
    End Function

    ''' <summary>Cancel opens the picker again; so does a wrong password in the repeated lookup.</summary>
    <Theory>
    <InlineData(0, False)>
    <InlineData(99, False)>
    <InlineData(99, True)>
    Public Sub Start_UnknownStaff_PickerUntilChosen(ByVal lngStaff As Long, ByVal blnWrong As Boolean)
        RunUi(Sub()
                  Dim lst As New List(Of String)
                  ' First picker: its title and rows are recorded, then it is cancelled.
                  ' Cancelling reopens it, so the next queued answer meets a new picker.
                  Reply(Sub(f)
                            lst.Add(f.Text)
                            lst.AddRange(Part(Of ListView)(f, "lvwMaster").Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text))
                            Pick(Nothing)(f)
                        End Sub)
                  ' In a single-line If, every statement after the colons belongs to Then. Without
                  ' blnWrong, none of these four answers is queued.
                  If blnWrong Then Reply(Pick("2")) : Reply(Pass("1111")) : Reply(Said) : Reply(Pick(Nothing))
                  Reply(Pick("1")) : Reply(Unexpected)
                  ' Staff 0 and 99 are not among the two master rows, so the picker opens during
                  ' start itself.
                  Dim frm = StartProgram(lngStaff)
                  Assert.Equal({"担当者マスタ", "1 山田太郎", "2 鈴木花子"}, lst)
                  Assert.Equal("1 山田太郎", Staff(frm))
                  Assert.Equal(If(blnWrong, {"パスワードが違います。担当者入力できません"}, New String() {}), Messages)
              End Sub)
    End Sub

    <Fact>
    Public Sub ShiftF1_StaffWithPassword_HeaderAndF1SavesCode()
        RunUi(Sub()
                  Dim frm = StartProgram(1)
                  ' Shift+F1 is key 13. Code 2 asks for its password, and 1234 is accepted with no
                  ' message box, so Unexpected stays unused.
                  Reply(Pick("2")) : Reply(Pass("1234")) : Reply(Unexpected)
                  Press(frm, 13)
                  Assert.Equal("2 鈴木花子", Staff(frm))
                  Assert.Empty(Messages)
                  ' F1 closes the program, which writes the current staff code into the settings
                  ' file.
                  Press(frm, 1)
                  Dim strSet = IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "INI", "初期設定.xml"), Text.Encoding.GetEncoding("Shift_JIS"))
                  Assert.Contains("<Xml担当者>2</Xml担当者>", strSet)
              End Sub)
    End Sub

    ''' <summary>No password: taken at once. Wrong: says so and the picker opens again.</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub ShiftF1_PasswordNoneOrWrong(ByVal blnWrong As Boolean)
        RunUi(Sub()
                  Dim frm = StartProgram(2)
                  ' A wrong password gives a message box answered by Ok(), and the picker opens
                  ' again. Code 1 is then taken without any password dialog, or Unexpected would
                  ' record one.
                  If blnWrong Then Reply(Pick("2")) : Reply(Pass("1111")) : Reply(Ok())
                  Reply(Pick("1")) : Reply(Unexpected)
                  Press(frm, 13)
                  Assert.Equal("1 山田太郎", Staff(frm))
                  Assert.Equal(If(blnWrong, {"パスワードが違います。担当者入力できません"}, New String() {}), Messages)
              End Sub)
    End Sub

    <Fact>
    Public Sub Tenpo_ChosenStoresToLabelAndCodes()
        RunUi(Sub()
                  Dim frm = StoreFromScreen()
                  ' F11 before any store is chosen only shows the refusal message.
                  Reply(Said)
                  Press(frm, 11)
                  Assert.Equal({"対象店舗が設定されていません。"}, Messages)
                  Dim lst As New List(Of String)
                  Reply(Tick(lst, 0, 2))
                  Part(Of Button)(frm, "btnTenpo").PerformClick()
                  Assert.Equal({"0001 本店", "0002 駅前店", "0003 郊外店"}, lst)
                  ' Each chosen name is followed by a comma. Rows 0 and 2 are 本店 and 郊外店.
                  Assert.Equal("本店,郊外店,", Part(Of Label)(frm, "lblTenpoNM").Text)
                  ' Index 0 is unused. The codes 1 and 3 come from "0001" and "0003".
                  Assert.Equal({1, 3}, gintTenpo.Skip(1).Take(gintTenpo_max))
              End Sub)
    End Sub

    ''' <summary>
    ''' Cancel keeps the ticks; a choice of no store, or one cleared by F3 中止, leaves no store for
    ''' F11.
    ''' </summary>
    <Fact>
    Public Sub Tenpo_CancelKeeps_NoneOrCleared_F11Refuses()
        RunUi(Sub()
                  Dim frm = StoreFromScreen()
                  Dim btn = Part(Of Button)(frm, "btnTenpo")
                  Dim lst As New List(Of String)
                  Reply(Tick(lst, 1))
                  btn.PerformClick()
                  ' Row 0 is ticked and then cancelled, so the label and codes must still show
                  ' only 駅前店.
                  Reply(Sub(f)
                            Part(Of CheckedListBox)(f, "clbTenpo").SetItemChecked(0, True)
                            Part(Of Button)(f, "btnCancel").PerformClick()
                        End Sub)
                  btn.PerformClick()
                  Assert.Equal("駅前店,", Part(Of Label)(frm, "lblTenpoNM").Text)
                  Assert.Equal({2}, gintTenpo.Skip(1).Take(gintTenpo_max))

                  Reply(Tick(lst)) : Reply(Said) : Reply(Said)
                  btn.PerformClick()
                  ' The first three entries are the store names, so the reopened dialog had only
                  ' row 1 ticked. The cancelled tick of row 0 was not kept.
                  Assert.Equal({"ticked 1"}, lst.Skip(3))
                  Press(frm, 11)
                  Reply(Tick(lst, 0)) : Reply(Said) : Reply(Unexpected)
                  btn.PerformClick()
                  Press(frm, 3)
                  Press(frm, 11)
                  Assert.Equal(Enumerable.Repeat("対象店舗が設定されていません。", 3), Messages)
              End Sub)
    End Sub
End Class
