Imports System.Data.OracleClient

''' <summary>The staff master (TANTO).</summary>
Public Class clsTANTO
    Public mcnnMate As OracleConnection
    Public mobjcommDB As clsCommDB
    Public mintKAISYA As Integer
    Public mlngCD As Long
    Public mstrTANTO_Name As String
    Public mintPassWord As Integer
    Public mintLevel As Integer

    ''' <summary>True when the company has staff mlngCD; then sets the name, password and level.</summary>
    Public Function fncTANTO_Check() As Boolean
        Dim rdr As OracleDataReader = clsCommDB.FncCmd(mcnnMate, "SELECT NM, PASSWORD, LEVEL FROM TANTO WHERE KAISYA = :KAISYA AND CD = :CD", "KAISYA", mintKAISYA, "CD", mlngCD).ExecuteReader()
        fncTANTO_Check = rdr.Read()
        If fncTANTO_Check Then
            mstrTANTO_Name = rdr("NM")
            mintPassWord = rdr("PASSWORD")
            mintLevel = rdr("LEVEL")
        End If
        rdr.Close()
    End Function

    ''' <summary>Fills the staff codes of the company into the column CD of dtb.</summary>
    Public Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
        Return clsTENPO.FncCD_Fill(clsCommDB.FncCmd(mcnnMate, "SELECT CD FROM TANTO WHERE KAISYA = :KAISYA", "KAISYA", mintKAISYA), dtb)
    End Function
End Class
