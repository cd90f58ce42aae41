' Stands in for the Jet 4.0 engine's SQL dialect and DDL (Microsoft Access .mdb): rewrites the Jet SQL
' that the program sends into SQLite SQL, and carries out Jet DDL on the SQLite file that stands for
' the .mdb.
Imports System.Data
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Jet

    Friend Module JetSql

        Private ReadOnly Fichas As New Regex("'(?:[^']|'')*'|""(?:[^""]|"""")*""|#[^#']*#|\[[^\]]*\]|@@?\w+|[\p{L}_][\p{L}\p{N}_.]*|\d+(?:\.\d+)?|\s+|.")
        Private ReadOnly TextoFecha As New Regex("^\d{1,2}/\d{1,2}/\d{4}( \d{1,2}:\d{2}(:\d{2})?)?$")
        Private ReadOnly FormatosDMA As String() = {"d/M/yyyy", "d/M/yyyy H:mm", "d/M/yyyy H:mm:ss"}
        Friend Const ISO As String = "yyyy-MM-dd HH:mm:ss"

        Private ReadOnly DdlCrear As New Regex("^create\s+table\s+(\S+)$", RegexOptions.IgnoreCase)
        Private ReadOnly DdlRelacion As New Regex("^alter\s+table\s+(\S+)\s+add\s+(?:constraint\s+\S+\s+)?(foreign\s+key\s*\(\s*(\S+?)\s*\)\s*references\s+(\w+).*)$", RegexOptions.IgnoreCase)
        Private ReadOnly DdlCampo As New Regex("^alter\s+table\s+(\S+)\s+add\s+(?:column\s+)?(\S+)\s+(\w+(?:\s*\(\s*\d+\s*\))?)(?:\s+default\s+(\S+))?(\s+not\s+null)?$", RegexOptions.IgnoreCase)
        Private ReadOnly DdlIndice As New Regex("^create\s+(unique\s+)?index\s+(\S+)\s+on\s+(\w+)\s*\(([^)]*)\)\s*(with\s+primary)?$", RegexOptions.IgnoreCase)
        Private ReadOnly DdlBorrarIndice As New Regex("^drop\s+index\s+(\S+)\s+on\s+(\w+)$", RegexOptions.IgnoreCase)
        Private ReadOnly DdlCambiarCampo As New Regex("^alter\s+table\s+\S+\s+alter\s", RegexOptions.IgnoreCase)

        ''' <summary>Jet SQL to SQLite SQL: "strings", #dates#, True/False, Now, @@IDENTITY, TOP n, DELETE *, &amp;.</summary>
        Friend Function Traducir(ByVal sql As String) As String
            Dim t As New List(Of String)
            For Each m As Match In Fichas.Matches(sql)
                t.Add(m.Value)
            Next
            Dim limite As String = ""
            For i = 0 To t.Count - 1
                Dim u = t(i).ToUpperInvariant()
                Dim a = Ant(t, i)
                If u.StartsWith("""") OrElse u.StartsWith("'") Then
                    Dim v = t(i).Substring(1, t(i).Length - 2).Replace(u(0) & u(0), u(0))
                    Dim f As DateTime
                    ' Text written as d/M/yyyy [H:mm[:ss]] is a date to Jet (regional order); stored as ISO.
                    If TextoFecha.IsMatch(v) AndAlso DateTime.TryParseExact(v, FormatosDMA, CultureInfo.InvariantCulture, DateTimeStyles.None, f) Then v = f.ToString(ISO)
                    t(i) = "'" & v.Replace("'", "''") & "'"
                ElseIf u.StartsWith("#") Then
                    t(i) = "'" & FechaJet(t(i).Trim("#"c)).ToString(ISO) & "'"
                ElseIf u = "TRUE" Then
                    t(i) = "-1"
                ElseIf u = "FALSE" Then
                    t(i) = "0"
                ElseIf u = "@@IDENTITY" Then
                    t(i) = "last_insert_rowid()"
                ElseIf u.StartsWith("@") Then
                    t(i) = "?"
                ElseIf u = "NOW" Then
                    t(i) = "datetime('now','localtime')"
                    Dim j = Sig(t, i)
                    If j < t.Count - 1 AndAlso t(j) = "(" AndAlso t(Sig(t, j)) = ")" Then t(Sig(t, j)) = "" : t(j) = ""
                ElseIf u = "TOP" AndAlso a >= 0 AndAlso (t(a).ToUpperInvariant() = "SELECT" OrElse t(a).ToUpperInvariant() = "DISTINCT") Then
                    Dim j = Sig(t, i)
                    limite = " LIMIT " & t(j)
                    t(i) = "" : t(j) = ""
                ElseIf u = "*" AndAlso a >= 0 AndAlso t(a).ToUpperInvariant() = "DELETE" Then
                    t(i) = ""
                End If
            Next
            ' Jet's & joins text and takes Null as "": each operand becomes ifnull(x,'') joined by ||.
            Dim pre(t.Count - 1) As String, post(t.Count - 1) As String
            Dim envueltos As New HashSet(Of Integer)
            For i = 0 To t.Count - 1
                If t(i) <> "&" Then Continue For
                Dim b = Ant(t, i), a = b
                If t(b) = ")" Then
                    a = Pareja(t, b, -1)
                    If a > 0 AndAlso EsNombre(t(a - 1)) Then a -= 1
                End If
                Dim c = Sig(t, i), d = c
                If t(c) = "(" Then
                    d = Pareja(t, c, 1)
                ElseIf EsNombre(t(c)) AndAlso c + 1 < t.Count AndAlso t(c + 1) = "(" Then
                    d = Pareja(t, c + 1, 1)
                End If
                For Each r In {New Integer() {a, b}, New Integer() {c, d}}
                    If envueltos.Add(r(0)) Then pre(r(0)) = "ifnull(" & pre(r(0)) : post(r(1)) &= ",'')"
                Next
                t(i) = "||"
            Next
            Dim sb As New System.Text.StringBuilder
            For i = 0 To t.Count - 1
                sb.Append(pre(i)).Append(t(i)).Append(post(i))
            Next
            Return sb.ToString() & limite
        End Function

        Private Function Ant(ByVal t As List(Of String), ByVal i As Integer) As Integer
            Do
                i -= 1
            Loop While i >= 0 AndAlso t(i).Trim() = ""
            Return i
        End Function

        Private Function Sig(ByVal t As List(Of String), ByVal i As Integer) As Integer
            Do
                i += 1
            Loop While i < t.Count - 1 AndAlso t(i).Trim() = ""
            Return i
        End Function

        Private Function Pareja(ByVal t As List(Of String), ByVal i As Integer, ByVal paso As Integer) As Integer
            Dim nivel = 0
            Do
                If t(i) = "(" Then nivel += paso
                If t(i) = ")" Then nivel -= paso
                If nivel = 0 Then Return i
                i += paso
            Loop
        End Function

        Private Function EsNombre(ByVal s As String) As Boolean
            Return s <> "" AndAlso (Char.IsLetter(s(0)) OrElse s(0) = "_"c)
        End Function

        ''' <summary>#...# literal: month first as Jet reads it, day first when that is not a date.</summary>
        Private Function FechaJet(ByVal s As String) As DateTime
            Dim f As DateTime
            If DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, f) Then Return f
            Return DateTime.ParseExact(s, FormatosDMA, CultureInfo.InvariantCulture, DateTimeStyles.None)
        End Function

        ''' <summary>Runs Jet DDL that SQLite has no form for. False when sql is not such a statement.</summary>
        Friend Function DDL(ByVal cn As SqliteConnection, ByVal sql As String) As Boolean
            Dim s = sql.Trim()
            Dim m = DdlCrear.Match(s)
            If m.Success Then
                ' Jet creates a table without columns; a placeholder column stands until the first one.
                Ejecutar(cn, "CREATE TABLE " & Q(m.Groups(1).Value) & " ([_jet_])")
                Return True
            End If
            m = DdlRelacion.Match(s)
            If m.Success Then
                Reconstruir(cn, m.Groups(1).Value, relacion:=m.Groups(2).Value, campoRelacion:=m.Groups(3).Value, tablaRelacion:=m.Groups(4).Value)
                Return True
            End If
            m = DdlCampo.Match(s)
            If m.Success Then
                Dim tipo = TipoSqlite(m.Groups(3).Value)
                Dim defecto = If(m.Groups(4).Success, m.Groups(4).Value, If(tipo = "BIT", "0", Nothing))
                If String.Equals(defecto, "True", StringComparison.OrdinalIgnoreCase) Then defecto = "-1"
                If String.Equals(defecto, "False", StringComparison.OrdinalIgnoreCase) Then defecto = "0"
                Reconstruir(cn, m.Groups(1).Value, nueva:=Columna(m.Groups(2).Value, tipo, m.Groups(5).Success, defecto))
                Return True
            End If
            m = DdlIndice.Match(s)
            If m.Success Then
                If m.Groups(5).Success Then
                    Reconstruir(cn, m.Groups(3).Value, clave:=m.Groups(4).Value)
                Else
                    ' Jet index names are per table, SQLite's per file.
                    Ejecutar(cn, "CREATE " & m.Groups(1).Value & "INDEX " & Q(m.Groups(3).Value & "." & m.Groups(2).Value) & " ON " & Q(m.Groups(3).Value) & " (" & m.Groups(4).Value & ")")
                End If
                Return True
            End If
            m = DdlBorrarIndice.Match(s)
            If m.Success Then
                Ejecutar(cn, "DROP INDEX " & Q(m.Groups(2).Value & "." & m.Groups(1).Value))
                Return True
            End If
            ' ALTER COLUMN only changes a text size here: nothing to do.
            Return DdlCambiarCampo.IsMatch(s)
        End Function

        Private Function TipoSqlite(ByVal jet As String) As String
            Dim m = Regex.Match(jet, "^(\w+)\s*(?:\(\s*(\d+)\s*\))?$")
            Select Case m.Groups(1).Value.ToLowerInvariant()
                Case "identity", "counter", "autoincrement" : Return "INTEGER"
                Case "text", "varchar", "char" : Return "VARCHAR(" & If(m.Groups(2).Success, m.Groups(2).Value, "255") & ")"
                Case "memo", "longtext" : Return "MEMO"
                Case "long", "integer", "int" : Return "INT"
                Case "short", "smallint" : Return "SMALLINT"
                Case "byte" : Return "TINYINT"
                Case "bit", "yesno", "logical" : Return "BIT"
                Case Else : Return jet.ToUpperInvariant()
            End Select
        End Function

        ''' <summary>SQLite column definition; the declared type carries what Jet knew (INTEGER = Identity).</summary>
        Private Function Columna(ByVal nombre As String, ByVal tipo As String, ByVal noNulo As Boolean, ByVal defecto As String) As String
            Dim d = Q(nombre) & " " & tipo
            If tipo = "INTEGER" Then Return d & " PRIMARY KEY AUTOINCREMENT"
            If tipo.StartsWith("VARCHAR") OrElse tipo = "MEMO" Then d &= " COLLATE NOCASE"
            If tipo.StartsWith("VARCHAR(") Then d &= " CHECK (length(" & Q(nombre) & ")<=" & tipo.Substring(8).TrimEnd(")"c) & ")"
            If noNulo Then d &= " NOT NULL"
            If defecto IsNot Nothing Then d &= " DEFAULT " & defecto
            Return d
        End Function

        ''' <summary>
        ''' SQLite cannot add a key, a relation or an Identity/Not Null column to a table, so the table is
        ''' made again with the new definition, its rows copied over and its indexes restored.
        ''' </summary>
        Private Sub Reconstruir(ByVal cn As SqliteConnection, ByVal tabla As String, Optional ByVal nueva As String = Nothing, Optional ByVal clave As String = Nothing,
                                Optional ByVal relacion As String = Nothing, Optional ByVal campoRelacion As String = Nothing, Optional ByVal tablaRelacion As String = Nothing)
            Dim nombres = Leer(cn, "SELECT name FROM sqlite_master WHERE type='table' AND name=? COLLATE NOCASE", tabla.Trim("["c, "]"c))
            If nombres.Rows.Count = 0 Then Throw New SqliteException("No existe la tabla " & tabla)
            tabla = Q(nombres.Rows(0)(0))
            Dim defs As New List(Of String), copia As New List(Of String), claves As New SortedList(Of Long, String)
            Dim identidad As String = Nothing
            For Each r As DataRow In Leer(cn, "PRAGMA table_info(" & tabla & ")").Rows
                If r("name") = "_jet_" Then Continue For
                copia.Add(Q(r("name")))
                defs.Add(Columna(r("name"), r("type"), r("notnull") <> 0, If(IsDBNull(r("dflt_value")), Nothing, r("dflt_value"))))
                If r("type") = "INTEGER" Then
                    identidad = r("name")
                ElseIf r("pk") > 0 Then
                    claves.Add(r("pk"), Q(r("name")))
                End If
            Next
            If nueva IsNot Nothing Then defs.Add(nueva)
            If clave IsNot Nothing Then
                If claves.Count > 0 OrElse (identidad IsNot Nothing AndAlso Not String.Equals(identidad, clave.Trim(), StringComparison.OrdinalIgnoreCase)) Then
                    Throw New SqliteException("La tabla " & tabla & " ya tiene una clave principal")
                End If
                If identidad Is Nothing Then defs.Add("PRIMARY KEY (" & clave & ")")
            ElseIf claves.Count > 0 Then
                defs.Add("PRIMARY KEY (" & String.Join(", ", claves.Values) & ")")
            End If
            For Each r As DataRow In Leer(cn, "PRAGMA foreign_key_list(" & tabla & ")").Rows
                If String.Equals(r("from"), campoRelacion, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(r("table"), tablaRelacion, StringComparison.OrdinalIgnoreCase) Then
                    Throw New SqliteException("La relación ya existe en " & tabla)
                End If
                defs.Add("FOREIGN KEY (" & Q(r("from")) & ") REFERENCES " & Q(r("table")) & " (" & Q(r("to")) & ") ON UPDATE " & r("on_update") & " ON DELETE " & r("on_delete"))
            Next
            If relacion IsNot Nothing Then defs.Add(relacion)
            Dim indices = Leer(cn, "SELECT sql FROM sqlite_master WHERE type='index' AND tbl_name=? AND sql IS NOT NULL", nombres.Rows(0)(0))
            Ejecutar(cn, "PRAGMA foreign_keys=OFF")
            Ejecutar(cn, "BEGIN")
            Try
                Ejecutar(cn, "CREATE TABLE [_jet_nueva] (" & String.Join(", ", defs) & ")")
                If copia.Count > 0 Then Ejecutar(cn, "INSERT INTO [_jet_nueva] (" & String.Join(", ", copia) & ") SELECT " & String.Join(", ", copia) & " FROM " & tabla)
                Ejecutar(cn, "DROP TABLE " & tabla)
                Ejecutar(cn, "ALTER TABLE [_jet_nueva] RENAME TO " & tabla)
                For Each r As DataRow In indices.Rows
                    Ejecutar(cn, r(0))
                Next
                Ejecutar(cn, "COMMIT")
            Catch
                Ejecutar(cn, "ROLLBACK")
                Throw
            Finally
                Ejecutar(cn, "PRAGMA foreign_keys=ON")
            End Try
        End Sub

        Friend Function Q(ByVal nombre As String) As String
            Return "[" & nombre.Trim("["c, "]"c) & "]"
        End Function

        Friend Sub Ejecutar(ByVal cn As SqliteConnection, ByVal sql As String)
            Using c As New SqliteCommand(sql, cn)
                c.ExecuteNonQuery()
            End Using
        End Sub

        Friend Function Leer(ByVal cn As SqliteConnection, ByVal sql As String, ByVal ParamArray valores As Object()) As DataTable
            Dim dt As New DataTable
            Using c As New SqliteCommand(sql, cn)
                For Each v In valores
                    c.Parameters.Add(New SqliteParameter With {.Value = If(v, DBNull.Value)})
                Next
                Using r = c.ExecuteReader()
                    dt.Load(r)
                End Using
            End Using
            Return dt
        End Function

    End Module

End Namespace
