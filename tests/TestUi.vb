Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: one UI thread for every form, answers for the modal dialogs in the order they
''' open, a fresh database and settings file for each start of the program.
''' </summary>
Public Module TestUi
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly mqueAnswer As New Queue(Of Action(Of Form))
    Private mfrmPump As Form
    Public TestDir As String

    ''' <summary>Runs body on the UI thread; a timer there answers each modal dialog in turn.</summary>
    Public Sub RunUi(ByVal body As Action)
        If mfrmPump Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim th As New Thread(Sub()
                                     mfrmPump = New Form
                                     mfrmPump.CreateControl()
                                     Dim h = mfrmPump.Handle
                                     Dim tmr As New Windows.Forms.Timer With {.Interval = 100}
                                     AddHandler tmr.Tick, AddressOf Answer
                                     tmr.Start()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
            th.IsBackground = True
            th.SetApartmentState(ApartmentState.STA)
            th.Start()
            ready.WaitOne()
        End If
        Dim err As Exception = Nothing
        mfrmPump.Invoke(Sub()
                            Try
                                body()
                            Catch ex As Exception
                                err = ex
                            End Try
                        End Sub)
        mqueAnswer.Clear()
        If err IsNot Nothing Then Throw New Exception(err.ToString())
    End Sub

    ''' <summary>Queues the answer for the next modal dialog that opens.</summary>
    Public Sub Reply(ByVal ans As Action(Of Form))
        mqueAnswer.Enqueue(ans)
    End Sub

    Private mblnBusy As Boolean
    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        If mblnBusy OrElse mqueAnswer.Count = 0 Then Exit Sub
        Dim frm As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If frm Is Nothing Then Exit Sub
        mblnBusy = True
        Try
            mqueAnswer.Dequeue()(frm)
        Finally
            mblnBusy = False
        End Try
    End Sub

    ''' <summary>Answers a message box with the given result and keeps its text in Messages.</summary>
    Public Function Ok(Optional ByVal result As DialogResult = DialogResult.OK) As Action(Of Form)
        Return Sub(f)
                   Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                   f.DialogResult = result
               End Sub
    End Function

    ''' <summary>Types strPath into a file dialog and presses its open/save button; Nothing cancels.</summary>
    Public Function ChooseFile(ByVal strPath As String) As Action(Of Form)
        Return Sub(f)
                   If strPath Is Nothing Then
                       CType(f.CancelButton, Button).PerformClick()
                   Else
                       Dim cbo As ComboBox = AllControls(f).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                       cbo.Text = strPath
                       CType(f.AcceptButton, Button).PerformClick()
                   End If
               End Sub
    End Function

    ''' <summary>Runs act on the dialog once this answer has returned, so the dialogs act opens get the next answers.</summary>
    Public Function Later(ByVal act As Action(Of Form)) As Action(Of Form)
        Return Sub(f) f.BeginInvoke(Sub() act(f))
    End Function

    Public Function AllControls(ByVal ctl As Control) As IEnumerable(Of Control)
        Return ctl.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>A Friend control or field of a form, by name.</summary>
    Public Function Part(Of T)(ByVal obj As Object, ByVal strName As String) As T
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim prop = obj.GetType().GetProperty(strName, flags)
        If prop IsNot Nothing Then Return CType(prop.GetValue(obj), T)
        Return CType(obj.GetType().GetField(strName, flags).GetValue(obj), T)
    End Function

    ''' <summary>Presses key n (1–24, 13–24 for Shift+F1–F12) on a form's key panel.</summary>
    Public Sub Press(ByVal frm As Form, ByVal n As Integer)
        Part(Of cntFkeyPanel.cntFkeyPanel)(frm, "CntFP").cntFkey_Down_Chk(n)
        Application.DoEvents()
    End Sub

    ''' <summary>The first value strSQL reads from the test database; a script runs whole.</summary>
    Public Function Sql(ByVal strSQL As String, Optional ByVal blnScript As Boolean = False) As Object
        Using cnn As New SqliteConnection("Data Source=" & IO.Path.Combine(TestDir, "test.db"))
            cnn.Open()
            If blnScript Then Return New SqliteCommand(strSQL, cnn).ExecuteNonQuery()
            Return New SqliteCommand(strSQL, cnn).ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Sets the globals as a fresh start of the program has them, makes the sample database and a
    ''' settings file for it (strDef, when given, as the definition file), and opens the main window as
    ''' My.Application does.
    ''' </summary>
    Public Function StartProgram(Optional ByVal lngStaff As Long = 1, Optional ByVal strDef As String = Nothing) As mFrmMT0585
        For Each frmOld As Form In Application.OpenForms.OfType(Of mFrmMT0585).ToList()
            frmOld.Close()
        Next
        TestDir = IO.Path.Combine(IO.Path.GetTempPath(), "mt0585_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(TestDir)
        Dim strSrc As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        Sql(IO.File.ReadAllText(IO.Path.Combine(strSrc, "src", "MT0585.sql")) & IO.File.ReadAllText(IO.Path.Combine(strSrc, "stubs", "sample.sql")), True)

        ' The program reads INI beside the executable that runs it: here the test host.
        Dim strIni As String = IO.Path.Combine(Application.StartupPath, "INI")
        IO.Directory.CreateDirectory(strIni)
        IO.File.Delete(IO.Path.Combine(strIni, "MT0585_予約売変CSV取込.xml"))
        If strDef IsNot Nothing Then IO.File.WriteAllText(IO.Path.Combine(strIni, "MT0585_予約売変CSV取込.xml"), strDef)
        Dim strSet As String = IO.File.ReadAllText(IO.Path.Combine(strSrc, "src", "INI", "初期設定.xml"), Text.Encoding.GetEncoding("Shift_JIS"))
        strSet = strSet.Replace("MT0585.db", IO.Path.Combine(TestDir, "test.db")).Replace(">.<", ">" & TestDir & "<").Replace("<Xml担当者>1<", "<Xml担当者>" & lngStaff & "<")
        IO.File.WriteAllText(IO.Path.Combine(strIni, "初期設定.xml"), strSet, Text.Encoding.GetEncoding("Shift_JIS"))

        mcnnMate = New Data.OracleClient.OracleConnection
        gobjCommDB = New clsCommDB : gobjTenpo = New clsTENPO : gobjTanto = New clsTANTO
        gobjSystm = New clsSYSTM : gobjSyohn = New clsSYOHN : gobjBAINM = New clsBAINM
        gobjBAIHN = New clsBAIHN : gobjMixmt = New clsMIXMT : gobjBUMON = New clsBUMON
        gobjTaxmf = New clsTAXMF : gobjPassWord = New FrmPassWord : gFrm店舗選択 = New Frm店舗選択
        gdtbBAINM = New DataTable : gdtbTenpo = New DataTable : gdtbTanto = New DataTable
        ReDim gudtBAIHN(0)
        gintTenpo_max = 0
        Messages.Clear()

        Dim frm As New mFrmMT0585
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Writes a CSV file into the test folder and returns its path.</summary>
    Public Function CsvFile(ByVal ParamArray aryLine() As String) As String
        Dim strFile As String = IO.Path.Combine(TestDir, "IN.CSV")
        IO.File.WriteAllText(strFile, String.Join(vbCrLf, aryLine) & vbCrLf)
        Return strFile
    End Function
End Module
