Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Domain

    ' The PostgreSQL database named by the connection string "CAS" of the site's web.config.
    Friend Module Database

        ''' <summary>
        ''' Each call opens a new connection from the "CAS" connection string, and the caller owns
        ''' it: the Fill overload below and every method of NSClabseFormBLL dispose it in a Using
        ''' block.
        ''' </summary>
        Function Open() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(Configuration.ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ' The values are the parameters @p0, @p1, ...; Date.MinValue (no date) goes in as null.
        Function Command(ByVal connection As NpgsqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As NpgsqlCommand
            ' Parameters are named by position, so @p0 in the SQL takes values(0), @p1 takes
            ' values(1), and so on.
            Dim cmd As New NpgsqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                Dim value As Object = values(i)
                ' An unset Date property of NSClabseFormDto is Date.MinValue, so a date the page
                ' never filled is stored as null rather than as year one.
                If value Is Nothing OrElse (TypeOf value Is Date AndAlso CDate(value) = Date.MinValue) Then value = DBNull.Value
                cmd.Parameters.AddWithValue("p" & i, value)
            Next
            Return cmd
        End Function

        Function Fill(ByVal connection As NpgsqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim table As New DataTable
            ' With an open connection, as here, the adapter leaves the connection open after the
            ' fill, so the caller can keep using it.
            Using adapter As New NpgsqlDataAdapter(Command(connection, sql, values))
                adapter.Fill(table)
            End Using
            Return table
        End Function

        ''' <summary>
        ''' Opens its own connection and closes it on return, for single reads outside a
        ''' transaction.
        ''' </summary>
        Function Fill(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Using connection As NpgsqlConnection = Open()
                Return Fill(connection, sql, values)
            End Using
        End Function

        ''' <summary>
        ''' Returns the first column of the first row. That is how an INSERT ... RETURNING hands
        ''' back the new number; a statement with no result rows gives Nothing.
        ''' </summary>
        Function Execute(ByVal connection As NpgsqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using cmd As NpgsqlCommand = Command(connection, sql, values)
                Return cmd.ExecuteScalar()
            End Using
        End Function

    End Module

End Namespace
