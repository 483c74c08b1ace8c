Imports System.Data.OracleClient

''' <summary>
''' Store picker. One instance is shown again and again and keeps the ticked stores in
''' mudtTENPO_SET(0 .. mintTenpo_Max - 1) between showings, so mintTenpo_Max is 0 while no store is
''' chosen; OK stores the ticks, Cancel leaves them as they were.
''' </summary>
Public Class Frm店舗選択
    Inherits Form

    Public Structure udtTENPO_SET
        Public intCd As Integer
        Public strTNM As String
        Public blnTSEL As Boolean
    End Structure

    Public mcnnMate As OracleConnection
    Public gobjcommDB As clsCommDB
    Public mint店舗選択 As Integer
    Public mintGroup_S As Integer
    Public mintTenpo_E As Integer
    Public mstr名称 As String
    Public mintTenpo_Max As Integer
    Public mudtTENPO_SET() As udtTENPO_SET
    Public mblnOutFlag As Boolean
    Private mudtList() As udtTENPO_SET

    Friend WithEvents clbTenpo As New CheckedListBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        clbTenpo.Dock = DockStyle.Fill : clbTenpo.CheckOnClick = True
        subPicker_Layout(Me, clbTenpo, btnOK, btnCancel)
    End Sub

    ''' <summary>
    ''' Each showing reloads the stores of the company up to mintTenpo_E; a chosen store keeps its
    ''' tick.
    ''' </summary>
    Private Sub Frm店舗選択_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        mblnOutFlag = False
        Text = mstr名称
        Dim lst As New List(Of udtTENPO_SET)
        Dim rdr As OracleDataReader = clsCommDB.FncCmd(mcnnMate, "SELECT CD, NM FROM TENPO WHERE KAISYA = :KAISYA AND CD <= :TENPO_E ORDER BY CD", _
                                                       "KAISYA", gintIni会社, "TENPO_E", mintTenpo_E).ExecuteReader()
        Do While rdr.Read()
            Dim udt As New udtTENPO_SET With {.intCd = CInt(rdr("CD")), .strTNM = rdr("NM").ToString()}
            For intI As Integer = 0 To mintTenpo_Max - 1
                If mudtTENPO_SET(intI).intCd = udt.intCd Then udt.blnTSEL = mudtTENPO_SET(intI).blnTSEL
            Next
            lst.Add(udt)
        Loop
        rdr.Close()
        mudtList = lst.ToArray()
        clbTenpo.Items.Clear()
        For Each udt As udtTENPO_SET In lst
            clbTenpo.Items.Add(Format(udt.intCd, "0000") & " " & udt.strTNM, udt.blnTSEL)
        Next
        ActiveControl = clbTenpo
    End Sub

    ''' <summary>Clears every tick; works before the list was ever loaded.</summary>
    Public Sub subProc_Ｇ全解除()
        mintTenpo_Max = 0
        For intI As Integer = 0 To clbTenpo.Items.Count - 1
            clbTenpo.SetItemChecked(intI, False)
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        For intI As Integer = 0 To mudtList.Length - 1
            mudtList(intI).blnTSEL = clbTenpo.GetItemChecked(intI)
        Next
        mudtTENPO_SET = Array.FindAll(mudtList, Function(udt) udt.blnTSEL)
        mintTenpo_Max = mudtTENPO_SET.Length
        mblnOutFlag = True
        Close()
    End Sub
End Class
