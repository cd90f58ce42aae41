' Reads contacts and distribution lists from Outlook through late-bound COM: ObtenerContactos
' opens default folder 10 of the MAPI namespace, resets both collections, reads that folder's
' items and then walks every subfolder recursively through getFolders. With no argument, each
' distribution list adds its name to Lists, and every other item adds a three-string array (full
' name, mobile number, entry id) to Contacts. With a list name, only the members of distribution
' lists with that exact name are added. Contacts and Lists are Nothing until the first call that
' finds the folder.
Option Explicit On
Public Class clsOutLookContact
  Private valContacts As Collection
Private valGrupos As Collection
  ReadOnly Property Contacts() As Collection
    Get
      Return valContacts
    End Get
  End Property

ReadOnly Property Lists() As Collection
    Get
      Return valGrupos
    End Get
  End Property

  ''' <summary>
  ''' Ok is 0. The function result is set only on the early exits, so a full walk, or an error that
  ''' jumps to NoOutLook, returns the default value Ok.
  ''' </summary>
  Enum OutLook_Contact_tSalida As Integer
    Ok
    No_OutLook
    No_AddressBook
  End Enum
  Function ObtenerContactos() As OutLook_Contact_tSalida
    On Error GoTo NoOutLook
    Dim objSS As Object
    Dim objSS2 As Object
    Dim objFolder As Object
    Dim App As Object
    Dim objNameSp As Object
    App = CreateObject("Outlook.Application")
    If App Is Nothing Then
      ObtenerContactos = OutLook_Contact_tSalida.No_OutLook
      GoTo Salir
    End If
    objNameSp = App.GetNamespace("MAPI")
    objFolder = objNameSp.GetDefaultFolder(10)
    
    If objFolder Is Nothing Then
      ObtenerContactos = OutLook_Contact_tSalida.No_AddressBook
      GoTo Salir
    End If
    
    ' The collections are replaced only after the folder is found, so a No_AddressBook result
    ' leaves the previous results in place.
    valContacts = New Collection
    valGrupos = New Collection
    
    getContacts(objFolder)
    
    objSS = objFolder.Folders
    
    If objSS Is Nothing Then
      ObtenerContactos = OutLook_Contact_tSalida.Ok
      GoTo Salir
    End If
    
    ' Each direct subfolder's items are read here, and getFolders then recurses below it, so each
    ' level of the tree is read once.
    For Each objSS2 In objSS
      getContacts(objSS2)
      
      getFolders(objSS2)
    Next
Salir:
    App = Nothing
    objFolder = Nothing
    objSS = Nothing
    Exit Function
NoOutLook:
    GoTo Salir
  End Function

  Function ObtenerContactos(ByVal lista As String) As OutLook_Contact_tSalida
    On Error GoTo NoOutLook
    Dim objSS As Object
    Dim objSS2 As Object
    Dim objFolder As Object
    Dim App As Object
    Dim objNameSp As Object
    App = CreateObject("Outlook.Application")
    If App Is Nothing Then
      ObtenerContactos = OutLook_Contact_tSalida.No_OutLook
      GoTo Salir
    End If
    objNameSp = App.GetNamespace("MAPI")
    objFolder = objNameSp.GetDefaultFolder(10)

    If objFolder Is Nothing Then
      ObtenerContactos = OutLook_Contact_tSalida.No_AddressBook
      GoTo Salir
    End If

    valContacts = New Collection
    valGrupos = New Collection

    getContactsdeListas(objFolder, lista)

    objSS = objFolder.Folders

    If objSS Is Nothing Then
      ObtenerContactos = OutLook_Contact_tSalida.Ok
      GoTo Salir
    End If

    For Each objSS2 In objSS
      getContactsdeListas(objSS2, lista)

      getFolders(objSS2, lista)
    Next
Salir:
    App = Nothing
    objFolder = Nothing
    objSS = Nothing
    Exit Function
