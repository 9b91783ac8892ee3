' Replacement of System.Data.SqlClient (SQL Server can't be had here). Each class hands its work to
' MariaDB through MySqlConnector and translates only the SQL Server dialect that the program's SQL uses.
' It is compiled into the program under the same namespace, so the forms stay as they are.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace Global.System.Data.SqlClient

    Public Class SqlConnection
        Implements IDisposable

        Private strCadena As String
        Private cnnMaria As MySqlConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ' Setting the string again gives a fresh connection, as SqlClient allows after Dispose.
        Public Property ConnectionString As String
            Get
                Return strCadena
            End Get
            Set(ByVal value As String)
                strCadena = value
                ' SqlClient refuses a new string while the connection is open
                ' (InvalidOperationException); here the open MariaDB connection is dropped without
                ' being closed or disposed.
                cnnMaria = Nothing
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(cnnMaria Is Nothing, ConnectionState.Closed, cnnMaria.State)
            End Get
        End Property

        Friend Function Conexion() As MySqlConnection
            If cnnMaria Is Nothing Then cnnMaria = New MySqlConnection(Traducir_Cadena(strCadena))
            Return cnnMaria
        End Function

        Public Sub Open()
            Conexion().Open()
        End Sub

        Public Sub Close()
            If cnnMaria IsNot Nothing Then cnnMaria.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If cnnMaria IsNot Nothing Then cnnMaria.Dispose()
            cnnMaria = Nothing
        End Sub

        ' "Data Source=host,port;User ID=..;Password=..;Initial Catalog=db" in MariaDB's terms.
        Private Shared Function Traducir_Cadena(ByVal strSql As String) As String
            Dim csbSql As New DbConnectionStringBuilder With {.ConnectionString = strSql}
            ' Pooling is off here, where SqlClient pools connections by default, so each Open
            ' makes a new server connection.
            Dim csbMaria As New MySqlConnectionStringBuilder With {.TreatTinyAsBoolean = False, .AllowUserVariables = True, .ConvertZeroDateTime = True, .Pooling = False}
            For Each strClave As String In csbSql.Keys
                Dim strValor As String = CStr(csbSql(strClave))
                Select Case strClave.ToLower
                    Case "data source", "server"
                        Dim strPartes() As String = strValor.Split(","c)
                        csbMaria.Server = strPartes(0)
                        If strPartes.Length > 1 Then csbMaria.Port = CUInt(strPartes(1))
                    Case "user id", "uid" : csbMaria.UserID = strValor
                    Case "password", "pwd" : csbMaria.Password = strValor
                    Case "initial catalog", "database" : csbMaria.Database = strValor
                End Select
            Next
            Return csbMaria.ConnectionString
        End Function
    End Class

    Public Class SqlParameterCollection
        Inherits List(Of MySqlParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As MySqlParameter
            Dim parParametro As New MySqlParameter(parameterName, value)
            Add(parParametro)
            Return parParametro
        End Function
    End Class

    Public Class SqlCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As SqlConnection
        Public ReadOnly Property Parameters As New SqlParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As SqlConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Friend Function Comando() As MySqlCommand
            ' Without a Connection this fails with NullReferenceException, where SqlClient throws
            ' InvalidOperationException.
            Dim cmdMaria As New MySqlCommand(Traducir(CommandText), Connection.Conexion())
            For Each parParametro In Parameters
                cmdMaria.Parameters.Add(parParametro.Clone())
            Next
            Return cmdMaria
        End Function

        Public Function ExecuteReader() As SqlDataReader
            Return New SqlDataReader(Comando().ExecuteReader())
        End Function

        Public Function ExecuteScalar() As Object
            Using cmdMaria = Comando()
                Return cmdMaria.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmdMaria = Comando()
                Return cmdMaria.ExecuteNonQuery()
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Shared ReadOnly strPalabras() As String = {"SELECT", "INSERT", "UPDATE", "DELETE", "CALL", "WITH", "SET", "CREATE", "DROP", "ALTER", "TRUNCATE", "REPLACE"}

        ' The T-SQL that the given SQL uses: EXEC and bare procedure calls, TOP 100 PERCENT, dbo., DATEPART(dw, x).
        Friend Shared Function Traducir(ByVal strSql As String) As String
            strSql = Regex.Replace(strSql, "\bdbo\s*\.\s*", "", RegexOptions.IgnoreCase)
            strSql = Regex.Replace(strSql, "(\w)\s*\.\s+(\w)", "$1.$2")
            strSql = Regex.Replace(strSql, "\bTOP\s+100\s+PERCENT\b", "", RegexOptions.IgnoreCase)
            strSql = Regex.Replace(strSql, "\bDATEPART\s*\(\s*dw\s*,", "DAYOFWEEK(", RegexOptions.IgnoreCase)
            ' SqlClient sends the text unchanged. Here a lone statement is rewritten as a MariaDB
            ' CALL when it starts with EXEC or EXECUTE, or when its first word is not in
            ' strPalabras: "EXEC usp_Mes @p0, 3;" gives "CALL usp_Mes(@p0, 3)".
            Dim mtcProc As Match = Regex.Match(strSql, "^\s*(EXEC(?:UTE)?\s+)?(\w+)\s*(.*?)\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If mtcProc.Success AndAlso (mtcProc.Groups(1).Success OrElse Array.IndexOf(strPalabras, mtcProc.Groups(2).Value.ToUpper) < 0) Then
                strSql = "CALL " & mtcProc.Groups(2).Value & "(" & mtcProc.Groups(3).Value & ")"
            End If
            Return strSql
        End Function
    End Class

    Public Class SqlDataReader
        Implements IDisposable

        Private ReadOnly darMaria As MySqlDataReader

        Friend Sub New(ByVal reader As MySqlDataReader)
            darMaria = reader
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return darMaria.HasRows
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                Return darMaria(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return darMaria(name)
            End Get
        End Property

        Public Function Read() As Boolean
            Return darMaria.Read()
        End Function

        Public Function GetString(ByVal i As Integer) As String
            Return darMaria.GetString(i)
        End Function

        Public Function GetDecimal(ByVal i As Integer) As Decimal
            Return darMaria.GetDecimal(i)
        End Function

        Public Function GetInt32(ByVal i As Integer) As Integer
            Return darMaria.GetInt32(i)
        End Function

        Public Function IsDBNull(ByVal i As Integer) As Boolean
            Return darMaria.IsDBNull(i)
        End Function

        Public Sub Close()
            darMaria.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            darMaria.Dispose()
        End Sub
    End Class

    Public Class SqlDataAdapter
        Implements IDisposable

        Public Property SelectCommand As SqlCommand
        Public Property UpdateCommand As SqlCommand
        Public Property InsertCommand As SqlCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As SqlCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As SqlConnection)
            SelectCommand = New SqlCommand(selectCommandText, selectConnection)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using dapMaria As New MySqlDataAdapter(SelectCommand.Comando())
                Return dapMaria.Fill(dataSet, srcTable)
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
