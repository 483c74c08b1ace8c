Imports System.Data.OracleClient

''' <summary>The store master (TENPO).</summary>
Public Class clsTENPO
    Public mcnnMate As OracleConnection
    Public mobjcommDB As clsCommDB
    Public mintKAISYA As Integer

    ''' <summary>Fills the store codes of the company into the column CD of dtb.</summary>
    Public Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
        Return FncCD_Fill(clsCommDB.FncCmd(mcnnMate, "SELECT CD FROM TENPO WHERE KAISYA = :KAISYA", "KAISYA", mintKAISYA), dtb)
    End Function

    ''' <summary>Adds a row to dtb for each code the command reads.</summary>
    Friend Shared Function FncCD_Fill(ByVal cmd As OracleCommand, ByVal dtb As DataTable) As Boolean
        Dim rdr As OracleDataReader = cmd.ExecuteReader()
        Do While rdr.Read()
            Dim dro As DataRow = dtb.NewRow
            dro("CD") = rdr("CD")
            dtb.Rows.Add(dro)
        Loop
        rdr.Close()
        Return True
    End Function
End Class