NoOutLook:
    GoTo Salir
  End Function

  'busca contactos en una lista
  Private Sub getContactsdeListas(ByVal objFolder As Object, ByVal lista As String)
    ' With Resume Next, a property a member lacks is skipped, and its array slot stays Nothing
    ' while the array is still added.
    On Error Resume Next
    Dim objSS2 As Object
    Dim objSs3 As Object
    Dim l As Integer
    Dim objNItem As Object
    objSs3 = objFolder.Items
    For Each objSS2 In objSs3
      If TypeName(objSS2) = "DistListItem" Then
        If objSS2.DLName = lista Then
          'agregamos los contactos de la lista
          For l = 1 To objSS2.MemberCount
            objNItem = objSS2.GetMember(l)
            ' A Dim with bounds inside the loop builds a new array on each pass, so every Add
            ' stores its own array rather than a shared one.
            Dim strContactList(2) As String
            strContactList(0) = objNItem.name
            strContactList(1) = objNItem.name
            strContactList(2) = objNItem.name
            valContacts.Add(strContactList)
          Next
        End If
      End If
    Next
    objSs3 = Nothing
    Exit Sub
    On Error GoTo 0
  End Sub


  'Recursive folder tree walk
  Private Function getFolders(ByVal objParentFolder As Object, ByVal Lista As String) As Integer
    On Error Resume Next
    Dim objSS As Object
    Dim objSS2 As Object
    objSS = objParentFolder.Folders
    If objSS.Count <> 0 Then
      For Each objSS2 In objSS
        getContactsdeListas(objSS2, Lista)
        getFolders(objSS2, Lista)
      Next
    End If
    objSS = Nothing
    Exit Function
  End Function


  'Recursive folder tree walk
  Private Function getFolders(ByVal objParentFolder As Object) As Integer
    On Error Resume Next
    Dim objSS As Object
    Dim objSS2 As Object
    objSS = objParentFolder.Folders
    If objSS.Count <> 0 Then
      For Each objSS2 In objSS
        getContacts(objSS2)
        getFolders(objSS2)
      Next
    End If
    objSS = Nothing
    Exit Function
  End Function
  Private Sub getContacts(ByVal objFolder As Object)
    ' An item missing FullName, MobileTelephoneNumber or entryid is still added, and the failed
    ' element is left as Nothing.
    On Error Resume Next
    Dim objSS2 As Object
    Dim objSs3 As Object
    objSs3 = objFolder.Items
    For Each objSS2 In objSs3
      If TypeName(objSS2) = "DistListItem" Then
        valGrupos.Add(objSS2.DLName)
      Else
        Dim strContactList(2) As String
        strContactList(0) = objSS2.FullName
        strContactList(1) = objSS2.MobileTelephoneNumber
        strContactList(2) = objSS2.entryid
        valContacts.Add(strContactList)
      End If
    Next
    objSs3 = Nothing
    Exit Sub
    On Error GoTo 0
  End Sub
  Private Function GetFolder(ByVal strFolderPath As String) As Object
    On Error Resume Next
    On Error Resume Next
    Dim App As Object
    Dim objNameSp As Object
    Dim objFolder As Object
    Dim tmpFolder As Object
    Dim arrFolders() As String
    Dim i As Long
    ' Both separators are accepted. For example, "A/B/C" becomes {"A","B","C"}: "A" is looked up
    ' among the namespace's top-level folders, and B and C are each looked up under the one
    ' before.
    strFolderPath = Replace(strFolderPath, "/", "\")
    arrFolders = Split(strFolderPath, "\")
    App = CreateObject("Outlook.Application")
    objNameSp = App.GetNamespace("MAPI")
    objFolder = objNameSp.Folders.Item(arrFolders(0))
    If Not objFolder Is Nothing Then
      For i = 1 To UBound(arrFolders)
        tmpFolder = objFolder.Folders
        ' Clearing objFolder before the lookup means a missing name, whose failed Item call is
        ' skipped by Resume Next, leaves Nothing and ends the walk instead of keeping the parent
        ' folder.
        objFolder = Nothing
        objFolder = tmpFolder.Item(arrFolders(i))
        If objFolder Is Nothing Then Exit For
      Next
    End If
    On Error GoTo 0
    ' The result is Nothing whenever any path segment was not found.
    GetFolder = objFolder
    tmpFolder = Nothing
    objNameSp = Nothing
    App = Nothing
  End Function

End Class
