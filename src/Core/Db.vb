Namespace Cylaza.Mediware.CAS.Core
    ' Runs SQL on the database of the PharmacyDb connection string; args are pairs of parameter name and value.
    Friend Module Db
        Function Query(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Dim dt As DataTable = New DataTable
            ' Fill opens the command's closed connection and closes it again afterwards, so Query
            ' needs no explicit Open.
            Using da As NpgsqlDataAdapter = New NpgsqlDataAdapter(Command(sql, args))
                da.Fill(dt)
            End Using
            Return dt
        End Function

        Function Execute(ByVal sql As String, ByVal ParamArray args() As Object) As Integer
            Dim cmd As NpgsqlCommand = Command(sql, args)
            ' Execute has to open the connection itself; the Using closes it again, even when
            ' ExecuteNonQuery throws.
            Using con As NpgsqlConnection = cmd.Connection
                con.Open()
                ' Returns the affected row count, which the save methods compare with 1.
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Private Function Command(ByVal sql As String, ByVal args() As Object) As NpgsqlCommand
            Dim cmd As NpgsqlCommand = New NpgsqlCommand(sql, New NpgsqlConnection(ConfigurationManager.ConnectionStrings("PharmacyDb").ConnectionString))
            ' Walks the args in name/value pairs; a trailing name with no value is ignored, and
            ' empty args add no parameters.
            For i As Integer = 0 To args.Length - 2 Step 2
                ' A Nothing value becomes DBNull, so it reaches SQL as NULL.
                cmd.Parameters.AddWithValue(CStr(args(i)), If(args(i + 1), DBNull.Value))
            Next
            Return cmd
        End Function
    End Module
End Namespace
