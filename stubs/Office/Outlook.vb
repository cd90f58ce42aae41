' Stand-in for Outlook.Application, the COM server that CreateObject("Outlook.Application")
' starts. CreateObject finds this class by its ProgId (Mono looks through the .dll files beside
' the program). The MAPI contacts folder (GetDefaultFolder(10)), its subfolders, contacts and
' distribution lists come from a local file:
'
'   <LocalApplicationData>/Melbeto/outlook-contacts.xml   (Mono: ~/.local/share/Melbeto/)
'
'   <folder name="Contactos">
'     <contact fullName="Ana Ruiz" mobile="600111222" entryId="00A1"/>
'     <distList name="Amigos">
'       <member name="Ana Ruiz"/>
'     </distList>
'     <folder name="Trabajo"> ... the same elements, folders nested at any depth ... </folder>
'   </folder>
'
' entryId defaults to the folder path and position ("Contactos/Trabajo/2"). Without the file
' there is no contacts folder (GetDefaultFolder gives Nothing).
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Xml.Linq

Namespace Outlook

    <ProgId("Outlook.Application")>
    Public Class Application
        Public Function GetNamespace(ByVal type As String) As [NameSpace]
            If type.ToUpper() <> "MAPI" Then Throw New ArgumentException("Tipo de espacio de nombres no disponible: " & type)
            Return New [NameSpace]
        End Function
    End Class

    Public Class [NameSpace]
        Private Const olFolderContacts As Integer = 10

        ''' <summary>The contacts folder (10) from the file; Nothing for other folders or without the file.</summary>
        Public Function GetDefaultFolder(ByVal folderType As Integer) As MAPIFolder
            Dim ruta As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Melbeto", "outlook-contacts.xml")
            If folderType <> olFolderContacts OrElse Not File.Exists(ruta) Then Return Nothing
            Dim raiz As XElement = XDocument.Load(ruta).Root
            Return New MAPIFolder(raiz, If(CStr(raiz.Attribute("name")), "Contactos"))
        End Function
    End Class

    Public Class MAPIFolder
        Public ReadOnly Property Name As String
        Public ReadOnly Property Items As New List(Of Object)
        Public ReadOnly Property Folders As New List(Of MAPIFolder)

        Friend Sub New(ByVal x As XElement, ByVal ruta As String)
            Name = ruta.Substring(ruta.LastIndexOf("/"c) + 1)
            For Each e As XElement In x.Elements()
                Select Case e.Name.LocalName
                    Case "contact"
                        Items.Add(New ContactItem With {.FullName = If(CStr(e.Attribute("fullName")), ""),
                            .MobileTelephoneNumber = If(CStr(e.Attribute("mobile")), ""),
                            .EntryID = If(CStr(e.Attribute("entryId")), ruta & "/" & (Items.Count + 1))})
                    Case "distList"
                        Dim lista As New DistListItem With {.DLName = If(CStr(e.Attribute("name")), "")}
                        For Each m As XElement In e.Elements("member")
                            lista.Miembros.Add(New Recipient With {.Name = If(CStr(m.Attribute("name")), "")})
                        Next
                        Items.Add(lista)
                    Case "folder"
                        Folders.Add(New MAPIFolder(e, ruta & "/" & CStr(e.Attribute("name"))))
                End Select
            Next
        End Sub
    End Class

    Public Class ContactItem
        Public Property FullName As String
        Public Property MobileTelephoneNumber As String
        Public Property EntryID As String
    End Class

    Public Class DistListItem
        Friend ReadOnly Miembros As New List(Of Recipient)

        Public Property DLName As String

        Public ReadOnly Property MemberCount As Integer
            Get
                Return Miembros.Count
            End Get
        End Property

        ''' <summary>Member number index, counting from 1.</summary>
        Public Function GetMember(ByVal index As Integer) As Recipient
            Return Miembros(index - 1)
        End Function
    End Class

    Public Class Recipient
        Public Property Name As String
    End Class

End Namespace
