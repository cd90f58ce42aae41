''' <summary>
''' Keeps a named profile as a text file in a "perfilesmoviles" folder, or its "base" subfolder,
''' under the program path given by clsPrerequisitos. Each line of the file holds one key and one
''' value separated by a tab. The constructor fixes the folder and file name. loadPerfil replaces
''' the Datos hashtable with the file's contents, and savePerfil writes Datos back out, so Datos
''' must be loaded or assigned before a save. ExistePerfil, borrarPerfil and copyPerfil act on files
''' in the same folder. Keys are lower-cased on load but written exactly as they are stored.
''' </summary>
Public Class clsPerfilesMoviles

    Private _Datos As Hashtable
    Private _nombrePerfil As String
    Private _path As String

    Public Property Datos() As Hashtable
        Get
            Return _Datos
        End Get
        Set(ByVal value As Hashtable)
            _Datos = value
        End Set
    End Property

    Public Sub New(ByVal nombrePerfil As String)

        Dim prerequisito As New clsPrerequisitos
        ' _path ends with a backslash, so a file name is simply appended to build the full path.
        _path = prerequisito.PathProgram & "perfilesmoviles\"
        prerequisito = Nothing
        _nombrePerfil = nombrePerfil

    End Sub

    Public Sub New(ByVal nombrePerfil As String, ByVal base As Boolean)

        Dim prerequisito As New clsPrerequisitos
        If base Then
            _path = prerequisito.PathProgram & "perfilesmoviles\base\"
        Else
            _path = prerequisito.PathProgram & "perfilesmoviles\"
        End If
        prerequisito = Nothing
        _nombrePerfil = nombrePerfil

    End Sub

    Public Function ExistePerfil() As Boolean
        Return IO.File.Exists(_path & _nombrePerfil)
    End Function

    Public Sub borrarPerfil()
        ' File.Delete raises no error when the file is missing, but it does throw when the folder
        ' is missing.
        IO.File.Delete(_path & _nombrePerfil)
    End Sub

    Public Function savePerfil() As Boolean
        ' With no table to write, the method returns False and leaves any existing file untouched.
        If _Datos Is Nothing Then Return False
        Try
            ' File.Create overwrites an existing file. Encoding.Default is the system's ANSI code
            ' page, and loadPerfil reads with the same encoding.
            Dim w As New IO.StreamWriter(IO.File.Create(_path & _nombrePerfil), System.Text.Encoding.Default)
            w.NewLine = vbCrLf
            For Each key As String In _Datos.Keys
                ' A value that contains a tab produces three fields, and loadPerfil drops any line
                ' that does not split into exactly two.
                w.WriteLine(key & vbTab & _Datos.Item(key))
            Next
            w.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function loadPerfil() As Boolean
        ' The table is replaced before the read, so a failed load leaves Datos empty rather than
        ' keeping the previous data.
        _Datos = New Hashtable
        Try
            Dim r As New IO.StreamReader(IO.File.OpenRead(_path & _nombrePerfil), System.Text.Encoding.Default)
            Dim contenido As String = r.ReadToEnd
            r.Close()
            ' Every Chr(1) character in the file is stripped before the text is parsed.
            contenido = contenido.Replace(Chr(1), "")
            Dim perfil As String
            ' Splitting on CR alone leaves the LF at the start of the next piece, and Trim removes
            ' it. For example, "a\tB\r\n#c\r\n" gives "a\tB", then "#c", which is skipped as a
            ' comment, then an empty piece, which is also skipped.
            For Each perfil In contenido.Split(vbCr)
                perfil = perfil.Trim()
                If Not perfil = "" Then
                    If Not perfil.Chars(0) = "#" Then

                        Dim values() As String = perfil.Split(vbTab)
                        If values.Length = 2 Then
                            ' When a key appears more than once, the later line wins. Only the key
                            ' is lower-cased, so "Nombre" and "nombre" count as the same key.
                            If _Datos.ContainsKey(values(0).ToLower) Then _Datos.Remove(values(0).ToLower)
                            _Datos.Add(values(0).ToLower, values(1))
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function copyPerfil(ByVal nombreSRC As String, ByVal nombreDEST As String) As Boolean
        Try
            ' Both names are resolved in this profile's folder. File.Copy does not overwrite, so
            ' an existing destination throws and the method returns False.
            IO.File.Copy(_path & nombreSRC, _path & nombreDEST)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
