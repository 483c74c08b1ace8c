Imports System.Data.OracleClient

Namespace frmMASTER_GET
    ''' <summary>
    ''' Lists the codes and names of one master for one company and hands back the picked code.
    ''' mblnOutFlag is True only after a row was picked in this showing.
    ''' </summary>
    Public Class mfrmMASTER_GET
        Inherits Form

        Public mobjCmn As clsCommDB
        Public mcnnMate As OracleConnection
        ''' <summary>
        ''' The caller sets these inputs before showing the form: master number, company, and up to
        ''' two code ranges. Each range is used only when its Flag is True.
        ''' </summary>
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        ''' <summary>
        ''' mlngOutCD means something only when mblnOutFlag is True, because the OK path sets no
        ''' DialogResult that a caller could check instead.
        ''' </summary>
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long

        Friend WithEvents lvwMaster As New ListView
        Friend WithEvents btnOK As New Button
        Friend WithEvents btnCancel As New Button

        Public Sub New()
            With lvwMaster
                .Dock = DockStyle.Fill : .View = View.Details : .FullRowSelect = True
                .MultiSelect = False : .HideSelection = False
                .Columns.Add("コード", 80) : .Columns.Add("名称", 240)
            End With
            subPicker_Layout(Me, lvwMaster, btnOK, btnCancel)
        End Sub

        ''' <summary>
        ''' Each showing reloads the list. The master number chooses table and caption; an unknown
        ''' master gives an empty list. Conditions limit the codes to their From..To range.
        ''' </summary>
        Private Sub mfrmMASTER_GET_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
            ' VisibleChanged also fires when the form is hidden, and hiding must not reload the
            ' list.
            If Not Visible Then Exit Sub
            ' Resetting first means a showing closed by Cancel or Esc reports nothing picked,
            ' whatever an earlier showing picked.
            mblnOutFlag = False
            lvwMaster.Items.Clear()
            Dim strTable As String = ""
            Select Case mintInMaster
                Case 14
                    ' The title is set afresh only here, so the condition names appended below do
                    ' not pile up over repeated showings. For any other master the title keeps its
                    ' old text.
                    strTable = "TANTO" : Text = "担当者マスタ"
            End Select
            If strTable = "" Then Exit Sub
            Dim strSQL As String = "SELECT CD, NM FROM " & strTable & " WHERE KAISYA = :KAISYA"
            ' The parameters are listed as alternating name and value entries for FncCmd.
            Dim lstPrm As New List(Of Object) From {"KAISYA", mintInKaisya}
            If mblnInCond1_Flag Then
                ' When both ranges are given they are joined with AND. For example, Cond1 alone
                ' with 100..199 gives WHERE KAISYA = :KAISYA AND CD BETWEEN :F1 AND :T1 ORDER BY
                ' CD.
                strSQL &= " AND CD BETWEEN :F1 AND :T1"
                lstPrm.AddRange(New Object() {"F1", mlngInCond1_From, "T1", mlngInCond1_To})
                Text &= "  " & mstrInCond1_Name
            End If
            If mblnInCond2_Flag Then
                strSQL &= " AND CD BETWEEN :F2 AND :T2"
                lstPrm.AddRange(New Object() {"F2", mlngInCond2_From, "T2", mlngInCond2_To})
                Text &= "  " & mstrInCond2_Name
            End If
            Dim rdr As OracleDataReader = clsCommDB.FncCmd(mcnnMate, strSQL & " ORDER BY CD", lstPrm.ToArray()).ExecuteReader()
            Do While rdr.Read()
                lvwMaster.Items.Add(New ListViewItem(New String() {rdr("CD").ToString(), rdr("NM").ToString()}))
            Loop
            rdr.Close()
            If lvwMaster.Items.Count > 0 Then
                ' Preselecting the first row lets Enter or OK pick it at once.
                lvwMaster.Items(0).Selected = True : lvwMaster.Items(0).Focused = True
            End If
            ActiveControl = lvwMaster
        End Sub

        Private Sub lvwMaster_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvwMaster.KeyDown
            ' Setting Handled keeps Enter from going further once the pick is made.
            If e.KeyCode = Keys.Enter Then e.Handled = True : subPick()
        End Sub

        Private Sub subPick() Handles btnOK.Click, lvwMaster.DoubleClick
            If lvwMaster.SelectedItems.Count = 0 Then Exit Sub
            ' The code is read back from the first column's text, so CLng throws if that text is
            ' not a number.
            mlngOutCD = CLng(lvwMaster.SelectedItems(0).Text)
            mblnOutFlag = True
            Close()
        End Sub
    End Class
End Namespace
