Imports System.IO

''' <summary>
''' Lists the base phone profiles of the program's "perfilesmoviles\base" folder (the folder
''' clsPerfilesMoviles uses for base profiles): one node per file, grouped under a node per
''' subfolder. File nodes carry the file path in Tag; folder nodes have no Tag. SelectNode reads
''' the chosen file into DATA, the text frmBlueToothPerfil.loadPeerfilBaseSchema parses.
''' </summary>
Public Class frmPerfilesBase

    Private _DATA As String = ""

    Public ReadOnly Property DATA() As String
        Get
            Return _DATA
        End Get
    End Property

    Private Sub frmPerfilesBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim basePath As String
        With New clsPrerequisitos
            basePath = .PathProgram & "perfilesmoviles\base"
        End With
        TreeView1.Nodes.Clear()
        If Not Directory.Exists(basePath) Then Exit Sub
        For Each carpeta As String In Directory.GetDirectories(basePath)
            Dim nodo As TreeNode = TreeView1.Nodes.Add(Path.GetFileName(carpeta))
            addPerfiles(nodo.Nodes, carpeta)
        Next
        addPerfiles(TreeView1.Nodes, basePath)
        TreeView1.Sort()
    End Sub

    Private Sub addPerfiles(ByVal nodos As TreeNodeCollection, ByVal carpeta As String)
        For Each fichero As String In Directory.GetFiles(carpeta)
            Dim nodo As TreeNode = nodos.Add(Path.GetFileName(fichero))
            nodo.Tag = fichero
        Next
    End Sub

    ''' <summary>
    ''' Loads the profile file of a file node into DATA with CRLF line ends, whatever line ends the
    ''' file has. Folder nodes leave DATA unchanged.
    ''' </summary>
    Public Sub SelectNode(ByVal nodo As TreeNode)
        If nodo Is Nothing OrElse nodo.Tag Is Nothing Then Exit Sub
        ' Same ANSI encoding clsPerfilesMoviles reads and writes profiles with.
        Dim texto As String = File.ReadAllText(CStr(nodo.Tag), System.Text.Encoding.Default)
        _DATA = texto.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
    End Sub

    ''' <summary>
    ''' The caller reads TreeView1.SelectedNode after ShowDialog. Mono's TreeView forgets its
    ''' selection when the closed dialog's handle is destroyed, so it is set again afterwards.
    ''' </summary>
    Protected Overrides Sub DestroyHandle()
        Dim nodo As TreeNode = TreeView1.SelectedNode
        MyBase.DestroyHandle()
        TreeView1.SelectedNode = nodo
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        btnAceptar.Enabled = Not e.Node.Tag Is Nothing
    End Sub

    Private Sub TreeView1_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        If Not e.Node.Tag Is Nothing Then
            TreeView1.SelectedNode = e.Node
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
