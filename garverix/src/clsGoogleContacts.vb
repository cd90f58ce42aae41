' Reads Google contacts and contact groups for one user and password through the GData Contacts
' library. Each public method builds its own RequestSettings with automatic paging and a new
' ContactsRequest, then runs one query. Instead of throwing, each returns a result structure:
' logado becomes True only after the query and the TotalResults read succeed, and otherwise
' Excepcion holds the error. The obtener methods also return the request object and an
' authentication token for further calls.
Option Strict On : Option Explicit On
Imports System.Web
Imports System.Security.Cryptography
Imports Google.GData.Contacts
Imports Google.GData.Client
Imports Google.GData.Extensions
Imports Google.Contacts


Public Class clsGoogleContacts
    Private _UserName As String = ""
    Private _PassWord As String = ""

    Public Sub New(ByVal username As String, ByVal password As String)
        _UserName = username
        _PassWord = password
    End Sub
    ''' <summary>
    ''' Outcome of a contacts call. On success, logado is True and Contactos is filled. On failure,
    ''' Excepcion is set and logado normally stays False. Only the obtenerContactos overloads fill
    ''' CR and Token.
    ''' </summary>
    Public Structure resultContacts
        Dim logado As Boolean
        Dim Excepcion As Exception
        Dim Contactos As Google.GData.Client.Feed(Of Contact)
        Dim CR As ContactsRequest
        Dim Token As String
    End Structure
    ''' <summary>
    ''' Has the same shape as resultContacts and is used for the group query in obtenerGrupos.
    ''' </summary>
    Public Structure resultGrupos
        Dim logado As Boolean
        Dim Excepcion As Exception
        Dim Grupos As Google.GData.Client.Feed(Of Group)
        Dim CR As ContactsRequest
        Dim Token As String

    End Structure
    ''' <summary>
    ''' Login check. Queries the default contact list with StartDate set to the current time and
    ''' succeeds when the feed can be read. CR and Token are never filled here.
    ''' </summary>
    Public Function Autentificar() As resultContacts
        Dim res As New resultContacts
        res.logado = False
        Dim gRS As New Google.GData.Client.RequestSettings("sampleapp.apigoogle", _UserName, _PassWord)
        gRS.AutoPaging = True
        Dim cr As New ContactsRequest(gRS)
        Dim SQ As New ContactsQuery(ContactsQuery.CreateContactsUri("default"))
        SQ.StartDate = Now

        Try
            res.Contactos = cr.Get(Of Contact)(SQ)
            Dim n As Integer = res.Contactos.TotalResults
            res.logado = True
        Catch ex As Google.GData.Client.AuthenticationException
            res.Excepcion = ex
        Catch ex As Exception
            res.Excepcion = ex
        End Try
        Return res
    End Function
    ''' <summary>
    ''' Fetches the default user's full contact list, with AutoPaging reading every page. The token
    ''' is requested after logado is already True, so an exception at that point leaves logado True
    ''' with Excepcion also set.
    ''' </summary>
    Public Function obtenerContactos() As resultContacts
        Dim res As New resultContacts
        res.logado = False
        Dim gRS As New Google.GData.Client.RequestSettings("sampleapp.apigoogle", _UserName, _PassWord)
        gRS.AutoPaging = True
        Dim cr As New ContactsRequest(gRS)

        Try
            res.Contactos = cr.GetContacts()
            Dim n As Integer = res.Contactos.TotalResults
            res.CR = cr
            res.logado = True
            res.Token = cr.Service.QueryAuthenticationToken()
        Catch ex As Google.GData.Client.AuthenticationException
            res.Excepcion = ex
        Catch ex As Exception
            res.Excepcion = ex
        End Try
        Return res
    End Function
    ''' <summary>
    ''' Works like obtenerContactos, but the query sets Group to grupo, so only that group's members
    ''' are returned.
    ''' </summary>
    Public Function obtenerContactos(ByVal grupo As String) As resultContacts
        Dim res As New resultContacts
        res.logado = False
        Dim gRS As New Google.GData.Client.RequestSettings("sampleapp.apigoogle", _UserName, _PassWord)
        gRS.AutoPaging = True
        Dim SQ As New ContactsQuery(ContactsQuery.CreateContactsUri("default"))
        SQ.Group = grupo
        Dim cr As New ContactsRequest(gRS)

        Try
            res.Contactos = cr.Get(Of Contact)(SQ)

            Dim n As Integer = res.Contactos.TotalResults
            res.CR = cr
            res.logado = True
            res.Token = cr.Service.QueryAuthenticationToken()
        Catch ex As Google.GData.Client.AuthenticationException
            res.Excepcion = ex
        Catch ex As Exception
            res.Excepcion = ex
        End Try
        Return res
    End Function
    ''' <summary>
    ''' Returns the user's contact groups, filling CR and Token on success in the same way as
    ''' obtenerContactos.
    ''' </summary>
    Public Function obtenerGrupos() As resultGrupos
        Dim res As New resultGrupos
        res.logado = False
        Dim gRS As New Google.GData.Client.RequestSettings("sampleapp.apigoogle", _UserName, _PassWord)
        gRS.AutoPaging = True
        Dim cr As New ContactsRequest(gRS)

        Try
            res.Grupos = cr.GetGroups()
            Dim n As Integer = res.Grupos.TotalResults
            res.CR = cr
            res.logado = True
            res.Token = cr.Service.QueryAuthenticationToken()
        Catch ex As Google.GData.Client.AuthenticationException
            res.Excepcion = ex
        Catch ex As Exception
            res.Excepcion = ex
        End Try
        Return res
    End Function

End Class
