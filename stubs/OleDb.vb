' Stand-in for System.Data.OleDb with the Jet provider (Microsoft.Jet.OLEDB.4.0), which Mono does
' not implement: the members updmdl.vb calls, on the same SQLite file and password rule as the
' DAO stand-in (DAO.vb). Declared in the program, it shadows the framework's namespace.
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        ' Provider="Microsoft.Jet.OLEDB.4.0";Data Source="path";Jet OLEDB:Database Password=pwd
        Public Property ConnectionString As String
        Friend Cn As Mono.Data.Sqlite.SqliteConnection

        Public Sub Open()
            Dim path As String = Nothing
            Dim pwd As String = ""
            For Each m As Match In Regex.Matches(ConnectionString, "([^=;]+)=(""[^""]*""|'[^']*'|[^;]*)")
                Dim value As String = m.Groups(2).Value.Trim()
                If value.Length >= 2 AndAlso (value(0) = """"c OrElse value(0) = "'"c) Then value = value.Substring(1, value.Length - 2)
                Select Case m.Groups(1).Value.Trim().ToLowerInvariant()
                    Case "data source" : path = value
                    Case "jet oledb:database password" : pwd = value
                End Select
            Next
            Cn = Global.DAO.JetFile.Connect(path, pwd)
        End Sub

        Public Sub Close()
            If Cn Is Nothing Then Return
            Cn.Close()
            Cn = Nothing
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand(Me)
        End Function
    End Class

    Public Class OleDbCommand
        Private ReadOnly connection As OleDbConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Friend Sub New(ByVal owner As OleDbConnection)
            connection = owner
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Global.DAO.JetFile.Query(connection.Cn, CommandText, Parameters.Values.ToArray()))
        End Function

        ' Through OleDb a failing row is an error, as the Jet provider reports it.
        Public Function ExecuteNonQuery() As Integer
            Return Global.DAO.JetFile.Run(connection.Cn, CommandText, False, Parameters.Values.ToArray())
        End Function
    End Class

    ' "?" parameters, bound in the order they were added.
    Public Class OleDbParameterCollection
        Friend Values As New List(Of Object)

        Public Sub Clear()
            Values.Clear()
        End Sub

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    ' The rows are read at ExecuteReader, so the reader outlives the connection's Close.
    Public Class OleDbDataReader
        Private ReadOnly data As Global.DAO.JetResult
        Private pos As Integer = -1

        Friend Sub New(ByVal result As Global.DAO.JetResult)
            data = result
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return data.Rows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            pos += 1
            Return pos < data.Rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Dim i As Integer = data.Names.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
                If i < 0 Then Throw New IndexOutOfRangeException(name)
                Return data.Rows(pos)(i)
            End Get
        End Property
    End Class

End Namespace
