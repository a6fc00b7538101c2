' Stand-in for System.Data.OleDb (the ACE OLE DB provider for Microsoft Access files), which Mono
' does not implement. It hands the work to SQLite through Mono.Data.Sqlite: the connection string's
' Data Source names an SQLite file and its other keys are ignored, Access's "SELECT TOP n" becomes
' "LIMIT n", and parameters bind by position as in OLE DB. OleDbSqlDataSource stands in for the
' provider's registration, so that asp:SqlDataSource (mapped to it in web.config) finds the factory;
' its view does what the .NET view does where Mono's differs.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Inherits DbConnection

        Friend ReadOnly Sqlite As New SqliteConnection()
        Private Given As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return Given
            End Get
            Set(ByVal value As String)
                Given = value
                Dim Keys As New DbConnectionStringBuilder()
                Keys.ConnectionString = value
                Dim File As Object = Nothing
                Keys.TryGetValue("Data Source", File)
                Sqlite.ConnectionString = "Data Source=" & CStr(File)
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return Sqlite.Database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Sqlite.DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Sqlite.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Sqlite.ChangeDatabase(databaseName)
        End Sub

        Public Overrides Sub Open()
            Sqlite.Open()
        End Sub

        Public Overrides Sub Close()
            Sqlite.Close()
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return Sqlite.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand(Nothing, Me)
        End Function
    End Class

    Public Class OleDbCommand
        Inherits DbCommand

        Private ReadOnly Sqlite As New SqliteCommand()
        Private Conn As OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ''' <summary>
        ''' "SELECT TOP 50 a FROM t ORDER BY b" is kept as "SELECT a FROM t ORDER BY b LIMIT 50".
        ''' </summary>
        Public Overrides Property CommandText As String
            Get
                Return Sqlite.CommandText
            End Get
            Set(ByVal value As String)
                Dim Top As Match = Regex.Match(If(value, ""), "^\s*SELECT\s+TOP\s+(\d+)\s", RegexOptions.IgnoreCase)
                If Top.Success Then value = "SELECT " & value.Substring(Top.Length) & " LIMIT " & Top.Groups(1).Value
                Sqlite.CommandText = value
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return Conn
            End Get
            Set(ByVal value As OleDbConnection)
                Conn = value
                Sqlite.Connection = If(value Is Nothing, Nothing, value.Sqlite)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return New OleDbParameterCollection(Sqlite.Parameters)
            End Get
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return Conn
            End Get
            Set(ByVal value As DbConnection)
                Connection = CType(value, OleDbConnection)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return Sqlite.Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return Sqlite.Transaction
            End Get
            Set(ByVal value As DbTransaction)
                Sqlite.Transaction = CType(value, SqliteTransaction)
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return Sqlite.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                Sqlite.CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return Sqlite.CommandType
            End Get
            Set(ByVal value As CommandType)
                Sqlite.CommandType = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible As Boolean
            Get
                Return Sqlite.DesignTimeVisible
            End Get
            Set(ByVal value As Boolean)
                Sqlite.DesignTimeVisible = value
            End Set
        End Property

        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return Sqlite.UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                Sqlite.UpdatedRowSource = value
            End Set
        End Property

        Public Overrides Sub Cancel()
            Sqlite.Cancel()
        End Sub

        Public Overrides Sub Prepare()
            Sqlite.Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return Sqlite.CreateParameter()
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return Sqlite.ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Sqlite.ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return Sqlite.ExecuteScalar()
        End Function
    End Class

    ''' <summary>
    ''' OLE DB binds parameters by position and ignores their names. The pages name several of them
    ''' "?", which SQLite's own collection would take for one and the same parameter.
    ''' </summary>
    Public Class OleDbParameterCollection
        Private ReadOnly Sqlite As SqliteParameterCollection

        Friend Sub New(ByVal parameters As SqliteParameterCollection)
            Sqlite = parameters
        End Sub

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqliteParameter
            Dim Parameter As New SqliteParameter() With {.Value = value}
            Sqlite.Add(Parameter)
            Return Parameter
        End Function
    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class

    Public Class OleDbFactory
        Inherits DbProviderFactory

        Public Shared ReadOnly Instance As New OleDbFactory()

        Public Overrides Function CreateConnection() As DbConnection
            Return New OleDbConnection()
        End Function

        Public Overrides Function CreateCommand() As DbCommand
            Return New OleDbCommand()
        End Function

        Public Overrides Function CreateParameter() As DbParameter
            Return New SqliteParameter()
        End Function

        Public Overrides Function CreateDataAdapter() As DbDataAdapter
            Return New OleDbDataAdapter()
        End Function
    End Class

    ''' <summary>
    ''' Mono looks provider names up in a built-in table that web.config cannot extend for
    ''' System.Data.OleDb; this control answers that name itself (web.config maps
    ''' asp:SqlDataSource to it).
    ''' </summary>
    Public Class OleDbSqlDataSource
        Inherits SqlDataSource

        Protected Overrides Function GetDbProviderFactory() As DbProviderFactory
            If ProviderName = "System.Data.OleDb" Then Return OleDbFactory.Instance
            Return MyBase.GetDbProviderFactory()
        End Function

        Protected Overrides Function CreateDataSourceView(ByVal viewName As String) As SqlDataSourceView
            Return New OleDbSqlDataSourceView(Me, viewName, Context)
        End Function
    End Class

    ''' <summary>
    ''' Where Mono's view differs from the .NET one that the pages were written for.
    ''' </summary>
    Public Class OleDbSqlDataSourceView
        Inherits SqlDataSourceView

        Public Sub New(ByVal owner As SqlDataSource, ByVal name As String, ByVal context As HttpContext)
            MyBase.New(owner, name, context)
        End Sub

        ''' <summary>A view without a select command gives no rows (Mono's throws).</summary>
        Protected Overrides Function ExecuteSelect(ByVal arguments As DataSourceSelectArguments) As IEnumerable
            If SelectCommand = "" Then Return Nothing
            Return MyBase.ExecuteSelect(arguments)
        End Function

        ''' <summary>
        ''' Mono loads the select parameters of a postback into a list that only the
        ''' SelectParameters property creates.
        ''' </summary>
        Protected Overrides Sub LoadViewState(ByVal savedState As Object)
            Dim Created As ParameterCollection = SelectParameters
            MyBase.LoadViewState(savedState)
        End Sub
    End Class

End Namespace
