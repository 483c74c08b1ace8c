Imports System.Reflection

''' <summary>Helpers of ReadTests and RunTests.</summary>
Public Module ReadHelp
    ''' <summary>
    ''' This is passed as the line after the kind line in CsvFile; the ten names match fields 0 to 9
    ''' of each data line.
    ''' </summary>
    Public Const CSV_HEAD As String = "店舗,コード,開始日,名称,商品,売価(税込),原価(税込),売価,原価,削除"

    ''' <summary>Sets part intPart of the definition line strField and applies the definitions.</summary>
    Public Sub DefineItem(ByVal frm As mFrmMT0585, ByVal strField As String, ByVal intPart As Integer, ByVal strValue As String)
        Dim obj As ValueType = frm.mXml画面定義      ' not Object: VB would copy the boxed structure
        Dim fld = GetType(mFrmMT0585.XmlData).GetField(strField)
        ' Each definition field is one comma-separated line; only part intPart is replaced, and
        ' the other parts keep their values.
        Dim ary() As String = CStr(fld.GetValue(obj)).Split(","c)
        ary(intPart) = strValue
        fld.SetValue(obj, String.Join(",", ary))
        ' SetValue changed the boxed copy held in obj, so it is unboxed back into the form's
        ' field.
        frm.mXml画面定義 = CType(obj, mFrmMT0585.XmlData)
        ' The item data is rebuilt from the changed XML before the screen is reset from that data.
        frm.subXml_to_項目Data()
        frm.sub画面初期化()
    End Sub

    ''' <summary>Presses 対象店舗 and ticks the stores at the given rows.</summary>
    Public Sub PickStores(ByVal frm As Form, ByVal ParamArray aryRow() As Integer)
        Reply(Sub(f)
                  For Each intI In aryRow
                      ' Indexes start at 0: rows 0 and 2 give stores 1 and 3 in
                      ' F10_ChecksEachLineOncePerStore.
                      Part(Of CheckedListBox)(f, "clbTenpo").SetItemChecked(intI, True)
                  Next
                  Part(Of Button)(f, "btnOK").PerformClick()
              End Sub)
        Application.DoEvents()
        Part(Of Button)(frm, "btnTenpo").PerformClick()
    End Sub

    ''' <summary>F11 with the file, then F10.</summary>
    Public Sub ReadCsv(ByVal frm As Form, ByVal strFile As String)
        Reply(ChooseFile(strFile))
        Press(frm, 11)
        Press(frm, 10)
    End Sub

    ''' <summary>The keys 1–24 that are on.</summary>
    Public Function OnKeys(ByVal frm As Form) As Integer()
        Dim aryOn = Part(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP").mcntFPintF_FUNC
        ' The panel's array is read by key number, with index 1 for F1, so index 0 is never looked
        ' at.
        Return Enumerable.Range(1, 24).Where(Function(n) aryOn(n)).ToArray()
    End Function

    Public Function TextOf(ByVal frm As Form, ByVal strName As String) As String
        Return Part(Of Control)(frm, strName).Text
    End Function

    Public Function CallPrivate(ByVal frm As Form, ByVal strName As String, ByVal ParamArray aryArg() As Object) As Object
        ' GetMethod looks up by name only, so an overloaded method makes it throw
        ' AmbiguousMatchException. Invoking a Sub returns Nothing.
        Return frm.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, aryArg)
    End Function
End Module

''' <summary>F11 検索 and F10 読込: checking and reading the CSV file.</summary>
Public Class ReadTests
    <Fact>
    Public Sub F11_NamesMissingScreenInput_ThenShowsFileAndCount()
        RunUi(Sub()
                  Dim frm = StartProgram()
                  ' Setting part 2 to "0000" takes store, code, start date and name from the
                  ' screen instead of the CSV, which is why the lines below leave their first four
                  ' fields empty.
                  For Each strField In {"Xml店舗", "Xml売変", "Xml開始日", "Xml売変名"}
                      DefineItem(frm, strField, 2, "0000")
                  Next
                  Part(Of Control)(frm, "txt売変").Text = "1"
                  Part(Of Control)(frm, "txt売変名").Text = "春"
                  Part(Of Control)(frm, "Txt開始日付").Text = "2030/01/01"
                  Reply(Ok())
                  ' The first F11 stops because no store is picked; the date is then cleared so
                  ' the second F11 stops on the date.
                  Press(frm, 11)
                  PickStores(frm, 0)
                  Part(Of Control)(frm, "Txt開始日付").Text = ""
                  Reply(Ok())
                  Press(frm, 11)
                  Assert.Equal({"対象店舗が設定されていません。", "開始日が設定されていません。"}, Messages)
                  Part(Of Control)(frm, "Txt開始日付").Text = "2030/01/01"
                  Dim strFile = CsvFile("", CSV_HEAD, ",,,,4901234567894,162,108,150,100,0", ",,,,4901234567801,220,110,200,100,0")
                  Reply(ChooseFile(strFile))
                  Press(frm, 11)
                  Assert.Equal({strFile, "2"}, {TextOf(frm, "txtCSV_File"), TextOf(frm, "lblRead_Co")})
                  ' After a good check only F1, F3 and F10 are on, and no third message was shown.
                  Assert.Equal({1, 3, 10}, OnKeys(frm))
                  Assert.Equal(2, Messages.Count)
              End Sub)
    End Sub

    <Theory>
    <InlineData("XX", "1,1,20300101,a,4901234567894,162,108,150,100,0", "ファイルの種別が違います。")>
    <InlineData("売変", "1,1,20300101,a,4901234567894,162,108,150,100", "行番号 : 4" & vbCrLf & "カラムが : 9 カラム")>
    Public Sub F11_RefusesWrongKindOrShortLine(ByVal strKind As String, ByVal strBad As String, ByVal strMsg As String)
        RunUi(Sub()
                  Dim frm = StartProgram()
                  DefineItem(frm, "Xml種別", 1, "売変")
                  Reply(ChooseFile(CsvFile(strKind, CSV_HEAD, "1,1,20300101,a,4901234567894,162,108,150,100,0", strBad)))
                  Reply(Ok())
                  Press(frm, 11)
                  Assert.Contains(strMsg, Messages.Single())
                  ' A refused file leaves the file box empty and F10 off.
                  Assert.Equal("", TextOf(frm, "txtCSV_File"))
                  Assert.DoesNotContain(10, OnKeys(frm))
              End Sub)
    End Sub

    ''' <summary>Stores 本店 and 郊外店 and the name from the screen: each line gives an entry per store.</summary>
    <Fact>
    Public Sub F10_ChecksEachLineOncePerStore_CountsAndKeys()
        RunUi(Sub()
                  Dim frm = StartProgram()
                  DefineItem(frm, "Xml店舗", 2, "0000")
                  DefineItem(frm, "Xml売変名", 2, "0000")
                  Part(Of Control)(frm, "txt売変名").Text = "春の売変"
                  PickStores(frm, 0, 2)
                  ReadCsv(frm, CsvFile("", CSV_HEAD, ",1,20300101,x,4901234567894,162,108,150,100,0", ",1,20300101,x,abc,162,108,150,100,0",
                                       ",1,20300102,x,4901234567801,220,110,200,100,0", ",2,20300101,x,4901234567801,220,110,200,100,0"))
                  Assert.Equal({"2", "6"}, {TextOf(frm, "lblOK_Co"), TextOf(frm, "lblNG_Co")})
                  ' Error entries switch on F5 to F8 for the error outputs.
                  Assert.Equal({1, 3, 5, 6, 7, 8, 12}, OnKeys(frm))
                  ' Each line gives one entry per picked store, store 1 then store 3, so four
                  ' lines make eight entries: 2 good and 6 bad.
                  Assert.Equal({1, 3, 1, 3, 1, 3, 1, 3}, gudtBAIHN.Skip(1).Select(Function(u) u.mintTENPO))
                  Assert.Equal({" ", " ,商品(4901234567894)", " ,商品(N)", " ,商品(N)", " ,差異開始日付(20300102)", " ,商品(4901234567801)", " ", " ,商品(4901234567801)"},
                               gudtBAIHN.Skip(1).Select(Function(u) u.mstrErr))
                  Assert.Equal({"春の売変", "春の売変"}, {gudtBAIHN(7).mstrName, gdtbBAINM.Rows.Find(New Object() {1, 1})("NM")})
              End Sub)
    End Sub

    ''' <summary>Default definitions: (No), (N), (Z), (B) by digits and by bytes, unknown store, bad date, deleted product.</summary>
    <Theory>
    <InlineData(2, "", " ,店舗(No)")>
    <InlineData(2, "x", " ,店舗(N)")>
    <InlineData(2, "0", " ,店舗(Z)")>
    <InlineData(2, "100000", " ,店舗(B)")>
    <InlineData(2, "9", " ,店舗(9)")>
    <InlineData(2, "3", " ")>
    <InlineData(5, "ああああああああああああああああああああああああああ", " ,予約売変名称(B)")>
    <InlineData(4, "20300230", " ,開始日(20300230)")>
    <InlineData(6, "4901234567818", " ,商品(4901234567818)")>
    Public Sub ItemChecks(ByVal intItem As Integer, ByVal strData As String, ByVal strErr As String)
        RunUi(Sub()
                  Dim frm = StartProgram()
                  ' A fresh entry 1 with store 1 lets only the checked item add an error; without
                  ' one, the text stays " " and mintERR stays 0.
                  ReDim gudtBAIHN(1)
                  CallPrivate(frm, "SubgudtBAIHN_New", 1)
                  gudtBAIHN(1).mintTENPO = 1
                  CallPrivate(frm, "FncCSV_Data_Check_Main", 1, intItem, strData)
                  Assert.Equal({strErr, If(strErr = " ", "0", "1")}, {gudtBAIHN(1).mstrErr, gudtBAIHN(1).mintERR.ToString()})
              End Sub)
    End Sub

    ''' <summary>One header per store and code: the database's name wins, another date is an error, an entry in error adds none.</summary>
    <Fact>
    Public Sub FncBAIHN_Check_KeepsOneHeaderPerStoreAndCode()
        RunUi(Sub()
                  Dim frm = StartProgram()
                  Sql("INSERT INTO BAINM (KAISYA, TENPO, CD, NM, STRDATE) VALUES (1, 1, 5, '既存', 20300101)", True)
                  CallPrivate(frm, "subBAINM_Table_get")
                  ' Each tuple holds store, code, start date and error flag. The database already
                  ' holds store 1, code 5 from 20300101.
                  Dim aryIn = {(1, 5, 20300101, 0), (1, 5, 20300102, 0), (2, 7, 20300101, 1), (2, 7, 20300301, 0), (2, 7, 20300101, 0)}
                  ReDim gudtBAIHN(5)
                  Dim lstOk As New List(Of Boolean)
                  For intI = 1 To 5
                      CallPrivate(frm, "SubgudtBAIHN_New", intI)
                      With gudtBAIHN(intI)
                          .mintTENPO = aryIn(intI - 1).Item1 : .mintCD = aryIn(intI - 1).Item2
                          .mintSDate = aryIn(intI - 1).Item3 : .mintERR = aryIn(intI - 1).Item4 : .mstrName = "新" & intI
                      End With
                      lstOk.Add(CBool(CallPrivate(frm, "FncBAIHN_Check", intI)))
                  Next
                  ' Entry 1 matches the database row; entry 2 differs in date; entry 3 is in error
                  ' and adds nothing; entry 4 creates the header for store 2, code 7; entry 5
                  ' differs from that header's date.
                  Assert.Equal({True, False, False, True, False}, lstOk)
                  ' Entries that match a header take its name: entries 1 and 2 the database's,
                  ' entry 5 that of entry 4.
                  Assert.Equal({"既存", "既存", "新3", "新4", "新4"}, gudtBAIHN.Skip(1).Select(Function(u) u.mstrName))
                  Assert.Equal({" ,差異開始日付(20300102)", " ,差異開始日付(20300101)"}, {gudtBAIHN(2).mstrErr, gudtBAIHN(5).mstrErr})
                  ' Only two headers remain: the database row, with last field 0, and the one
                  ' added for entry 4, with last field 1.
                  Assert.Equal({"1/5/既存/20300101/0", "2/7/新4/20300301/1"}, gdtbBAINM.Rows.Cast(Of DataRow).Select(Function(r) String.Join("/", r.ItemArray)))
              End Sub)
    End Sub

    ''' <summary>The tax amount is rounded (0 truncate, 1 half up, 2 up), so converting back gives the start value.</summary>
    <Theory>
    <InlineData(0, True, 101, 8, 109)>
    <InlineData(1, True, 105, 10, 116)>
    <InlineData(2, True, 101, 8, 110)>
    <InlineData(0, False, 110, 8, 102)>
    <InlineData(1, False, 117, 10, 106)>
    <InlineData(2, False, 110, 8, 101)>
    Public Sub TaxConversion(ByVal intType As Integer, ByVal blnIn As Boolean, ByVal intFrom As Integer, ByVal intTax As Integer, ByVal intTo As Integer)
        ' Both amounts start at intFrom, so either direction can run first; no window is needed.
        Dim obj As New cls共通TAX With {.mintInType = intType, .mintTAX = intTax, .mdecTAXOutData = intFrom, .mdecTAXInData = intFrom}
        If blnIn Then obj.subTAXIN() Else obj.subTAXOut()
        Assert.Equal(CDec(intTo), If(blnIn, obj.mdecTAXInData, obj.mdecTAXOutData))
        ' Worked case: 105 at 10% has tax 10.5, rounded half up to 11, giving 116. Going back, 116
        ' × 10 / 110 = 10.545… rounds to 11 again, giving 105.
        If blnIn Then obj.subTAXOut() Else obj.subTAXIN()
        Assert.Equal(CDec(intFrom), If(blnIn, obj.mdecTAXOutData, obj.mdecTAXInData))
    End Sub

    ''' <summary>TAXMF: RITU1 before ZDATE, RITU2 from it, RITU1 with ZDATE 0; class 2 and an unknown number unchanged.</summary>
    <Theory>
    <InlineData(20190930, 1, 1, 20191001, 108)>
    <InlineData(20191001, 1, 1, 20191001, 110)>
    <InlineData(20300101, 1, 1, 0, 108)>
    <InlineData(20300101, 1, 2, 20191001, 100)>
    <InlineData(20300101, 9, 1, 20191001, 100)>
    Public Sub TaxRateByStartDate(ByVal intDate As Integer, ByVal intTaxNo As Integer, ByVal intClass As Integer, ByVal intZDate As Integer, ByVal intIn As Integer)
        RunUi(Sub()
                  Dim frm = StartProgram()
                  ' Only tax number 1's ZDATE changes per case; the dates 20190930 and 20191001
                  ' straddle it to show that the switch day already uses RITU2.
                  Sql("UPDATE TAXMF SET ZDATE = " & intZDate & " WHERE CD = 1", True)
                  Assert.Equal(CDec(intIn), CallPrivate(frm, "FncTaxSyori", intDate, intTaxNo, intClass, 0, True, 100D))
                  ' The reverse call must bring every result back to 100, unchanged cases
                  ' included.
                  Assert.Equal(100D, CallPrivate(frm, "FncTaxSyori", intDate, intTaxNo, intClass, 0, False, CDec(intIn)))
              End Sub)
    End Sub

    ''' <summary>A price without a column (its column holds 1) comes from its pair with the tax of the product's class, department and date.</summary>
    <Theory>
    <InlineData("Xml売価込", 5)>
    <InlineData("Xml売価", 7)>
    <InlineData("Xml原価", 8)>
    Public Sub F10_DerivesPriceWithoutColumn(ByVal strField As String, ByVal intCol As Integer)
        RunUi(Sub()
                  Dim frm = StartProgram()
                  Sql("INSERT INTO SYOHN VALUES (1, 1, 4900000000001, '切手', 84, 84, 84, 84, 2, 20, 0)", True)
                  DefineItem(frm, strField, 2, "0000")
                  Dim aryLine = {"1,1,20300101,a,4901234567894,162,108,150,100,0", "1,2,20300101,a,4901234567801,220,110,200,100,0",
                                 "1,3,20190901,a,4901234567801,216,108,200,100,0", "1,4,20300101,a,4900000000001,84,84,84,84,0"}
                  ' Each line's field at intCol becomes "1", so the prices can only match the
                  ' untouched aryLine if the missing price is worked out from its pair.
                  ReadCsv(frm, CsvFile({"", CSV_HEAD}.Concat(aryLine.Select(Function(l) String.Join(",", l.Split(","c).Select(Function(v, i) If(i = intCol, "1", v))))).ToArray()))
                  Assert.Equal({"4", "0"}, {TextOf(frm, "lblOK_Co"), TextOf(frm, "lblNG_Co")})
                  Assert.Equal({1, 3, 12}, OnKeys(frm))
                  ' Fields 5 to 8 are the four prices, compared with the entry's amounts printed
                  ' without decimals.
                  Assert.Equal(aryLine.Select(Function(l) String.Join("/", l.Split(","c).Skip(5).Take(4))),
                               gudtBAIHN.Skip(1).Select(Function(u) $"{u.mdecUkins:0}/{u.mdecDkins:0}/{u.mdecUkin:0}/{u.mdecDkin:0}"))
              End Sub)
    End Sub
End Class
