' Stand-in for the maker's data access GarviLin.Machine.UDB, which talks to SQL Server: here it runs
' on SQLite through Mono.Data.Sqlite. A stored procedure is a row of the table sysProcedures (Name,
' Body) that the schema script fills; a call runs its body with the SqlParameters' names and values.
' The T-SQL that the library's own SQL uses is turned into SQLite's: the N'...' prefix is dropped,
' DATALENGTH(x) becomes length(x) (the byte count of a BLOB), and FILESTREAM's x.PathName() is
' answered with where the data is kept: the database file's path. A 'dd/MM/yyyy' literal, which SQL
' Server reads as a date, day first, becomes 'yyyy-MM-dd', the text SQLite's dates compare with.
' UPPER folds all letters, as SQL Server's does, not only ASCII ones.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.GarviLin.Machine
    Public NotInheritable Class UDB
        Private Shared mConnString As String = ""

        ''' <summary>
        ''' Mono.Data.Sqlite finds such functions itself only in assemblies loaded before its first
        ''' connection, which a host's own connection may open first.
        ''' </summary>
        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(SqlUpper))
        End Sub

        Public Shared Sub SetConnectionString(ByVal ConnString As String)
            mConnString = ConnString
        End Sub

        ''' <summary>
        ''' Only SQL Server's dialect is served here, so the type changes nothing.
        ''' </summary>
        Public Shared Sub SetDBType(ByVal DBType As Integer)
        End Sub

        Public Shared Function SelectTable(ByVal strSQL As String, Optional ByVal Params() As SqlParameter = Nothing) As DataTable
            Return Run(strSQL, Params, AddressOf Fill)
        End Function

        Public Shared Function SelectTableSP(ByVal SPName As String, ByVal Params() As SqlParameter) As DataTable
            Return Run(Procedure(SPName), Params, AddressOf Fill)
        End Function

        ''' <summary>
        ''' Answers the number of rows the procedure changed.
        ''' </summary>
        Public Shared Function ExecuteSP(ByVal SPName As String, ByVal Params() As SqlParameter) As Integer
            Return Run(Procedure(SPName), Params, Function(cmd) cmd.ExecuteNonQuery())
        End Function

        Public Shared Function ExecuteScalar(ByVal SPName As String, ByVal Params() As SqlParameter) As Object
            Return Run(Procedure(SPName), Params, Function(cmd) cmd.ExecuteScalar())
        End Function

        Private Shared Function Fill(ByVal cmd As SqliteCommand) As Object
            Dim dt As New DataTable
            Using da As New SqliteDataAdapter(cmd)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' The body of a procedure; an unknown one is an error, as SQL Server gives.
        ''' </summary>
        Private Shared Function Procedure(ByVal SPName As String) As String
            Dim body As Object = Run("SELECT Body FROM sysProcedures WHERE Name=@Name", {New SqlParameter("@Name", SPName)}, Function(cmd) cmd.ExecuteScalar())
            If body Is Nothing OrElse IsDBNull(body) Then Throw New DataException("Could not find stored procedure '" & SPName & "'.")
            Return body
        End Function

        Private Shared Function Run(ByVal strSQL As String, ByVal Params() As SqlParameter, ByVal work As Func(Of SqliteCommand, Object)) As Object
            Using cn As New SqliteConnection(mConnString)
                cn.Open()
                Using cmd As New SqliteCommand(ToSqlite(strSQL), cn)
                    If Params IsNot Nothing Then
                        For Each p As SqlParameter In Params
                            cmd.Parameters.AddWithValue(p.ParameterName, If(p.Value, DBNull.Value))
                        Next
                    End If
                    Return work(cmd)
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Rewrites only the code between string literals, so text inside quotes is kept as it is.
        ''' </summary>
        Private Shared Function ToSqlite(ByVal strSQL As String) As String
            Dim parts() As String = Regex.Split(strSQL, "('(?:[^']|'')*')")
            Dim dbPath As String = Path.GetFullPath(New SqliteConnectionStringBuilder(mConnString).DataSource).Replace("'", "''")
            For i As Integer = 0 To parts.Length - 1 Step 2
                parts(i) = Regex.Replace(parts(i), "\bDATALENGTH\s*\(", "length(", RegexOptions.IgnoreCase)
                parts(i) = Regex.Replace(parts(i), "\b\w+\.PathName\(\)", "'" & dbPath & "'", RegexOptions.IgnoreCase)
                If i + 1 < parts.Length Then
                    parts(i) = Regex.Replace(parts(i), "(?<![\w\]])N$", "", RegexOptions.IgnoreCase)
                    parts(i + 1) = Regex.Replace(parts(i + 1), "^'(\d{2})/(\d{2})/(\d{4})'$", "'$3-$2-$1'")
                End If
            Next
            Return String.Join("", parts)
        End Function
    End Class

    <SqliteFunction(Name:="UPPER", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class SqlUpper
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return If(TypeOf args(0) Is String, CStr(args(0)).ToUpperInvariant(), args(0))
        End Function
    End Class
End Namespace
