Imports System.Data.Odbc
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' The xTuple database through ODBC, with the connection settings that ThisAddIn holds.
''' </summary>
Public Class postgres

    ''' <summary>
    ''' With "Use Enchanced Authentication" the password sent is the one xTuple's own client sends:
    ''' the lowercase hex MD5 of password, "xTuple" and username.
    ''' </summary>
    Public Function connection_string() As String
        Dim password As String = ThisAddIn.PGpass
        If ThisAddIn.PGenchanced Then
            Using md5 As MD5 = MD5.Create()
                Dim hash As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes(ThisAddIn.PGpass & "xTuple" & ThisAddIn.PGuser))
                password = String.Concat(hash.Select(Function(b) b.ToString("x2")))
            End Using
        End If
        Return "Driver={PostgreSQL Unicode};Server=" & ThisAddIn.PGserver & ";Port=" & ThisAddIn.PGport & ";Database=" & ThisAddIn.PGdb & ";Uid=" & ThisAddIn.PGuser & ";Pwd=" & password & ";sslmode=" & If(ThisAddIn.PGssl, "require", "prefer")
    End Function

    ''' <summary>
    ''' The number of tables the connection sees; 0 with the reason in PGerror when it fails.
    ''' </summary>
    Public Function pg_table_count() As Integer
        Try
            Using conn As New OdbcConnection(connection_string())
                conn.Open()
                Using cmd As New OdbcCommand("SELECT count(*) FROM information_schema.tables WHERE table_type = 'BASE TABLE'", conn)
                    Return CInt(cmd.ExecuteScalar())
                End Using
            End Using
        Catch ex As Exception
            ThisAddIn.PGerror = ex.Message
            Return 0
        End Try
    End Function

    Private conn As OdbcConnection

    ''' <summary>
    ''' Runs sql with its ? placeholders bound to values, in order, on one connection kept open
    ''' until pg_close.
    ''' </summary>
    Public Function pg_query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim table As New DataTable
        Using cmd As OdbcCommand = pg_command(sql, values)
            Using reader As OdbcDataReader = cmd.ExecuteReader()
                table.Load(reader)
            End Using
        End Using
        Return table
    End Function

    ''' <summary>
    ''' Runs sql as pg_query does and gives the number of rows it changed.
    ''' </summary>
    Public Function pg_execute(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Using cmd As OdbcCommand = pg_command(sql, values)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Function pg_command(ByVal sql As String, ByVal values() As Object) As OdbcCommand
        If conn Is Nothing Then
            conn = New OdbcConnection(connection_string())
            conn.Open()
        End If
        Dim cmd As New OdbcCommand(sql, conn)
        For Each value As Object In values
            cmd.Parameters.AddWithValue("?", If(value, DBNull.Value))
        Next
        Return cmd
    End Function

    Public Sub pg_close()
        If conn IsNot Nothing Then conn.Close()
        conn = Nothing
    End Sub
End Class
