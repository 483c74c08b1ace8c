Imports System.Data.OracleClient

''' <summary>The mix master; the program only hands it the connection and the common class.</summary>
Public Class clsMIXMT
    Public mcnnMate As OracleConnection
    Public mobjcommDB As clsCommDB
End Class
