' Stand-in for the host's slConnect library: the process's one database connection, which carries the module's
' LINQ to SQL (SQL Server dialect) onto the PostgreSQL stand-in database, the host transactions and the
' stored-function runner.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Npgsql

Namespace Syvoza.slConnect

    Public Module defs
        Public gDBConfigMgr As New cDBConfigMgr
        Public gTxMgr As New cTxMgr
    End Module

    Public Class cDBConfigMgr
        Private _cx As PgConnection
        ''' <summary>
        ''' The shared connection, opened on first use. Setting: environment variable OBBEREX_DB.
        ''' </summary>
        Public ReadOnly Property cxString As PgConnection
            Get
                If _cx Is Nothing Then
                    _cx = New PgConnection(If(Environment.GetEnvironmentVariable("OBBEREX_DB"), "Host=localhost;Database=obberex;Username=obberex;Password=obberex"))
                    _cx.Open()
                End If
                Return _cx
            End Get
        End Property
    End Class

    Public Class cTxMgr
        Private tx As DbTransaction
        Public Sub StartTransaction()
            tx = gDBConfigMgr.cxString.BeginTransaction()
        End Sub
        Public Sub CommitTransaction()
            Dim t = tx
            tx = Nothing
            t.Commit()
        End Sub
        Public Sub RollbackTransaction()
            If tx IsNot Nothing Then tx.Rollback() : tx = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Runs a database function of schema dbo with named parameters.
    ''' </summary>
    Public Class cProcExec
        Implements IDisposable
        Private ReadOnly name As String
        Private ReadOnly cmd As New NpgsqlCommand()
        Public Sub New(ByVal procName As String)
            name = procName
            cmd.Connection = gDBConfigMgr.cxString.Inner
        End Sub
        Public Sub AddParam(ByVal paramName As String, ByVal value As Object)
            cmd.Parameters.AddWithValue(paramName, value)
        End Sub
        Public Sub Exec()
            cmd.CommandText = String.Format("SELECT * FROM dbo.""{0}""({1})", name,
                String.Join(", ", From p In cmd.Parameters.Cast(Of NpgsqlParameter)() Select String.Format("""{0}"" => @{0}", p.ParameterName)))
            cmd.ExecuteNonQuery()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            cmd.Dispose()
        End Sub
    End Class

    Friend Module cSql
        ''' <summary>
        ''' A command on the shared connection; values become the parameters @p0, @p1...
        ''' </summary>
        Friend Function Cmd(ByVal sql As String, ByVal ParamArray values() As Object) As NpgsqlCommand
            Dim c As New NpgsqlCommand(sql, gDBConfigMgr.cxString.Inner)
            For i = 0 To values.Length - 1
                c.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return c
        End Function
        Friend Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using c = Cmd(sql, values)
                Return c.ExecuteScalar()
            End Using
        End Function
    End Module

    Public Class PgConnection
        Inherits DbConnection
        Friend ReadOnly Inner As NpgsqlConnection
        ''' <summary>
        ''' The outermost open transaction; a transaction begun inside it is a savepoint.
        ''' </summary>
        Friend Current As PgTransaction
        Public Sub New(ByVal cx As String)
            Inner = New NpgsqlConnection(cx)
        End Sub
        Public Overrides Property ConnectionString As String
            Get
                Return Inner.ConnectionString
            End Get
            Set(ByVal value As String)
                Inner.ConnectionString = value
            End Set
        End Property
        Public Overrides ReadOnly Property Database As String
            Get
                Return Inner.Database
            End Get
        End Property
        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Inner.DataSource
            End Get
        End Property
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' This stub returns a fixed string whatever the server is, unlike a provider
                ' connection, which reports the version of the server it is connected to.
                Return "10.00.0000"
            End Get
        End Property
        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property
        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub
        Public Overrides Sub Close()
            Inner.Close()
        End Sub
        Public Overrides Sub Open()
            Inner.Open()
        End Sub
        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            ' When a transaction is already open, this stub hands back a savepoint instead, unlike
            ' NpgsqlConnection, which throws on a second BeginTransaction.
            If Current IsNot Nothing Then Return New PgTransaction(Me, Nothing)
            Current = New PgTransaction(Me, Inner.BeginTransaction(isolationLevel))
            Return Current
        End Function
        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New PgCommand(Me)
        End Function
    End Class

    ''' <summary>
    ''' Rewrites the SQL Server statements of LINQ to SQL for PostgreSQL.
    ''' </summary>
    Public Class PgCommand
        Inherits DbCommand
        Private ReadOnly cmd As NpgsqlCommand
        Private con As PgConnection
        Private tx As PgTransaction
        Private proc As Boolean
        Private ReadOnly outs As New Dictionary(Of String, String)
        Public Sub New(ByVal c As PgConnection)
            con = c
            cmd = c.Inner.CreateCommand()
        End Sub
        Public Overrides Property CommandText As String
        ''' <summary>
        ''' CommandTimeout is kept but never copied to the inner Npgsql command, so the value set
        ''' here has no effect, unlike a provider command, which waits that many seconds.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource
        Protected Overrides Property DbConnection As DbConnection
            Get
                Return con
            End Get
            Set(ByVal value As DbConnection)
                con = CType(value, PgConnection)
            End Set
        End Property
        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return cmd.Parameters
            End Get
        End Property
        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return tx
            End Get
            Set(ByVal value As DbTransaction)
                tx = CType(value, PgTransaction)
            End Set
        End Property
        Public Overrides Sub Cancel()
            cmd.Cancel()
        End Sub
        ''' <summary>
        ''' This does nothing here, unlike provider commands, which prepare the statement on the
        ''' server; the command still runs, just unprepared.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub
        Protected Overrides Function CreateDbParameter() As DbParameter
            Return cmd.CreateParameter()
        End Function
        Private Sub Translate()
            Dim sql = CommandText
            proc = False
            Dim m = Regex.Match(sql, "^EXEC @RETURN_VALUE = (\S+)(.*)$", RegexOptions.Singleline)
            If m.Success Then
                proc = True
                sql = "SELECT * FROM " & m.Groups(1).Value & "(" & Regex.Replace(m.Groups(2).Value, "@(\w+) = (@\w+)( OUTPUT)?", """$1"" => $2").Trim & ")"
                outs.Clear()
                For Each o As Match In Regex.Matches(m.Groups(2).Value, "@(\w+) = @(\w+) OUTPUT")
                    outs(o.Groups(1).Value) = o.Groups(2).Value
                Next
            End If
            sql = Regex.Replace(sql, "\[([^\]]+)\]", """$1""")
            sql = Regex.Replace(sql, "\r?\n\r?\nSELECT", ";" & vbCrLf & "SELECT")
            sql = Regex.Replace(sql, "CONVERT\(\w+,SCOPE_IDENTITY\(\)\)", "lastval()")
            Dim t = Regex.Match(sql, "^SELECT TOP \((\d+)\) ")
            If t.Success Then sql = "SELECT " & sql.Substring(t.Length) & " LIMIT " & t.Groups(1).Value
            cmd.CommandText = sql
        End Sub
        ''' <summary>
        ''' Runs a function once, copies its output columns into the OUTPUT parameters and hands its row back.
        ''' </summary>
        Private Function RunProc() As DbDataReader
            Dim c2 As New NpgsqlCommand(cmd.CommandText, con.Inner)
            For Each p As NpgsqlParameter In cmd.Parameters
                If p.ParameterName.TrimStart("@"c) <> "RETURN_VALUE" Then c2.Parameters.AddWithValue(p.ParameterName.TrimStart("@"c), If(p.Value, DBNull.Value))
            Next
            Dim rows As New DataTable
            Using r = c2.ExecuteReader()
                rows.Load(r)
            End Using
            For Each kv In outs
                cmd.Parameters(kv.Value).Value = rows.Rows(0)(kv.Key)
            Next
            cmd.Parameters("RETURN_VALUE").Value = 0
            Return rows.CreateDataReader()
        End Function
        Public Overrides Function ExecuteNonQuery() As Integer
            Translate()
            If proc Then RunProc().Dispose() : Return 0
            Return cmd.ExecuteNonQuery()
        End Function
        Public Overrides Function ExecuteScalar() As Object
            Translate()
            ' An EXEC text goes straight to Npgsql here without RunProc, so its OUTPUT parameters
            ' and RETURN_VALUE are left unset, unlike SqlCommand.ExecuteScalar, which fills them.
            Return cmd.ExecuteScalar()
        End Function
        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Translate()
            If proc Then Return RunProc()
            Return cmd.ExecuteReader(behavior)
        End Function
    End Class

    Public Class PgTransaction
        Inherits DbTransaction
        Private ReadOnly con As PgConnection
        Private ReadOnly Inner As NpgsqlTransaction
        ''' <summary>
        ''' Without an Npgsql transaction, this one is a savepoint inside the outermost one.
        ''' </summary>
        Public Sub New(ByVal c As PgConnection, ByVal t As NpgsqlTransaction)
            con = c
            Inner = t
            If t Is Nothing Then Run("SAVEPOINT sp")
        End Sub
        Private Sub Run(ByVal sql As String)
            Using c As New NpgsqlCommand(sql, con.Inner)
                c.ExecuteNonQuery()
            End Using
        End Sub
        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return con
            End Get
        End Property
        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return If(Inner Is Nothing, IsolationLevel.ReadCommitted, Inner.IsolationLevel)
            End Get
        End Property
        Public Overrides Sub Commit()
            If Inner Is Nothing Then Run("RELEASE SAVEPOINT sp") : Return
            con.Current = Nothing
            Inner.Commit()
        End Sub
        Public Overrides Sub Rollback()
            If Inner Is Nothing Then Run("ROLLBACK TO SAVEPOINT sp") : Return
            con.Current = Nothing
            Inner.Rollback()
        End Sub
    End Class
End Namespace
