Imports Mono.Data.Sqlite

Namespace InovarDal

    ''' <summary>
    ''' The one place that opens the database: a SQLite file whose path comes from the setting "BaseDados"
    ''' (or is set by the start and the tests). A new file gets the schema (Esquema.sql) first.
    ''' </summary>
    Public NotInheritable Class BaseDados
        ''' <summary>
        ''' Cached database path; Nothing means the path has not been read yet.
        ''' </summary>
        Private Shared _caminho As String

        Public Shared Property Caminho As String
            Get
                ' The app setting "BaseDados" is read only while the field is Nothing, so a path
                ' set through the setter wins, and setting Nothing makes the next read go back to
                ' the setting.
                If _caminho Is Nothing Then _caminho = System.Configuration.ConfigurationManager.AppSettings("BaseDados")
                Return _caminho
            End Get
            Set(value As String)
                _caminho = value
            End Set
        End Property

        ''' <summary>
        ''' Returns a newly opened connection that the caller must dispose; each query method below
        ''' opens one, uses it and closes it in its own Using block.
        ''' </summary>
        Public Shared Function Abrir() As SqliteConnection
            ' Checked before Open because opening a SQLite file that doesn't exist creates it, and
            ' after that the file would always be found.
            Dim nova = Not IO.File.Exists(Caminho)
            Dim cn As New SqliteConnection("Data Source=" & Caminho)
            cn.Open()
            Using cmd = cn.CreateCommand()
                cmd.CommandText = "PRAGMA foreign_keys = ON"
                cmd.ExecuteNonQuery()
            End Using
            If nova Then
                ' The schema script runs as one command text, and only for a file that did not
                ' exist before this open.
                Using s = GetType(BaseDados).Assembly.GetManifestResourceStream("Esquema.sql"), r As New IO.StreamReader(s), cmd = cn.CreateCommand()
                    cmd.CommandText = r.ReadToEnd()
                    cmd.ExecuteNonQuery()
                End Using
            End If
            Return cn
        End Function

        Private Shared Function Comando(cn As SqliteConnection, sql As String, parametros As Object()) As SqliteCommand
            Dim cmd = cn.CreateCommand()
            cmd.CommandText = sql
            For i = 0 To parametros.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(parametros(i), DBNull.Value))
            Next
            Return cmd
        End Function

        ''' <summary>Runs a query whose values are @p0, @p1, ... in order.</summary>
        Public Shared Function Consulta(sql As String, ParamArray parametros As Object()) As DataTable
            Using cn = Abrir(), cmd = Comando(cn, sql, parametros), rd = cmd.ExecuteReader()
                Dim dt As New DataTable
                For i = 0 To rd.FieldCount - 1
                    ' Columns are typed Object so each cell keeps the type the reader returns. A
                    ' repeated name gets its index appended: "Nome" at positions 0 and 3 become
                    ' "Nome" and "Nome3".
                    dt.Columns.Add(If(dt.Columns.Contains(rd.GetName(i)), rd.GetName(i) & i, rd.GetName(i)), GetType(Object))
                Next
                Dim valores(rd.FieldCount - 1) As Object
                While rd.Read()
                    rd.GetValues(valores)
                    dt.Rows.Add(valores)
                End While
                Return dt
            End Using
        End Function

        Public Shared Function Executa(sql As String, ParamArray parametros As Object()) As Integer
            Using cn = Abrir(), cmd = Comando(cn, sql, parametros)
                ' Returns the number of rows the statement changed.
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Shared Function Escalar(sql As String, ParamArray parametros As Object()) As Object
            Using cn = Abrir(), cmd = Comando(cn, sql, parametros)
                Dim v = cmd.ExecuteScalar()
                ' ExecuteScalar gives Nothing when there is no row and DBNull for a NULL value;
                ' both come back as Nothing, so callers can test one case for either.
                Return If(TypeOf v Is DBNull, Nothing, v)
            End Using
        End Function

        ''' <summary>Inserts a row and returns its new id.</summary>
        Public Shared Function Insere(sql As String, ParamArray parametros As Object()) As Integer
            Using cn = Abrir(), cmd = Comando(cn, sql, parametros)
                ' The id is read on the same connection because last_insert_rowid() is per
                ' connection; a new connection, such as one from Escalar, would not see this
                ' insert.
                cmd.ExecuteNonQuery()
                cmd.CommandText = "SELECT last_insert_rowid()"
                ' Cleared so the id query carries none of the insert's parameters.
                cmd.Parameters.Clear()
                Return CInt(cmd.ExecuteScalar())
            End Using
        End Function
    End Class

End Namespace
