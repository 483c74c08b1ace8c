Imports System.Data.OracleClient
Imports System.Text
Imports System.Xml.Serialization

''' <summary>
''' The common class behind gobjCommDB: the settings file, the database connection, the system
''' date, messages, the log, and the open/save dialogs of the CSV and PDF files.
''' </summary>
Public Class clsCommDB
    Public Structure udtXml初期設定
        Public Xml会社 As Integer
        Public Xml店舗 As Integer
        Public Xml名称 As String
        Public Xml端末 As Integer
        Public Xml端末名称 As String
        Public Xml担当者 As Long
        Public Xml複数起動 As Integer
        Public Xmlオラクル As String
        Public XmlCSV_READ_PATH As String
        Public XmlCSV_READ_PATHLast As String
        Public XmlCSV_READ_Last As Integer
        Public XmlCSV_WRITE_PATH As String
        Public XmlCSV_WRITE_PATHLast As String
        Public XmlCSV_WRITE_Last As Integer
        Public XmlEXCEL_PATH As String
        Public XmlPDF_PATH As String
        Public XmlLOG_PATH As String
        Public XmlLOG As String
        Public Xml端末Level As Integer
        Public Xml担当Level As Integer
        Public XmlメンテMode As Integer
        Public Xml実行チェック As Boolean
        Public XmlSuperPassWord As Integer
        Public XmlPrintNo As Integer
        Public Xml検索 As Integer
        Public Xml処理店舗 As Integer
        Public Xmlプリンター As String
        Public Xml週開始曜日 As Integer
        Public Xml下代表示 As Integer
        Public XmlTotalPage As Integer
    End Structure

    Public Const mstr初期設定_File As String = "\INI\初期設定.xml"
    Public mstrPATH As String
    Public Xml初期設定 As udtXml初期設定
    Public mcnnMate As New OracleConnection
    Public mintSYSDATE As Integer
    Public mintSYSDATE_Time As Integer
    Public mstrMsg_1 As String
    Public mbln起動終了No_Log As Boolean
    Public mintPrintSEQ_999 As Integer

    Public mstrCSV_Read_Title As String
    Public mstrCSV_Read_Path As String
    Public mstrCSV_Read_File_Name As String
    Public mstrCSV_Raed_Name As String
    Public mstrCSV_Raed_File_DateTime As String
    Public mintCSV_Read_Status As Integer

    Public mstrCSV_Write_Title As String
    Public mstrCSV_Write_Path As String
    Public mstrCSV_Write_Name As String
    Public mstrCSV_Write_Filter As String
    Public mstrCSV_Write_Filter_Chk As String
    Public mstrCSV_Write_File_Name As String
    Public mintCSV_Write_Status As Integer

    Private ReadOnly mobjSerializer As New XmlSerializer(GetType(udtXml初期設定))
    Private ReadOnly Shift_JIS As Encoding = Encoding.GetEncoding("Shift_JIS")

    ''' <summary>Reads the settings file into Xml初期設定; False when it is missing or unreadable.</summary>
    Public Function pfc共通開始(ByVal objForm As Object) As Boolean
        Try
            Using sr As New IO.StreamReader(mstrPATH & mstr初期設定_File, Shift_JIS)
                Xml初期設定 = mobjSerializer.Deserialize(sr)
            End Using
        Catch ex As Exception
            Return False
        End Try
        If Not mbln起動終了No_Log Then psbログ出力(gstrPGMID & " ,起動")
        Return True
    End Function

    ''' <summary>Writes Xml初期設定 back to the settings file.</summary>
    Public Sub psb共通終了()
        If Not mbln起動終了No_Log Then psbログ出力(gstrPGMID & " ,終了")
        Using sw As New IO.StreamWriter(mstrPATH & mstr初期設定_File, False, Shift_JIS)
            mobjSerializer.Serialize(sw, Xml初期設定)
        End Using
    End Sub

    Public Function pfcDBOpen() As Boolean
        Try
            mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
            mcnnMate.Open()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Sub pfcGetSysdate()
        mintSYSDATE = CInt(Format(Now, "yyyyMMdd"))
        mintSYSDATE_Time = CInt(Format(Now, "HHmmss"))
    End Sub

    ''' <summary>A command on cnn with its parameters given as name, value pairs.</summary>
    Public Shared Function FncCmd(ByVal cnn As OracleConnection, ByVal strSQL As String, ByVal ParamArray aryPrm() As Object) As OracleCommand
        Dim cmd As New OracleCommand(strSQL, cnn)
        For intI As Integer = 0 To aryPrm.Length - 2 Step 2
            cmd.Parameters.AddWithValue(aryPrm(intI), aryPrm(intI + 1))
        Next
        Return cmd
    End Function

    ''' <summary>Runs cmd in trn; False when it fails.</summary>
    Public Shared Function FncExec(ByVal trn As OracleTransaction, ByVal cmd As OracleCommand) As Boolean
        cmd.Transaction = trn
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>The first message from intFrom to intTo into mstrMsg_1; False when none is found.</summary>
    Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
        Dim rdr As OracleDataReader = FncCmd(mcnnMate, "SELECT MSG FROM MSGMF WHERE CD BETWEEN :F AND :T ORDER BY CD", "F", intFrom, "T", intTo).ExecuteReader()
        FncGET_MSG = rdr.Read()
        If FncGET_MSG Then mstrMsg_1 = rdr("MSG")
        rdr.Close()
    End Function

    ''' <summary>Appends a time-stamped line to the log file in the log folder.</summary>
    Public Sub psbログ出力(ByVal strLog As String)
        Dim strFile As String = IO.Path.Combine(FncPath(Xml初期設定.XmlLOG_PATH), Xml初期設定.XmlLOG)
        IO.File.AppendAllText(strFile, Format(Now, "yyyy/MM/dd HH:mm:ss") & " ," & strLog & vbCrLf, Shift_JIS)
    End Sub

    ''' <summary>A folder of the settings, relative ones taken from the program folder.</summary>
    Private Function FncPath(ByVal strPath As String) As String
        Return IO.Path.Combine(mstrPATH, If(strPath, ""))
    End Function

    ''' <summary>
    ''' Open dialog for the CSV file. Status 0 chosen, 1 cancelled, 2 file missing, 3 a name outside
    ''' the pattern mstrCSV_Raed_Name.
    ''' </summary>
    Public Sub pfcCSV_READ_Main()
        Using dlg As New OpenFileDialog
            dlg.Title = mstrCSV_Read_Title
            dlg.InitialDirectory = FncPath(mstrCSV_Read_Path)
            dlg.Filter = "ファイル(" & mstrCSV_Raed_Name & ")|" & mstrCSV_Raed_Name
            dlg.CheckFileExists = False
            If dlg.ShowDialog() <> DialogResult.OK Then
                mintCSV_Read_Status = 1
            ElseIf Not IO.File.Exists(dlg.FileName) Then
                mintCSV_Read_Status = 2
            ElseIf Not IO.Path.GetFileName(dlg.FileName).ToUpper Like mstrCSV_Raed_Name.ToUpper Then
                mintCSV_Read_Status = 3
            Else
                mstrCSV_Read_File_Name = dlg.FileName
                mintCSV_Read_Status = 0
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Save dialog for the CSV or PDF file. Status 0 chosen, 1 cancelled, 2 no file name, 3 a name
    ''' without the extension mstrCSV_Write_Filter_Chk.
    ''' </summary>
    Public Sub pfcCSV_Write_Main()
        Using dlg As New SaveFileDialog
            dlg.Title = mstrCSV_Write_Title
            dlg.InitialDirectory = FncPath(mstrCSV_Write_Path)
            dlg.FileName = mstrCSV_Write_Name
            dlg.Filter = mstrCSV_Write_Filter
            If dlg.ShowDialog() <> DialogResult.OK Then
                mintCSV_Write_Status = 1
            ElseIf IO.Path.GetFileName(dlg.FileName) = "" Then
                mintCSV_Write_Status = 2
            ElseIf Not dlg.FileName.ToUpper.EndsWith(mstrCSV_Write_Filter_Chk.ToUpper) Then
                mintCSV_Write_Status = 3
            Else
                mstrCSV_Write_File_Name = dlg.FileName
                mstrCSV_Write_Path = IO.Path.GetDirectoryName(dlg.FileName)
                mintCSV_Write_Status = 0
            End If
        End Using
    End Sub

    ''' <summary>Writes one line to mstrCSV_Write_File_Name, a new file unless blnAppend.</summary>
    Public Function pfcCSV_Write_Item(ByVal strID As String, ByVal blnAppend As Boolean, ByVal strLine As String) As Boolean
        Try
            Using sw As New IO.StreamWriter(mstrCSV_Write_File_Name, blnAppend, Encoding.Default)
                sw.Write(strLine)
                If Not strLine.EndsWith(vbCrLf) Then sw.Write(vbCrLf)
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
End Class
