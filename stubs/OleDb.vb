' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which runs on Windows only and
' which Mono's System.Data.OleDb does not implement. It declares the System.Data.OleDb members that
' dbQC calls and hands the work on to SQLite through Mono.Data.Sqlite: the file named by
' Data Source='...' is an SQLite database made from src/dbQC.sql. As OLE DB does, the @names in
' the SQL are placeholders filled by position, in the order the parameters were added.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        VarChar
        [Integer]
        WChar
        [Boolean]
        [Date]
    End Enum

    Public Class OleDbException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Private db As SqliteConnection
        Private readers As New List(Of SqliteDataReader)

        Public Property ConnectionString As String

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If db Is Nothing Then Return ConnectionState.Closed
                Return db.State
            End Get
        End Property

        ''' <summary>
        ''' Opens the file named by Data Source; as Jet does, a missing file is refused, not created.
        ''' </summary>
        Public Sub Open()
            ' Only a Data Source value in single quotes is found here, unlike real OLE DB
            ' connection strings, which may also give it unquoted.
            Dim file As String = Regex.Match(ConnectionString, "Data Source='([^']*)'").Groups(1).Value
            Dim builder As New SqliteConnectionStringBuilder()
            builder.DataSource = file
            builder.FailIfMissing = True
            Try
                db = New SqliteConnection(builder.ToString())
                db.Open()
            Catch ex As Exception
                db = Nothing
                Throw New OleDbException("Could not find file '" & file & "'.", ex)
            End Try
        End Sub

        Public Sub Close()
            For Each r As SqliteDataReader In readers
                r.Close()
            Next
            readers.Clear()
            If db IsNot Nothing Then db.Close()
            db = Nothing
        End Sub

        Friend Function Command(ByVal sql As String, ByVal parameters As OleDbParameterCollection) As SqliteCommand
            If db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Dim com As New SqliteCommand(Regex.Replace(sql, "@\w+", "?"), db)
            Dim count As Integer = Regex.Matches(sql, "@\w+").Count
            For i As Integer = 0 To Math.Min(count, parameters.Count) - 1
                Dim value As Object = parameters.Item(i).Value
                If TypeOf value Is Date Then value = CDate(value).ToString("yyyy-MM-dd HH:mm:ss")
                If TypeOf value Is Boolean Then value = If(CBool(value), 1, 0)
                com.Parameters.Add(New SqliteParameter() With {.Value = If(value, DBNull.Value)})
            Next
            Return com
        End Function

        Friend Function Reader(ByVal com As SqliteCommand) As SqliteDataReader
            Dim r As SqliteDataReader = com.ExecuteReader()
            readers.Add(r)
            Return r
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Private list As New List(Of OleDbParameter)

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return list(index)
            End Get
        End Property

        ''' <summary>
        ''' A name not in the list gives Nothing here, unlike OleDbParameterCollection, which throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As OleDbParameter
            Get
                Return list.Find(Function(p) p.ParameterName = name)
            End Get
        End Property

        ''' <summary>
        ''' The type is ignored and the value left Nothing here, whereas
        ''' OleDbParameterCollection.Add sets the parameter's OleDbType.
        ''' </summary>
        Public Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Return AddWithValue(name, Nothing)
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter() With {.ParameterName = name, .Value = value}
            list.Add(p)
            Return p
        End Function

        Public Sub Clear()
            list.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            CommandText = sql
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Connection.Command(CommandText, Parameters).ExecuteNonQuery()
        End Function

        ''' <summary>
        ''' A null first value comes back as Nothing here, whereas OleDbCommand.ExecuteScalar
        ''' returns DBNull.Value for it.
        ''' </summary>
        Public Function ExecuteScalar() As Object
            Dim value As Object = Connection.Command(CommandText, Parameters).ExecuteScalar()
            If value Is DBNull.Value Then Return Nothing
            Return value
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Connection.Reader(Connection.Command(CommandText, Parameters)))
        End Function
    End Class

    ''' <summary>
    ''' SQLite hands integers back as Int64 and text as it was stored, so each typed read converts.
    ''' </summary>
    Public Class OleDbDataReader
        Private r As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            r = reader
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return r.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            Return r.Read()
        End Function

        Private Function Value(ByVal i As Integer) As Object
            Dim v As Object = r.GetValue(i)
            If v Is DBNull.Value Then Throw New InvalidCastException("The field " & i & " is null.")
            Return v
        End Function

        ''' <summary>
        ''' Any value Convert can turn into the type is accepted here, whereas the OleDbDataReader
        ''' Get methods throw InvalidCastException unless the column already holds that type.
        ''' </summary>
        Public Function GetInt32(ByVal i As Integer) As Integer
            Return Convert.ToInt32(Value(i))
        End Function

        Public Function GetString(ByVal i As Integer) As String
            Return Convert.ToString(Value(i))
        End Function

        Public Function GetBoolean(ByVal i As Integer) As Boolean
            Return Convert.ToBoolean(Value(i))
        End Function

        Public Function GetDateTime(ByVal i As Integer) As Date
            Return Convert.ToDateTime(Value(i))
        End Function

        Public Function GetDouble(ByVal i As Integer) As Double
            Return Convert.ToDouble(Value(i))
        End Function

        Public Sub Close()
            r.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, connection)
        End Sub

        ''' <summary>
        ''' As a data adapter does, a closed connection is opened for the fill and closed again.
        ''' </summary>
        Public Function Fill(ByVal table As DataTable) As Integer
            Dim con As OleDbConnection = SelectCommand.Connection
            Dim wasClosed As Boolean = con.State <> ConnectionState.Open
            If wasClosed Then con.Open()
            Try
                Return New SqliteDataAdapter(con.Command(SelectCommand.CommandText, SelectCommand.Parameters)).Fill(table)
            Finally
                If wasClosed Then con.Close()
            End Try
        End Function
    End Class

End Namespace
