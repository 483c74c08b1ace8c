Imports System.Data.OracleClient

''' <summary>The department master (BUMON).</summary>
Public Class clsBUMON
    Public Structure udtBUMON
        Public mintKAISYA As Integer
        Public mintCD As Integer
        Public mintTAXNO As Integer
        Public mintURITAX As Integer
    End Structure

    Public mcnnMate As OracleConnection
    Public mobjcommDB As clsCommDB
    ''' <summary>
    ''' The caller must put KAISYA and CD into element 0 before calling fnc部門_get.
    ''' </summary>
    Public mudtBUMON(0) As udtBUMON

    Public Sub sub部門_Clear_All()
        ' The fresh element also clears the key, so it must be set again before the next lookup.
        ReDim mudtBUMON(0)
    End Sub

    ''' <summary>Fills mudtBUMON(0) for the key it holds; True when found.</summary>
    Public Function fnc部門_get() As Boolean
        With mudtBUMON(0)
            Dim rdr As OracleDataReader = clsCommDB.FncCmd(mcnnMate, "SELECT TAXNO, URITAX FROM BUMON WHERE KAISYA = :KAISYA AND CD = :CD", "KAISYA", .mintKAISYA, "CD", .mintCD).ExecuteReader()
            fnc部門_get = rdr.Read()
            ' When no row is found, TAXNO and URITAX keep whatever they held before.
            If fnc部門_get Then
                .mintTAXNO = rdr("TAXNO")
                .mintURITAX = rdr("URITAX")
            End If
            rdr.Close()
        End With
    End Function
End Class
