Imports Npgsql

''' <summary>
''' Data access for the screens. The database kind (dsnCompType) is PostgreSQL, reached through
''' Npgsql with the connection string dsnCompStr.
''' </summary>
Public Module modData
    ''' <summary>
    ''' Runs a query and returns its rows. Values passed after the query fill its $1, $2, ...
    ''' placeholders.
    ''' </summary>
    Public Function getdata(ByVal mType As String, ByVal mConnStr As String, ByVal mQuery As String, ByVal ParamArray mValues() As Object) As DataTable
        Dim dt As New DataTable
        Using con As New NpgsqlConnection(mConnStr), cmd As New NpgsqlCommand(mQuery, con)
            For Each mValue As Object In mValues
                cmd.Parameters.Add(New NpgsqlParameter With {.Value = mValue})
            Next
            Using da As New NpgsqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Runs the ;-separated statements given and returns "" on success, else the error's message.
    ''' An empty statement runs nothing.
    ''' </summary>
    Public Function exec_sql(ByVal mType As String, ByVal mConnStr As String, ByVal mSql As String) As String
        If Len(Trim(mSql)) = 0 Then Return ""
        Try
            Using con As New NpgsqlConnection(mConnStr), cmd As New NpgsqlCommand(mSql, con)
                con.Open()
                cmd.ExecuteNonQuery()
            End Using
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
End Module
