' Stand-in for the Google GData .NET client (Google.GData.Client, Google.GData.Contacts,
' Google.GData.Extensions, Google.Contacts), the part that reads a Gmail account's contacts and
' groups with user and password. It answers from a local contacts file per account:
'
'   <LocalApplicationData>/Melbeto/google/<user>.xml   (Mono: ~/.local/share/Melbeto/google/)
'
'   <account password="secret">
'     <group id="amigos" title="Amigos"/>
'     <group id="mis-contactos" title="System Group: My Contacts" system="Contacts"/>
'     <contact title="Ana Ruiz" groups="amigos mis-contactos" updated="2024-05-01T10:00:00">
'       <phoneNumber rel="mobile">+34 600 111 222</phoneNumber>
'       <phoneNumber rel="work_fax">912345678</phoneNumber>
'       <organization name="ACME"/>
'       <email address="ana@example.org"/>
'     </contact>
'   </account>
'
' groups: space-separated group ids. updated (optional, ISO 8601) defaults to the file's time.
' A missing file or another password throws AuthenticationException.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml.Linq

Namespace Google.GData.Client

    Public Class RequestSettings
        Public Sub New(ByVal applicationName As String, ByVal user As String, ByVal password As String)
            Me.Application = applicationName
            Me.User = user
            Me.Password = password
        End Sub
        Public ReadOnly Property Application As String
        Public ReadOnly Property User As String
        Public ReadOnly Property Password As String
        Public Property AutoPaging As Boolean
    End Class

    Public Class Feed(Of T)
        Friend Sub New(ByVal entries As List(Of T))
            Me.Entries = entries
        End Sub
        Public ReadOnly Property Entries As List(Of T)
        Public ReadOnly Property TotalResults As Integer
            Get
                Return Entries.Count
            End Get
        End Property
    End Class

    Public Class AuthenticationException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace

