Imports System.Data.OracleClient

''' <summary>The system master (SYSTM), one record per company.</summary>
Public Class clsSYSTM
    Public Structure udtSYSTM
        Public mintKAISYA As Integer
        Public mintHASU As Integer
    End Structure

    Public mcnnMate As OracleConnection
    Public mobjcommDB As clsCommDB
    ''' <summary>
    ''' mintKAISYA of element 0 is the lookup key and must be set before fncシステム_get.
    ''' </summary>
    Public mudtSYSTM(0) As udtSYSTM

    Public Sub subシステム_Clear_All()
        ReDim mudtSYSTM(0)
    End Sub

    Public Function fncシステム_get() As Boolean
        With mudtSYSTM(0)
            Dim rdr As OracleDataReader = clsCommDB.FncCmd(mcnnMate, "SELECT HASU FROM SYSTM WHERE KAISYA = :KAISYA", "KAISYA", .mintKAISYA).ExecuteReader()
            fncシステム_get = rdr.Read()
            ' HASU is copied only when the company's row exists; otherwise mintHASU keeps its
            ' earlier value.
            If fncシステム_get Then .mintHASU = rdr("HASU")
            rdr.Close()
        End With
    End Function
End Class
