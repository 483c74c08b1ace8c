Imports System.Data.OracleClient

''' <summary>Reserved price change details (BAIHN), one per company, store, code and JAN.</summary>
Public Class clsBAIHN
    Public Structure udtM
        Public intSTRDATE As Integer
        Public decUKINS As Decimal
        Public decDKINS As Decimal
        Public decUKIN As Decimal
        Public decDKIN As Decimal
    End Structure

    Public mcnnMate As OracleConnection
    Public mobjcommDB As clsCommDB
    Public mtrnOracle As OracleTransaction
    Public mintKaisya As Integer
    Public mintTenpo As Integer
    Public mintCd As Integer
    Public mlngJAN As Long
    Public mintTNMTNO As Integer
    Public mstrPGMID As String
    Public mstrSQL As String
    Public mudtM(0) As udtM

    ''' <summary>True when no detail exists yet for the key (a new entry), False for a change.</summary>
    Public Function FncJAN_Chk() As Boolean
        Dim rdr As OracleDataReader = clsCommDB.FncCmd(mcnnMate, "SELECT JAN FROM BAIHN WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND CD = :CD AND JAN = :JAN", "KAISYA", mintKaisya, "TENPO", mintTenpo, "CD", mintCd, "JAN", mlngJAN).ExecuteReader()
        FncJAN_Chk = Not rdr.Read()
        rdr.Close()
    End Function

    Public Sub SubCSV_Delate_SQL()
        mstrSQL = "DELETE FROM BAIHN WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND CD = :CD AND JAN = :JAN"
    End Sub

    Public Sub SubCSV_Insert_SQL()
        mstrSQL = "INSERT INTO BAIHN (KAISYA, TENPO, CD, JAN, STRDATE, UKINS, DKINS, UKIN, DKIN, TNMTNO, PGMID) VALUES (:KAISYA, :TENPO, :CD, :JAN, :STRDATE, :UKINS, :DKINS, :UKIN, :DKIN, :TNMTNO, :PGMID)"
    End Sub

    ''' <summary>Runs mstrSQL in mtrnOracle with the detail's values; False on failure.</summary>
    Public Function FncSQL_Write_Exec_NO() As Boolean
        With mudtM(0)
            Return clsCommDB.FncExec(mtrnOracle, clsCommDB.FncCmd(mcnnMate, mstrSQL, "KAISYA", mintKaisya, "TENPO", mintTenpo, "CD", mintCd, "JAN", mlngJAN, "STRDATE", .intSTRDATE, "UKINS", .decUKINS, "DKINS", .decDKINS, "UKIN", .decUKIN, "DKIN", .decDKIN, "TNMTNO", mintTNMTNO, "PGMID", mstrPGMID))
        End With
    End Function
End Class
