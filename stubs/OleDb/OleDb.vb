' Stands in for System.Data.OleDb with the providers SQLOLEDB and Microsoft.Jet.OLEDB.4.0, which Mono
' does not implement: the same type names, only the members that 001 DataBinding calls, handing on to
' System.Data.SqlClient and so to the SQL Server stand-in (stubs/SqlServer).
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Connection As SqlClient.SqlConnection

        ' SQLOLEDB keeps its Data Source and Initial Catalog; a Jet .MDB file becomes the database
        ' of the same name on the local server, whatever its folder.
        Public Sub New(ByVal connectionString As String)
            Dim cs As New Common.DbConnectionStringBuilder()
            cs.ConnectionString = connectionString
            Dim provider As String = CStr(cs("Provider"))
            cs.Remove("Provider")
            If provider.StartsWith("Microsoft.Jet.OLEDB", StringComparison.OrdinalIgnoreCase) Then
                Dim file As String = CStr(cs("Data Source"))
                file = file.Substring(Math.Max(file.LastIndexOf("\"c), file.LastIndexOf("/"c)) + 1)
                cs("Data Source") = "."
                cs("Initial Catalog") = IO.Path.GetFileNameWithoutExtension(file)
            End If
            Connection = New SqlClient.SqlConnection(cs.ConnectionString)
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Connection.State
            End Get
        End Property

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly command As SqlClient.SqlCommand
        Private ReadOnly params As OleDbParameterCollection

        ' Each ? marker becomes @p1, @p2 ... in order, bound to the parameters in the order added.
        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Dim parts() As String = cmdText.Split("?"c)
            Dim sql As String = parts(0)
            For i As Integer = 1 To parts.Length - 1
                sql &= "@p" & i & parts(i)
            Next
            command = New SqlClient.SqlCommand(sql, connection.Connection)
            params = New OleDbParameterCollection(command.Parameters)
        End Sub

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return params
            End Get
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(command.ExecuteReader())
        End Function

        Public Function ExecuteScalar() As Object
            Return command.ExecuteScalar()
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return command.ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly target As SqlClient.SqlParameterCollection

        Friend Sub New(ByVal target As SqlClient.SqlParameterCollection)
            Me.target = target
        End Sub

        ' Parameters bind by position, so the name given is not used.
        Public Sub Add(ByVal parameterName As String, ByVal value As Object)
            target.AddWithValue("@p" & (target.Count + 1), value)
        End Sub
    End Class

    ' Enumerated by list controls: one DbDataRecord per row.
    Public Class OleDbDataReader
        Implements Collections.IEnumerable
        Private ReadOnly reader As SqlClient.SqlDataReader

        Friend Sub New(ByVal reader As SqlClient.SqlDataReader)
            Me.reader = reader
        End Sub

        Public Function GetEnumerator() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return New Common.DbEnumerator(reader)
        End Function

        Public Sub Close()
            reader.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly adapter As SqlClient.SqlDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            adapter = New SqlClient.SqlDataAdapter(selectCommandText, selectConnection.Connection)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return adapter.Fill(dataSet, srcTable)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal startRecord As Integer, ByVal maxRecords As Integer, ByVal srcTable As String) As Integer
            Return adapter.Fill(dataSet, startRecord, maxRecords, srcTable)
        End Function
    End Class

End Namespace
