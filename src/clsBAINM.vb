Imports System.Data.OracleClient

''' <summary>Reserved price change headers (BAINM), one per company, store and code.</summary>
Public Class clsBAINM
    ''' <summary>
    ''' Only the header's data lives here; the key (company, store, code) is in the class fields.
    ''' </summary>
    Public Structure udtBAINM
        Public mintSTRDATE As Integer
        Public mstrNM As String
        Public mintTNMTNO As Integer
        Public mstrPGMID As String
    End Structure

    Public mcnnMate As OracleConnection
    Public mobjcommDB As clsCommDB
    Public mtrnOracle As OracleTransaction
    Public mintKaisya As Integer
    Public mintTenpo As Integer
    Public mintCd As Integer
    ''' <summary>
    ''' Writes use element 0 only, so the array carries one header at a time.
    ''' </summary>
    Public mudtBAINM(0) As udtBAINM

    ''' <summary>
    ''' Store and code go back to 0, and ReDim gives a fresh one-element array with default fields;
    ''' mintKaisya is kept.
    ''' </summary>
    Public Sub sub予約売価変更名_Clear_All()
        mintTenpo = 0
        mintCd = 0
        ReDim mudtBAINM(0)
    End Sub

    ''' <summary>Fills TENPO, CD, NM and SDATE of the company's headers into dtb.</summary>
    Public Function fncSQL_DataTable_Index_Get_1(ByVal dtb As DataTable) As Boolean
        ' Every header of the company is read in no set order. dtb must already have TENPO, CD, NM
        ' and SDATE columns, and STRDATE lands in SDATE.
        Dim rdr As OracleDataReader = clsCommDB.FncCmd(mcnnMate, "SELECT TENPO, CD, NM, STRDATE FROM BAINM WHERE KAISYA = :KAISYA", "KAISYA", mintKaisya).ExecuteReader()
        Do While rdr.Read()
            Dim dro As DataRow = dtb.NewRow
            dro("TENPO") = rdr("TENPO")
            dro("CD") = rdr("CD")
            dro("NM") = rdr("NM")
            dro("SDATE") = rdr("STRDATE")
            dtb.Rows.Add(dro)
        Loop
        rdr.Close()
        ' True is returned for any result, even no rows; a query error throws rather than
        ' returning False.
        Return True
    End Function

    Public Sub SubInsertSQL(ByRef strSQL As String)
        ' The text comes back through ByRef for FncSQL_Write_Exec_NO, whose parameter names match
        ' these placeholders one for one.
        strSQL = "INSERT INTO BAINM (KAISYA, TENPO, CD, NM, STRDATE, TNMTNO, PGMID) VALUES (:KAISYA, :TENPO, :CD, :NM, :STRDATE, :TNMTNO, :PGMID)"
    End Sub

    ''' <summary>Runs strSQL in mtrnOracle with the header's values; False on failure.</summary>
    Public Function FncSQL_Write_Exec_NO(ByVal strSQL As String) As Boolean
        With mudtBAINM(0)
            ' Key values come from the class fields and the rest from mudtBAINM(0); the command
            ' runs inside mtrnOracle, so the caller commits or rolls back.
            Return clsCommDB.FncExec(mtrnOracle, clsCommDB.FncCmd(mcnnMate, strSQL, "KAISYA", mintKaisya, "TENPO", mintTenpo, "CD", mintCd, "NM", .mstrNM, "STRDATE", .mintSTRDATE, "TNMTNO", .mintTNMTNO, "PGMID", .mstrPGMID))
        End With
    End Function
End Class
