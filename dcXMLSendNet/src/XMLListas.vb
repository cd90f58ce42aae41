''' <summary>
''' Coleccion de contactos (XMLLista) para los envios de listas v1 y V2.
''' </summary>
Public Class XMLListas
    Implements IEnumerable(Of XMLLista)

    Private ReadOnly _items As New List(Of XMLLista)

    ''' <summary>
    ''' Contacto para SyncLista (v1). Los campos que no llegan quedan en "".
    ''' </summary>
    Public Sub AddContacto(ByVal key As Long, ByVal movil As Object, ByVal nombre As Object, ByVal apellidos As Object, ByVal alias_ As Object, ByVal sexo As XMLLista.TipoSexo, ByVal email As Object, ByVal localizacion As Object, ByVal etiquetas As Object, ByVal comentario As Object)
        AddContactoV2(key, movil, nombre, apellidos, alias_, sexo, email, localizacion, etiquetas, comentario, "", "", "", "")
    End Sub

    Public Sub AddContactoV2(ByVal key As Long, ByVal movil As Object, ByVal nombre As Object, ByVal apellidos As Object, ByVal alias_ As Object, ByVal sexo As XMLLista.TipoSexo, ByVal email As Object, ByVal localizacion As Object, ByVal etiquetas As Object, ByVal comentario As Object, ByVal cp As Object, ByVal empresa As Object, ByVal operador As Object, ByVal fechanacimiento As Object)
        Dim c As New XMLLista
        c.Key = CStr(key)
        c.Movil = Texto(movil)
        c.Name = Texto(nombre)
        c.Apellidos = Texto(apellidos)
        c.Alias_ = Texto(alias_)
        c.Sexo = sexo
        c.Email = Texto(email)
        c.Localizacion = Texto(localizacion)
        c.Etiquetas = Texto(etiquetas)
        c.Comentario = Texto(comentario)
        c.CP = Texto(cp)
        c.Empresa = Texto(empresa)
        c.Operador = Texto(operador)
        c.FechaNacimiento = Texto(fechanacimiento)
        _items.Add(c)
    End Sub

    ' Los valores llegan de DataRow: DBNull y Nothing pasan a "".
    Private Shared Function Texto(ByVal v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Return CStr(v)
    End Function

    Public ReadOnly Property Count() As Integer
        Get
            Return _items.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of XMLLista) Implements IEnumerable(Of XMLLista).GetEnumerator
        Return _items.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _items.GetEnumerator()
    End Function
End Class

''' <summary>
''' Un contacto.
''' </summary>
Public Class XMLLista
    Public Enum TipoSexo
        NULO = 0
        Hombre = 1
        Mujer = 2
        ND = 3
    End Enum

    Public Key As String
    Public Movil As String
    Public Name As String
    Public Apellidos As String
    Public Alias_ As String
    Public Sexo As TipoSexo
    Public Email As String
    Public Localizacion As String
    Public Etiquetas As String
    Public Comentario As String
    Public CP As String
    Public FechaNacimiento As String
    Public Empresa As String
    Public Operador As String
End Class
