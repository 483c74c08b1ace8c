' Stand-in for the Oracle client (System.Data.OracleClient), which can't be had here. Every call
' is handed on to Mono.Data.Sqlite, so the Data Source of the connection string names an SQLite
' file (relative to the program folder) in place of the Oracle server.
Imports Mono.Data.Sqlite

Namespace System.Data.OracleClient

    Public NotInheritable Class OracleConnection
        Friend ReadOnly mcnn As New SqliteConnection()
        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal strConnection As String)
            ConnectionString = strConnection
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return mcnn.State
            End Get
        End Property

        ' Only the Data Source is kept; user and password have no meaning for the file.
        Public Sub Open()
            Dim strFile As String = ""
            For Each strPart As String In ConnectionString.Split(";"c)
                Dim aryKV() As String = strPart.Split("="c)
                If aryKV(0).Trim.ToUpper = "DATA SOURCE" Then strFile = aryKV(1).Trim
            Next
            strFile = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strFile)
            mcnn.ConnectionString = "Data Source=" & strFile & ";FailIfMissing=True"
            mcnn.Open()
        End Sub

        Public Sub Close()
            mcnn.Close()
        End Sub

        Public Function BeginTransaction() As OracleTransaction
            Return New OracleTransaction(mcnn.BeginTransaction())
        End Function
    End Class

    Public NotInheritable Class OracleTransaction
        Friend ReadOnly mtrn As SqliteTransaction

        Friend Sub New(ByVal trn As SqliteTransaction)
            mtrn = trn
        End Sub

        Public Sub Commit()
            mtrn.Commit()
        End Sub

        Public Sub Rollback()
            mtrn.Rollback()
        End Sub
    End Class

    ''' <summary>
    ''' Unlike the real OracleParameterCollection, this one has only AddWithValue: there is no Add,
    ''' indexer, Count or Clear, so parameters can only be appended.
    ''' </summary>
    Public NotInheritable Class OracleParameterCollection
        Friend ReadOnly mlst As New Generic.List(Of SqliteParameter)

        ' Oracle's ":NAME" placeholders are SQLite's too; a name given without the colon gets it.
        Public Sub AddWithValue(ByVal strName As String, ByVal objValue As Object)
            If Not strName.StartsWith(":") Then strName = ":" & strName
            mlst.Add(New SqliteParameter(strName, objValue))
        End Sub
    End Class

    Public NotInheritable Class OracleCommand
        Public Property CommandText As String
        Public Property Connection As OracleConnection
        Public Property Transaction As OracleTransaction
        Public ReadOnly Property Parameters As New OracleParameterCollection

        Public Sub New(ByVal strSQL As String, ByVal cnn As OracleConnection)
            CommandText = strSQL
            Connection = cnn
        End Sub

        Private Function Fnc_Command() As SqliteCommand
            Dim cmd As New SqliteCommand(CommandText, Connection.mcnn)
            If Transaction IsNot Nothing Then cmd.Transaction = Transaction.mtrn
            For Each prm As SqliteParameter In Parameters.mlst
                cmd.Parameters.Add(prm)
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Fnc_Command().ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OracleDataReader
            Return New OracleDataReader(Fnc_Command().ExecuteReader())
        End Function
    End Class

    ''' <summary>
    ''' Unlike the real OracleDataReader, which is an IDataReader with typed getters, a field count
    ''' and Dispose, this one can only read rows, give a field by name and close.
    ''' </summary>
    Public NotInheritable Class OracleDataReader
        Private ReadOnly mrdr As SqliteDataReader

        Friend Sub New(ByVal rdr As SqliteDataReader)
            mrdr = rdr
        End Sub

        Public Function Read() As Boolean
            Return mrdr.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal strName As String) As Object
            Get
                Return mrdr(strName)
            End Get
        End Property

        Public Sub Close()
            mrdr.Close()
        End Sub
    End Class

End Namespace
