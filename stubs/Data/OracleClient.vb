' Stand-in for the Oracle data provider (Oracle.DataAccess.Client): connection, command, parameter
' and reader that hand their work to Npgsql, with PostgreSQL standing in for the Oracle server.
' SQL text goes to PostgreSQL unchanged; column names come back upper-cased, as Oracle gives them.
Imports System.Data.Common
Imports Npgsql

Namespace Oracle.DataAccess.Client

    Public Class OracleConnection
        Friend mcnnPg As NpgsqlConnection

        ''' <summary>Oracle style: User Id=..;Password=..;Data Source=host[:port]/dbname</summary>
        Public Property ConnectionString As String = ""

        Public ReadOnly Property State As ConnectionState
            Get
                If mcnnPg Is Nothing Then Return ConnectionState.Closed
                Return mcnnPg.State
            End Get
        End Property

        ''' <summary>
        ''' Only a Data Source of host[:port]/name is understood here; text without a slash becomes
        ''' both host and database, where ODP.NET would resolve it as a TNS alias.
        ''' </summary>
        Public Sub Open()
            Dim ora As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            Dim strSource As String = CStr(ora("Data Source"))
            Dim strHost As String = strSource.Split("/"c)(0)
            Dim pg As New NpgsqlConnectionStringBuilder With {
                .Host = strHost.Split(":"c)(0),
                .Database = strSource.Substring(strSource.IndexOf("/"c) + 1),
                .Username = CStr(ora("User Id")),
                .Password = CStr(ora("Password"))}
            If strHost.Contains(":") Then pg.Port = CInt(strHost.Split(":"c)(1))
            mcnnPg = New NpgsqlConnection(pg.ConnectionString)
            mcnnPg.Open()
        End Sub

        Public Sub Close()
            If mcnnPg IsNot Nothing Then mcnnPg.Close()
        End Sub
    End Class

    Public Class OracleParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    ''' <summary>Parameters are written :NAME in the SQL text.</summary>
    Public Class OracleCommand
        Public Property CommandText As String
        Public Property Connection As OracleConnection
        Public ReadOnly Property Parameters As New List(Of OracleParameter)

        ''' <summary>
        ''' Parameters bind by name here, whereas ODP.NET binds them by position unless BindByName
        ''' is set; the two agree while each parameter is used once and added in text order.
        ''' </summary>
        Public Function ExecuteReader() As OracleDataReader
            Dim cmd As New NpgsqlCommand(CommandText, Connection.mcnnPg)
            For Each prm In Parameters
                cmd.Parameters.AddWithValue(prm.ParameterName, If(prm.Value, DBNull.Value))
            Next
            Return New OracleDataReader(cmd, cmd.ExecuteReader())
        End Function
    End Class

    Public Class OracleDataReader
        Inherits DbDataReader

        Private ReadOnly mcmd As NpgsqlCommand
        Private ReadOnly mrdr As NpgsqlDataReader

        Friend Sub New(ByVal cmd As NpgsqlCommand, ByVal rdr As NpgsqlDataReader)
            mcmd = cmd
            mrdr = rdr
        End Sub

        Public Overrides Function GetName(ByVal i As Integer) As String
            Return mrdr.GetName(i).ToUpperInvariant()
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Dim tbl As DataTable = mrdr.GetSchemaTable()
            For Each row As DataRow In tbl.Rows
                row("ColumnName") = CStr(row("ColumnName")).ToUpperInvariant()
            Next
            Return tbl
        End Function

        ''' <summary>
        ''' This also disposes the command the reader came from, which ODP.NET's reader leaves to
        ''' its owner.
        ''' </summary>
        Public Overrides Sub Close()
            If Not mrdr.IsClosed Then mrdr.Close()
            mcmd.Dispose()
        End Sub

        Public Overrides Function GetEnumerator() As System.Collections.IEnumerator
            Return New DbEnumerator(Me)
        End Function

        ' The rest is Npgsql's answer as it is (GetOrdinal already ignores case).
        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return mrdr.Depth
            End Get
        End Property
        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return mrdr.FieldCount
            End Get
        End Property
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return mrdr.HasRows
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mrdr.IsClosed
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return mrdr.RecordsAffected
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                Return mrdr(i)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return mrdr(name)
            End Get
        End Property
        Public Overrides Function Read() As Boolean
            Return mrdr.Read()
        End Function
        Public Overrides Function NextResult() As Boolean
            Return mrdr.NextResult()
        End Function
        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return mrdr.GetOrdinal(name)
        End Function
        ''' <summary>
        ''' This is Npgsql's type for the PostgreSQL column, so an integer column gives Int32 where
        ''' ODP.NET gives Decimal for a NUMBER column.
        ''' </summary>
        Public Overrides Function GetFieldType(ByVal i As Integer) As Type
            Return mrdr.GetFieldType(i)
        End Function
        ''' <summary>
        ''' This gives PostgreSQL type names such as integer or numeric, not Oracle names such as
        ''' NUMBER.
        ''' </summary>
        Public Overrides Function GetDataTypeName(ByVal i As Integer) As String
            Return mrdr.GetDataTypeName(i)
        End Function
        Public Overrides Function GetValue(ByVal i As Integer) As Object
            Return mrdr.GetValue(i)
        End Function
        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Return mrdr.GetValues(values)
        End Function
        Public Overrides Function IsDBNull(ByVal i As Integer) As Boolean
            Return mrdr.IsDBNull(i)
        End Function
        Public Overrides Function GetBoolean(ByVal i As Integer) As Boolean
            Return mrdr.GetBoolean(i)
        End Function
        Public Overrides Function GetByte(ByVal i As Integer) As Byte
            Return mrdr.GetByte(i)
        End Function
        Public Overrides Function GetBytes(ByVal i As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mrdr.GetBytes(i, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetChar(ByVal i As Integer) As Char
            Return mrdr.GetChar(i)
        End Function
        Public Overrides Function GetChars(ByVal i As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mrdr.GetChars(i, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetDateTime(ByVal i As Integer) As Date
            Return mrdr.GetDateTime(i)
        End Function
        Public Overrides Function GetDecimal(ByVal i As Integer) As Decimal
            Return mrdr.GetDecimal(i)
        End Function
        Public Overrides Function GetDouble(ByVal i As Integer) As Double
            Return mrdr.GetDouble(i)
        End Function
        Public Overrides Function GetFloat(ByVal i As Integer) As Single
            Return mrdr.GetFloat(i)
        End Function
        Public Overrides Function GetGuid(ByVal i As Integer) As Guid
            Return mrdr.GetGuid(i)
        End Function
        Public Overrides Function GetInt16(ByVal i As Integer) As Short
            Return mrdr.GetInt16(i)
        End Function
        Public Overrides Function GetInt32(ByVal i As Integer) As Integer
            Return mrdr.GetInt32(i)
        End Function
        Public Overrides Function GetInt64(ByVal i As Integer) As Long
            Return mrdr.GetInt64(i)
        End Function
        Public Overrides Function GetString(ByVal i As Integer) As String
            Return mrdr.GetString(i)
        End Function
    End Class

End Namespace
