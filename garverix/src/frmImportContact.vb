' Declares a Windows Forms dialog that holds file selection, delimiter, field-mapping, list,
' progress and selection-menu controls, grouped into several panels, along with a little private
' state and two public events. The constructor runs the base Form constructor first and then
' InitializeComponent, which creates every WithEvents control field before any handler wired
' through Handles can fire. Dispose releases the designer's component container before the base
' form cleans up its own window and child controls.
Partial Public Class frmImportContact
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True; on the finalizer path
        ' (False) they may already be collected, so they are left alone.
        If disposing Then
            ' The container stays Nothing if InitializeComponent never created it, so this check
            ' keeps Dispose from throwing on such a form.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Called in both branches, so the form's handle and child controls are released even when
        ' disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, any Handles clause on these fields follows reassignment: setting a field to
    ''' a new control detaches the handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents btnSiguiente As System.Windows.Forms.Button
    Friend WithEvents btnAtras As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbDelimitador As System.Windows.Forms.ComboBox
    Friend WithEvents txtDelimitador As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbCampoMovil As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCampoNombre As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents UsrListView1 As usrListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPrefijo As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectNonoe As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectInvert As System.Windows.Forms.MenuItem
    Friend WithEvents lblInfoNumImportar As System.Windows.Forms.Label
    Friend WithEvents UsrListView2 As usrListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnNewLista As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnTXT As System.Windows.Forms.Panel
    Friend WithEvents pnAccess As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbTabla As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbCampoNom As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCampoMov As System.Windows.Forms.ComboBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents PanelExcel As System.Windows.Forms.Panel
    Friend WithEvents cmbExcelHoja As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbExcelNombre As System.Windows.Forms.ComboBox
    Friend WithEvents cmbExcelMovil As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
#End Region

    ''' <summary>
    ''' A Byte holds only 0 to 255, so with VB's default overflow checking, incrementing past 255
    ''' throws OverflowException instead of wrapping to 0.
    ''' </summary>
    Private _Paso As Byte = 1
    Private _ContactosInternamente As Boolean = False
    Private _listaContactosInternos As String = ""
    ''' <summary>
    ''' Stays Nothing until it is assigned, so any member access before then raises
    ''' NullReferenceException.
    ''' </summary>
    Private TablaNombres As DataTable
    ''' <summary>
    ''' Each handler must match its delegate's signature, and raising either event with no
    ''' subscribers does nothing.
    ''' </summary>
    Public Event changeContactos As changeContactosEventHandler
    Public Event changeListas As changeListasEventHandler
End Class
