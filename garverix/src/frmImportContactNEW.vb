' Partial Windows Forms class holding the designer part of a multi-step import form. The
' constructor builds the controls through InitializeComponent, and Dispose releases them. The
' declared controls include step panels, Next and Back buttons, a file dialog, and source-specific
' panels for a text delimiter, a database table and an Excel sheet, plus list views, a progress
' bar and a timer. Below the designer region, the class declares two public events and private
' state: the current step, a back flag, an Excel-change flag, clipboard text, an automatic-import
' flag and a table of names.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportContactNEW
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent creates and lays out every control declared below, so any code that
    ''' touches those fields must run after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if disposing the component container
        ' throws.
        Try
            ' The container is released only when disposing is True, that is, on an explicit
            ' Dispose and not during finalization.
            If disposing Then
                ' Components stays Nothing when the designer added nothing that needs the
                ' container, so the check avoids a null reference.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' The base class then releases the form's window handle and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectNonoe As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSelectInvert As System.Windows.Forms.MenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handler methods bind to these buttons' Click events through Handles clauses.
    ''' </summary>
    Friend WithEvents btnSiguiente As System.Windows.Forms.Button
    Friend WithEvents btnAtras As System.Windows.Forms.Button
    Friend WithEvents pnPaso1 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents lblInfoFile As System.Windows.Forms.Label
    Friend WithEvents pnPaso2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblInfoCampo As System.Windows.Forms.Label
    ''' <summary>
    ''' UsrListView1, UsrListView2 and UsrListView3 use the usrListView type rather than the
    ''' standard ListView.
    ''' </summary>
    Friend WithEvents UsrListView1 As usrListView
    Friend WithEvents pnCampos As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CtrImportCampoLibre3 As ctrImportCampoLibre
    Friend WithEvents CtrImportCampoLibre2 As ctrImportCampoLibre
    Friend WithEvents CtrImportCampoLibre1 As ctrImportCampoLibre
    Friend WithEvents pnPaso3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UsrListView2 As usrListView
    Friend WithEvents LlblInfoProcess As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnHelpPrefix As System.Windows.Forms.Button
    Friend WithEvents txtPrefijo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnTexto As System.Windows.Forms.Panel
    Friend WithEvents btnHelpText1 As System.Windows.Forms.Button
    Friend WithEvents txtDelimitador As System.Windows.Forms.TextBox
    Friend WithEvents cmbDelimitador As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnBaseDatos As System.Windows.Forms.Panel
    Friend WithEvents btnHelpAccess1 As System.Windows.Forms.Button
    Friend WithEvents cmbTabla As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnExcel As System.Windows.Forms.Panel
    Friend WithEvents btnHelpExcel1 As System.Windows.Forms.Button
    Friend WithEvents cmbExcelHoja As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update controls
    ''' without marshalling.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnNewLista As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents UsrListView3 As usrListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblInfoClipboard As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Subscribers attach handlers of the matching delegate type, and the form notifies them with
    ''' RaiseEvent.
    ''' </summary>
    Public Event changeContactos As changeContactosEventHandler
    Public Event changeListas As changeListasEventHandler

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string calls on it before the first
    ''' assignment do not throw.
    ''' </summary>
    Private textoClipboard As String = ""

    ''' <summary>
    ''' Defaults to False, so imports are not automatic unless something sets this flag.
    ''' </summary>
    Private _importacionAutomatica As Boolean = False

    ''' <summary>
    ''' Dim at class level is Private, and Byte limits the step number to 0-255, starting at step 1.
    ''' </summary>
    Dim _Paso As Byte = 1
    ''' <summary>
    ''' Starts False, so no backward move is recorded at creation.
    ''' </summary>
    Dim _Atras As Boolean = False
    Dim IsChangeExcel As Boolean = False

    ''' <summary>
    ''' No instance is created here, so the field is Nothing until assigned and any use before that
    ''' throws.
    ''' </summary>
    Dim TablaNombres As System.Data.DataTable

End Class
