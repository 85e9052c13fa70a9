'Доступ к опубликованным версиям приложения и их файлам (PostgreSQL, схема в schema.sql)
Public Class DB_App

    ''' <summary>
    ''' Each call opens a fresh connection from the ConnectionString setting, and the caller
    ''' disposes it with Using after one query.
    ''' </summary>
    Private Function Open() As Npgsql.NpgsqlConnection
        Dim connection As New Npgsql.NpgsqlConnection(My.Settings.ConnectionString)
        connection.Open()
        Return connection
    End Function

    'Последняя опубликованная версия (Nothing, если не опубликовано ни одной)
    Public Function GetRemoteVersion() As Version
        Using connection = Open()
            Using cmd As New Npgsql.NpgsqlCommand("SELECT version FROM app_version ORDER BY string_to_array(version, '.')::int[] DESC LIMIT 1", connection)
                Dim version As Object = cmd.ExecuteScalar()
                ' An empty app_version table gives no row, which ExecuteScalar returns as Nothing.
                If version Is Nothing Then Return Nothing
                Return New Version(CStr(version))
            End Using
        End Using
    End Function

    'Файлы, опубликованные для версии
    Public Function GetFileNames(version As Version) As List(Of FileName)
        Dim result As New List(Of FileName)
        Using connection = Open()
            Using cmd As New Npgsql.NpgsqlCommand("SELECT f.id, f.name FROM app_file f JOIN app_version v ON v.id = f.version_id WHERE v.version = @version ORDER BY f.id", connection)
                cmd.Parameters.AddWithValue("version", version.ToString)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        result.Add(New FileName With {.Id = reader.GetInt32(0), .Name = reader.GetString(1)})
                    End While
                End Using
            End Using
        End Using
        Return result
    End Function

    'Содержимое файла
    Public Function GetFileData(id As Integer) As Byte()
        Using connection = Open()
            Using cmd As New Npgsql.NpgsqlCommand("SELECT data FROM app_file WHERE id = @id", connection)
                cmd.Parameters.AddWithValue("id", id)
                ' An id with no row gives Nothing.
                Return CType(cmd.ExecuteScalar(), Byte())
            End Using
        End Using
    End Function

End Class