Namespace Google.GData.Contacts

    Public Class ContactsQuery
        Public Sub New(ByVal uri As String)
            Me.Uri = uri
        End Sub
        Public ReadOnly Property Uri As String
        ''' <summary>Only entries updated at this time or later (when set).</summary>
        Public Property StartDate As Date
        ''' <summary>Only members of the group with this id (when set).</summary>
        Public Property Group As String

        ''' <summary>"default" stands for the user of the request settings.</summary>
        Public Shared Function CreateContactsUri(ByVal user As String) As String
            Return "contacts/" & user & "/full"
        End Function
    End Class

    Public Class ContactsService
        Private _settings As Google.GData.Client.RequestSettings

        Friend Sub New(ByVal settings As Google.GData.Client.RequestSettings)
            _settings = settings
        End Sub

        ''' <summary>Checks the credentials and returns a token derived from them.</summary>
        Public Function QueryAuthenticationToken() As String
            Cuenta(_settings.User)
            Using sha As SHA256 = SHA256.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(_settings.User & ":" & _settings.Password)))
            End Using
        End Function

        Friend Shared Function Fichero(ByVal user As String) As String
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Melbeto", "google", user & ".xml")
        End Function

        ''' <summary>The root of user's contacts file, once the password is checked.</summary>
        Friend Function Cuenta(ByVal user As String) As XElement
            Dim ruta As String = Fichero(user)
            If Not File.Exists(ruta) Then Throw New Google.GData.Client.AuthenticationException("Cuenta de Google desconocida: " & user)
            Dim raiz As XElement = XDocument.Load(ruta).Root
            If CStr(raiz.Attribute("password")) <> _settings.Password Then
                Throw New Google.GData.Client.AuthenticationException("Usuario o contraseña incorrectos")
            End If
            Return raiz
        End Function
    End Class

End Namespace

Namespace Google.GData.Extensions

    Public Class PhoneNumber
        Public Property Value As String
        Public Property Rel As String
    End Class

    Public Class Organization
        Public Property Name As String
    End Class

    Public Class EMail
        Public Property Address As String
    End Class

End Namespace

Namespace Google.Contacts

    Public Class Contact
        Public Property Title As String = ""
        Public ReadOnly Property Phonenumbers As New List(Of Google.GData.Extensions.PhoneNumber)
        Public ReadOnly Property Organizations As New List(Of Google.GData.Extensions.Organization)
        Public ReadOnly Property Emails As New List(Of Google.GData.Extensions.EMail)
    End Class

    Public Class Group
        Public Property Title As String = ""
        Public Property Id As String
        ''' <summary>Name of the system group, Nothing for the user's own groups.</summary>
        Public Property SystemGroup As String
    End Class

    Public Class ContactsRequest
        Private _settings As Google.GData.Client.RequestSettings

        Public Sub New(ByVal settings As Google.GData.Client.RequestSettings)
            _settings = settings
            Service = New Google.GData.Contacts.ContactsService(settings)
        End Sub

        Public ReadOnly Property Service As Google.GData.Contacts.ContactsService

        Public Function GetContacts() As Google.GData.Client.Feed(Of Contact)
            Return [Get](Of Contact)(New Google.GData.Contacts.ContactsQuery(Google.GData.Contacts.ContactsQuery.CreateContactsUri("default")))
        End Function

        Public Function GetGroups() As Google.GData.Client.Feed(Of Group)
            Return [Get](Of Group)(New Google.GData.Contacts.ContactsQuery(Google.GData.Contacts.ContactsQuery.CreateContactsUri("default")))
        End Function

        ''' <summary>Contacts or groups (by T) of the query's account, filtered by StartDate and Group.</summary>
        Public Function [Get](Of T)(ByVal query As Google.GData.Contacts.ContactsQuery) As Google.GData.Client.Feed(Of T)
            Dim user As String = query.Uri.Split("/"c)(1)
            If user = "default" Then user = _settings.User
            Dim raiz As XElement = Service.Cuenta(user)
            Dim fechaFichero As Date = File.GetLastWriteTime(Google.GData.Contacts.ContactsService.Fichero(user))
            Dim res As New List(Of T)
            If GetType(T) Is GetType(Group) Then
                For Each g As XElement In raiz.Elements("group")
                    res.Add(CType(CObj(New Group With {.Id = CStr(g.Attribute("id")), .Title = If(CStr(g.Attribute("title")), ""), .SystemGroup = CStr(g.Attribute("system"))}), T))
                Next
            Else
                For Each c As XElement In raiz.Elements("contact")
                    Dim actualizado As Date = If(c.Attribute("updated") Is Nothing, fechaFichero, Date.Parse(CStr(c.Attribute("updated")), Globalization.CultureInfo.InvariantCulture))
                    Dim grupos As String() = If(CStr(c.Attribute("groups")), "").Split(" "c)
                    If query.StartDate <> Nothing AndAlso actualizado < query.StartDate Then Continue For
                    If query.Group <> "" AndAlso Array.IndexOf(grupos, query.Group) < 0 Then Continue For
                    Dim ct As New Contact With {.Title = If(CStr(c.Attribute("title")), "")}
                    For Each p As XElement In c.Elements("phoneNumber")
                        ct.Phonenumbers.Add(New Google.GData.Extensions.PhoneNumber With {.Value = p.Value, .Rel = CStr(p.Attribute("rel"))})
                    Next
                    For Each o As XElement In c.Elements("organization")
                        ct.Organizations.Add(New Google.GData.Extensions.Organization With {.Name = CStr(o.Attribute("name"))})
                    Next
                    For Each e As XElement In c.Elements("email")
                        ct.Emails.Add(New Google.GData.Extensions.EMail With {.Address = CStr(e.Attribute("address"))})
                    Next
                    res.Add(CType(CObj(ct), T))
                Next
            End If
            Return New Google.GData.Client.Feed(Of T)(res)
        End Function
    End Class

End Namespace
