Imports System.Data.OracleClient

''' <summary>The tax master (TAXMF): two rates and the date the second takes over.</summary>
Public Class clsTAXMF
    Public mcnnMate As OracleConnection
    Public mobjcommDB As clsCommDB
    Public mintKAISYA As Integer
    Public mintCD As Integer
    Public mintZDATE As Integer
    Public mdecRITU1 As Decimal
    Public mdecRITU2 As Decimal

    ''' <summary>
    ''' The lookup uses mintKAISYA and mintCD. When a row is found, ZDATE, RITU1 and RITU2 are all
    ''' set; when none is found, False is returned and all three keep the previous call's values.
    ''' </summary>
    Public Function fncTAXMF_Check() As Boolean
        Dim rdr As OracleDataReader = clsCommDB.FncCmd(mcnnMate, "SELECT ZDATE, RITU1, RITU2 FROM TAXMF WHERE KAISYA = :KAISYA AND CD = :CD", "KAISYA", mintKAISYA, "CD", mintCD).ExecuteReader()
        fncTAXMF_Check = rdr.Read()
        If fncTAXMF_Check Then
            mintZDATE = rdr("ZDATE")
            mdecRITU1 = rdr("RITU1")
            mdecRITU2 = rdr("RITU2")
        End If
        rdr.Close()
    End Function
End Class
