Imports System.Data.OracleClient

''' <summary>The product master (SYOHN), one record per company, store and JAN.</summary>
Public Class clsSYOHN
    Public Structure udtSYOHN
        Public mintKAISYA As Integer
        Public mintTENPO As Integer
        Public mlngCD As Long
        Public mdecUKINS As Decimal
        Public mdecDKINS As Decimal
        Public mdecUKIN As Decimal
        Public mdecDKIN As Decimal
        Public mintURITAX As Integer
        Public mintBUMON As Integer
    End Structure

    Public mbln有効(80) As Boolean
    Public mcnnMate As OracleConnection
    Public mobjcommDB As clsCommDB
    Public mintKaisya As Integer
    Public mintTenpo As Integer
    ''' <summary>
    ''' mintKaisya, mintTenpo and mlngCd key only fncSyohn_Check_NoDelete; fnc商品_get uses the key
    ''' inside mudtSYOHN(0) instead.
    ''' </summary>
    Public mlngCd As Long
    Public mudtSYOHN(0) As udtSYOHN

    ''' <summary>True when the store has product mlngCd and it is not deleted.</summary>
    Public Function fncSyohn_Check_NoDelete() As Boolean
        ' DELFLG = 0 is required, so a deleted product returns False just as a missing one does.
        Dim rdr As OracleDataReader = clsCommDB.FncCmd(mcnnMate, "SELECT CD FROM SYOHN WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND CD = :CD AND DELFLG = 0", "KAISYA", mintKaisya, "TENPO", mintTenpo, "CD", mlngCd).ExecuteReader()
        fncSyohn_Check_NoDelete = rdr.Read()
        rdr.Close()
    End Function

    Public Sub sub商品_Clear_All()
        ' ReDim clears the key fields of element 0 as well, so they must be set again before
        ' fnc商品_get.
        ReDim mudtSYOHN(0)
    End Sub

    ''' <summary>Fills mudtSYOHN(0) for the key it holds; True when found.</summary>
    Public Function fnc商品_get() As Boolean
        With mudtSYOHN(0)
            ' All columns are selected, but only the four prices, URITAX and BUMON are copied.
            Dim rdr As OracleDataReader = clsCommDB.FncCmd(mcnnMate, "SELECT * FROM SYOHN WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND CD = :CD", "KAISYA", .mintKAISYA, "TENPO", .mintTENPO, "CD", .mlngCD).ExecuteReader()
            fnc商品_get = rdr.Read()
            ' When no row is found, the price, tax and department fields keep their earlier
            ' values.
            If fnc商品_get Then
                .mdecUKINS = rdr("UKINS")
                .mdecDKINS = rdr("DKINS")
                .mdecUKIN = rdr("UKIN")
                .mdecDKIN = rdr("DKIN")
                .mintURITAX = rdr("URITAX")
                .mintBUMON = rdr("BUMON")
            End If
            rdr.Close()
        End With
    End Function
End Class
