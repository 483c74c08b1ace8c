''' <summary>
''' 帳票出力画面: runs RptMT0585_Out, then by gintPrintType shows it (1, until F1 戻る), prints it (2) or
''' writes it as PDF to gobjCommDB.mstrCSV_Write_File_Name (3), closing itself after 2 and 3.
''' While the form is open gcntFP is this form's key panel, so the report's progress bar shows here.
''' </summary>
Public Class mFrmRptPrint
    Inherits Form

    Private WithEvents CntFP As New cntFkeyPanel.cntFkeyPanel
    Private ReadOnly mViewer As New DataDynamics.ActiveReports.Viewer With {.Dock = DockStyle.Fill}
    Private mcntFPPrev As cntFkeyPanel.cntFkeyPanel

    Public Sub New()
        Text = "帳票出力"
        Size = New Size(1200, 860)
        StartPosition = FormStartPosition.CenterParent
        KeyPreview = True
        CntFP.Dock = DockStyle.Bottom
        Controls.Add(mViewer)
        Controls.Add(CntFP)
    End Sub

    Private Sub mFrmRptPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        mcntFPPrev = gcntFP
        gcntFP = CntFP

        CntFP.mcntFP_Init()
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(1) = True
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "戻る"
        CntFP.mcntFPcolBColor(1) = Color.LightCoral
        CntFP.mcntFPcolFColor(1) = Color.Black
        CntFP.cntsubFP_Disp(1)
        Refresh()

        '印刷SEQ (1～999 を循環)
        gobjCommDB.Xml初期設定.XmlPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo Mod 999 + 1
        gobjCommDB.mintPrintSEQ_999 = gobjCommDB.Xml初期設定.XmlPrintNo

        Try
            Dim objRpt As New RptMT0585_Out
            objRpt.Run()
            Select Case gintPrintType
                Case 1
                    mViewer.Document = objRpt.Document
                    Exit Sub
                Case 2
                    ' An empty name (neither setting given) prints on the default printer.
                    objRpt.Document.Print(If(gstrPrinterNm <> "", gstrPrinterNm, gstrIniプリンター))
                Case 3
                    objRpt.Document.ExportPdf(gobjCommDB.mstrCSV_Write_File_Name)
            End Select
        Catch ex As Exception
            MsgBox("帳票を出力できませんでした。" & vbCrLf & ex.Message)
        End Try
        Close()
    End Sub

    Private Sub mFrmRptPrint_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then Close()
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        If e = 1 Then Close()
    End Sub

    Private Sub mFrmRptPrint_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        gcntFP = mcntFPPrev
    End Sub
End Class
