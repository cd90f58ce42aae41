' Stand-in for the SMS gateway platform's XML servlets (hosts.md 1.3-1.6): the v1 requests of
' Message.servlet.Servlet and gatewayMessage.servlet.Servlet (balance, senders, message sends,
' SyncLista), the V2 requests of dmapi.servlet.Servlet (contactosset, LISTASGET) and the reports of
' Report.servlet.Servlet asked by the dcXMLSend stand-in. Replies are
' DataSets written with their schema, so the client's DataSet.ReadXml always finds every table.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Linq
Imports System.Xml

Namespace Gateway
    Public Module Tramas
        Friend ReadOnly Latin1 As Text.Encoding = Text.Encoding.GetEncoding("ISO-8859-1")

        Private Function Valor(ByVal n As XmlNode, ByVal nombre As String) As String
            Dim h As XmlNode = If(n Is Nothing, Nothing, n.SelectSingleNode(nombre))
            Return If(h Is Nothing, "", h.InnerText)
        End Function

        Public Function Md5(ByVal texto As String) As String
            Dim sb As New Text.StringBuilder
            Using m As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
                For Each b As Byte In m.ComputeHash(Latin1.GetBytes(texto))
                    sb.Append(b.ToString("x2"))
                Next
            End Using
            Return sb.ToString
        End Function

        Public Function Hexa(ByVal texto As String) As String
            Dim sb As New Text.StringBuilder
            For Each b As Byte In Latin1.GetBytes(If(texto, ""))
                sb.Append(b.ToString("X2"))
            Next
            Return sb.ToString
        End Function

        Public Function DesHexa(ByVal h As String) As String
            Dim b(h.Length \ 2 - 1) As Byte
            For i As Integer = 0 To b.Length - 1
                b(i) = Convert.ToByte(h.Substring(i * 2, 2), 16)
            Next
            Return Latin1.GetString(b)
        End Function

        Public Function EsNumero(ByVal s As String) As Boolean
            Return Regex.IsMatch(s, "^\+?[0-9]{6,15}$")
        End Function

        ''' <summary>Reply table with string columns and one row per call of Fila.</summary>
        Private Function Tabla(ByVal r As DataSet, ByVal nombre As String, ByVal ParamArray columnas() As String) As DataTable
            Dim t As DataTable = r.Tables.Add(nombre)
            For Each c As String In columnas
                t.Columns.Add(c)
            Next
            Return t
        End Function

        Public Function Escribir(ByVal r As DataSet, ByVal esquema As Boolean) As Byte()
            Using ms As New MemoryStream
                Using w As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = Latin1})
                    r.WriteXml(w, If(esquema, XmlWriteMode.WriteSchema, XmlWriteMode.IgnoreSchema))
                End Using
                Return ms.ToArray
            End Using
        End Function

        ''' <summary>
        ''' Checks user and password: the v1 Hash is MD5(usuario &amp; time &amp; clave) in hex, the
        ''' V2 block carries both in hex. Returns the account row, or Nothing with the comment.
        ''' </summary>
        Private Function Autenticar(ByVal au As XmlNode, ByRef comentario As String) As DataRow
            Dim usuario As String, bien As Boolean
            Dim cta As DataRow
            If au.SelectSingleNode("Passwd") Is Nothing Then
                usuario = Valor(au, "Usuario")
                cta = E.Cuenta(usuario)
                bien = cta IsNot Nothing AndAlso String.Equals(Md5(usuario & Valor(au, "Time") & cta("clave")), Valor(au, "Hash"), StringComparison.OrdinalIgnoreCase)
            Else
                usuario = DesHexa(Valor(au, "Usuario"))
                cta = E.Cuenta(usuario)
                bien = cta IsNot Nothing AndAlso DesHexa(Valor(au, "Passwd")) = cta("clave")
            End If
            If cta Is Nothing Then
                comentario = "Usuario no registrado en la plataforma"
            ElseIf Not bien Then
                comentario = "Usuario o clave incorrectos"
                cta = Nothing
            Else
                comentario = "Autentificacion correcta"
            End If
            Return cta
        End Function

        ''' <summary>
        ''' Message.servlet.Servlet and gatewayMessage.servlet.Servlet: authenticates, sends the
        ''' messages, syncs a web list, and answers with the account data, one Mensaje row per
        ''' message, the senders when Remilist was asked and LCS for a SyncLista.
        ''' </summary>
        Public Function V1(ByVal xml As String) As Byte()
            Dim doc As New XmlDocument
            doc.LoadXml(xml)
            Dim au As XmlNode = doc.SelectSingleNode("/TXEnvio/Autentificacion")
            Dim comentario As String = ""
            Dim cta As DataRow = Autenticar(au, comentario)
            Dim r As New DataSet("RXEnvio")
            Dim ta As DataTable = Tabla(r, "Autentificacion", "Usuario", "Time", "Resultado", "Comentario", "Saldo", "idclient", "Movil", "Saldocontrol", "Remitente", "Version", "Emailnot", "RC", "imap", "act")
            Dim tm As DataTable = Tabla(r, "Mensaje", "id", "Resultado", "Comentario")
            Dim sl As XmlNode = doc.SelectSingleNode("/TXEnvio/SyncLista")
            If cta Is Nothing Then
                ta.Rows.Add(Valor(au, "Usuario"), Format(Now, "yyyyMMddHHmmss"), "0", comentario, "0", "0", "", "0", "", "0", "", "0", "0", "")
                Return Escribir(r, True)
            End If
            Dim usuario As String = cta("usuario")
            Enviar(cta, doc.SelectSingleNode("/TXEnvio/Mensajes"), tm)
            If sl IsNot Nothing Then
                Dim t As DataTable = Tabla(r, "LCS", "CADD", "CUP", "CERR")
                t.Rows.Add(SyncLista(usuario, sl))
            End If
            If Valor(au, "Remilist") = "1" Then
                Dim t As DataTable = Tabla(r, "Remitente", "remitext", "remicli", "remipred")
                For Each f As DataRow In E.Filas("Remitente", usuario)
                    t.Rows.Add(Hexa(f("remitente")), f("propio"), f("pred"))
                Next
            End If
            Dim propio As String = ""
            For Each f As DataRow In E.Filas("Remitente", usuario)
                If f("propio") = "1" Then propio = f("remitente") : Exit For
            Next
            ta.Rows.Add(usuario, Format(Now, "yyyyMMddHHmmss"), "1", comentario, cta("saldo"), cta("idclient"), cta("movil"), cta("saldocontrol"), Hexa(propio), E.Ajuste("Version"), Hexa(cta("emailnot")), cta("rc"), cta("imap"), cta("act"))
            E.Guardar()
            Return Escribir(r, True)
        End Function

        ''' <summary>
        ''' A sender is allowed when empty (the platform's default), one of the account's senders,
        ''' its mobile number, or anything when the account has RC "1".
        ''' </summary>
        Private Function RemitentePermitido(ByVal cta As DataRow, ByVal remitente As String) As Boolean
            If remitente = "" Or cta("rc") = "1" Then Return True
            If remitente = cta("movil") Or "0034" & remitente = cta("movil") Then Return True
            For Each f As DataRow In E.Filas("Remitente", cta("usuario"))
                If String.Equals(f("remitente"), remitente, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Each message to a valid number costs 1 credit per 160 characters (153 per part when
        ''' longer), is refused when the credits do not reach or the sender is not the account's,
        ''' and is kept with its state under one report per request. A message to something that
        ''' is not a number (the version probe's "xxx") is refused and not kept.
        ''' </summary>
        Private Sub Enviar(ByVal cta As DataRow, ByVal mensajes As XmlNode, ByVal tm As DataTable)
            If mensajes Is Nothing Then Exit Sub
            Dim idreport As Long = 0
            For Each m As XmlNode In mensajes.SelectNodes("Mensaje")
                Dim destino As String = Valor(m, "Destino").Trim, texto As String = Valor(m, "Texto")
                Dim remitente As String = Valor(m, "Remitente")
                Dim creditos As Long = If(texto.Length <= 160, 1, Math.Ceiling(texto.Length / 153))
                If Not EsNumero(destino) Then
                    tm.Rows.Add(Valor(m, "Id"), "0", "Mensaje No Enviado. Destino incorrecto")
                    Continue For
                End If
                Dim comentario As String = "Mensaje enviado"
                If Not RemitentePermitido(cta, remitente) Then
                    comentario = "Mensaje No Enviado. Remitente no autorizado"
                ElseIf cta("saldo") < creditos Then
                    comentario = "Mensaje No Enviado. Saldo insuficiente"
                Else
                    cta("saldo") -= creditos
                End If
                Dim ok As Boolean = comentario = "Mensaje enviado"
                If idreport = 0 Then
                    idreport = E.Siguiente("Envio", "idreport")
                    E.Datos.Tables("Envio").Rows.Add(idreport, cta("usuario"), mensajes.Attributes("idenvioext")?.Value, Now)
                End If
                ' There is no phone network here: an accepted message counts as delivered at once.
                E.Datos.Tables("Mensaje").Rows.Add(E.Siguiente("Mensaje", "idsend"), idreport, cta("usuario"), Valor(m, "Id"), destino, texto, If(remitente = "", Valor(mensajes.ParentNode.SelectSingleNode("Autentificacion"), "Remitente"), remitente),
                                                   If(ok, "1", "0"), comentario, If(ok, creditos, 0), Now, If(ok, CObj(Now), DBNull.Value))
                tm.Rows.Add(Valor(m, "Id"), If(ok, "1", "0"), comentario)
            Next
        End Sub

        ''' <summary>
        ''' SyncLista: the list named ltag (created if missing), emptied first when nborrar is "1";
        ''' each LC adds or updates the contact. Returns CADD (new in the list), CUP (already in
        ''' it), CERR (not a number).
        ''' </summary>
        Private Function SyncLista(ByVal usuario As String, ByVal sl As XmlNode) As Object()
            Dim ln As Long = E.Lista(usuario, Valor(sl, "ltag"))
            If Valor(sl, "nborrar") = "1" Then
                For Each f As DataRow In E.Datos.Tables("Miembro").Select("ln = " & ln)
                    f.Delete()
                Next
            End If
            Dim add As Long, up As Long, err As Long
            For Each lc As XmlNode In sl.SelectNodes("LCS/LC")
                Dim numero As String = Valor(lc, "LCM").Trim
                If Not EsNumero(numero) Then err += 1 : Continue For
                Dim c As DataRow = E.Contacto(usuario, numero)
                If c Is Nothing Then c = E.Datos.Tables("Contacto").Rows.Add(usuario, numero)
                For Each par As String() In {({"LCN", "nombre"}), ({"LCA", "apellidos"}), ({"LCAL", "alias"}), ({"LCSE", "sexo"}), ({"LCE", "email"}), ({"LCL", "localizacion"}), ({"LCET", "etiquetas"}), ({"LCC", "notas"})}
                    If lc.SelectSingleNode(par(0)) IsNot Nothing Then c(par(1)) = Valor(lc, par(0))
                Next
                If E.Asociar(ln, numero) Then add += 1 Else up += 1
            Next
            Return {add, up, err}
        End Function

        ''' <summary>
        ''' dmapi.servlet.Servlet: contactosset adds the contacts (accion_existe A updates the given
        ''' fields of a known number, N replaces them all, I leaves it) and puts them in the lists
        ''' lista_asociar and lista_nueva (by name); LISTASGET lists the account's web lists.
        ''' </summary>
        Public Function V2(ByVal xml As String) As Byte()
            Dim doc As New XmlDocument
            doc.LoadXml(xml)
            Dim au As XmlNode = doc.SelectSingleNode("/TXEnvio/Autentificacion")
            Dim comentario As String = ""
            Dim cta As DataRow = Autenticar(au, comentario)
            Dim r As New DataSet("RXEnvio")
            Tabla(r, "Autentificacion", "Usuario", "Resultado", "Comentario").Rows.Add(DesHexa(Valor(au, "Usuario")), If(cta Is Nothing, "0", "1"), comentario)
            If cta Is Nothing Then Return Escribir(r, True)
            Dim usuario As String = cta("usuario")
            Dim cs As XmlNode = doc.SelectSingleNode("/TXEnvio/contactosset")
            If cs IsNot Nothing Then
                Dim modo As String = cs.Attributes("accion_existe")?.Value
                Dim listas As New List(Of Long)
                For Each a As String In {"lista_asociar", "lista_nueva"}
                    If cs.Attributes(a)?.Value <> "" Then listas.Add(E.Lista(usuario, cs.Attributes(a).Value))
                Next
                Dim total As Long, nuevos As Long, actualizados As Long, ignorados As Long, errores As Long
                For Each cc As XmlNode In cs.SelectNodes("cdcontacto")
                    total += 1
                    Dim campos As New Dictionary(Of String, String)
                    For Each p As XmlNode In cc.SelectNodes("cdparametro")
                        campos(Valor(p, "cdcampo")) = DesHexa(Valor(p, "cdvalor"))
                    Next
                    Dim numero As String = If(campos.ContainsKey("numero"), campos("numero").Trim, "")
                    If Not EsNumero(numero) Then errores += 1 : Continue For
                    Dim c As DataRow = E.Contacto(usuario, numero)
                    If c Is Nothing Then
                        c = E.Datos.Tables("Contacto").Rows.Add(usuario, numero)
                        nuevos += 1
                    ElseIf modo = "I" Then
                        ignorados += 1
                        c = Nothing
                    Else
                        actualizados += 1
                    End If
                    If c IsNot Nothing Then
                        For Each campo As String In {"nombre", "apellidos", "sexo", "alias", "email", "localizacion", "etiquetas", "notas", "cp", "fnac", "empresa", "operador"}
                            If campos.ContainsKey(campo) Or modo = "N" Then c(campo) = If(campos.ContainsKey(campo), campos(campo), "")
                        Next
                    End If
                    For Each ln As Long In listas
                        E.Asociar(ln, numero)
                    Next
                Next
                Tabla(r, "CONTACTOSADD", "total_contactos", "total_contactos_nuevos", "total_contactos_actualizados", "total_contactos_ignorados", "total_contactos_errores").Rows.Add(total, nuevos, actualizados, ignorados, errores)
            End If
            If doc.SelectSingleNode("/TXEnvio/LISTASGET") IsNot Nothing Then
                Dim t As DataTable = Tabla(r, "LISTA", "LN", "LNAME")
                For Each f As DataRow In E.Filas("Lista", usuario)
                    t.Rows.Add(f("ln"), Hexa(f("nombre")))
                Next
            End If
            E.Guardar()
            Return Escribir(r, True)
        End Function
        ''' <summary>
        ''' Report.servlet.Servlet, asked by the dcXMLSend stand-in (request/reply shape at the top
        ''' of stubs/dcXMLSend/XMLSendClass.vb): the account's sends (one per request with messages)
        ''' or their messages in the period, ordered by date, paged from ndesde, with the total.
        ''' </summary>
        Public Function Report(ByVal xml As String) As Byte()
            Dim doc As New XmlDocument
            doc.LoadXml(xml)
            Dim au As XmlNode = doc.SelectSingleNode("/TXEnvio/Autentificacion")
            Dim comentario As String = ""
            Dim cta As DataRow = Autenticar(au, comentario)
            Dim r As New DataSet("RXReport")
            Tabla(r, "Autentificacion", "Resultado", "Comentario").Rows.Add(If(cta Is Nothing, "0", "1"), comentario)
            Dim te As DataTable = Tabla(r, "Envio", "IdReport", "Estado", "FechaEnviado", "TotalMensajes", "TotalCreditos", "MErrores", "MConfirmados")
            Dim tm As DataTable = Tabla(r, "Mensaje", "Movil", "NombreContacto", "EstadoDescripcion", "NMens", "FechaEnviado", "FechaEntregado", "FechaConfirmacion", "Remitente", "TextoMensaje", "idSend")
            If cta Is Nothing Then Return Escribir(r, True)
            Dim q As XmlElement = doc.SelectSingleNode("/TXEnvio/Report")
            Dim usuario As String = cta("usuario")
            Dim desde As Date = Date.MinValue, hasta As Date = Date.MaxValue
            Select Case q.GetAttribute("periodo")
                Case "hoy" : desde = Today
                Case "semana" : desde = Today.AddDays(-((Today.DayOfWeek + 6) Mod 7))
                Case "mes" : desde = New Date(Today.Year, Today.Month, 1)
                Case "intervalo"
                    desde = Date.ParseExact(q.GetAttribute("desde"), "yyyy-MM-dd", Nothing)
                    hasta = Date.ParseExact(q.GetAttribute("hasta"), "yyyy-MM-dd", Nothing).AddDays(1)
            End Select
            Dim envios As Boolean = q.GetAttribute("tipo") = "envios"
            Dim campo As String = If(envios, "fecha", "fechaenviado")
            Dim filtro As String = "usuario = '" & usuario.Replace("'", "''") & "'"
            If Not envios AndAlso Val(q.GetAttribute("idreport")) > 0 Then filtro &= " AND idreport = " & CLng(Val(q.GetAttribute("idreport")))
            Dim filas As New List(Of DataRow)
            For Each f As DataRow In E.Datos.Tables(If(envios, "Envio", "Mensaje")).Select(filtro, If(envios, "idreport", "idsend") & If(q.GetAttribute("orden") = "asc", " ASC", " DESC"))
                If f(campo) >= desde And f(campo) < hasta Then filas.Add(f)
            Next
            Tabla(r, "Total", "nTotal").Rows.Add(filas.Count)
            Dim fmt As String = "dd/MM/yyyy HH:mm:ss"
            For Each f As DataRow In filas.Skip(CInt(Math.Max(Val(q.GetAttribute("ndesde")), 1)) - 1).Take(CInt(Val(q.GetAttribute("max"))))
                If envios Then
                    Dim ms() As DataRow = E.Datos.Tables("Mensaje").Select("idreport = " & f("idreport"))
                    Dim errores As Integer = ms.Count(Function(m) m("resultado") <> "1")
                    te.Rows.Add(f("idreport"), If(errores = 0, "Enviado", If(errores = ms.Length, "No enviado", "Enviado con errores")), CDate(f("fecha")).ToString(fmt), ms.Length,
                                ms.Sum(Function(m) CLng(m("creditos"))), errores, ms.Count(Function(m) Not IsDBNull(m("fechaentregado"))))
                Else
                    ' There is no phone network here: a delivered message is also confirmed.
                    Dim c As DataRow = E.Contacto(usuario, f("destino"))
                    Dim entregado As String = If(IsDBNull(f("fechaentregado")), "", CDate(f("fechaentregado")).ToString(fmt))
                    tm.Rows.Add(f("destino"), If(c Is Nothing, "", c("nombre")), If(entregado = "", f("comentario"), "Entregado"), f("creditos"), CDate(f("fechaenviado")).ToString(fmt),
                                entregado, entregado, f("remitente"), f("texto"), f("idsend"))
                End If
            Next
            Return Escribir(r, True)
        End Function
    End Module
End Namespace
