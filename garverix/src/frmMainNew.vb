' Declares the main window's controls and a few fields of form-wide state, and handles setup and
' teardown. The controls include menu items, toolbar buttons, split containers, inbox and report
' user controls, timers, a tooltip, and a tray icon with its context menu. The constructor calls
' InitializeComponent first, so these fields should not be used before construction finishes.
' Dispose releases the components container before handing off to the base Form.
Imports System.Management
Imports dcXMLSend
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Security.Permissions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainNew
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is WithEvents, so methods with a Handles clause naming it attach to
    ''' whatever object the field holds; assigning a new object moves those handlers to it. Friend
    ''' lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SalirToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer0 As System.Windows.Forms.SplitContainer
    Friend WithEvents CtrBandejaEntrada1 As garverix.ctrSMSRecibidos
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents CtrBandejaEntradaMovil1 As garverix.ctrBandejaEntradaMovil
    Friend WithEvents AgendaMovilToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Three Windows Forms timers are declared here, and each raises Tick on the UI thread, so
    ''' their handlers can touch controls directly.
    ''' </summary>
    Friend WithEvents tmLoad As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TimerDisconnectBlueTooth As System.Windows.Forms.Timer
    Friend WithEvents ListasWEBMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OcultoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuevoContactoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuevaListaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivaDesactivaEnvioAutoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbrirCarpetasConCopiasBackUPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The tray icon and ContextMenuStrip1 are separate fields; the icon shows that menu only if it
    ''' is linked to it.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AbrirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VerEstadoDeEntregaDeLosMensajesEnviadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CtrReportEnvio1 As garverix.ctrReportEnvio
    Friend WithEvents TimerSound As System.Windows.Forms.Timer

    ''' <summary>
    ''' This field starts as Nothing, so code using it has to check for that first.
    ''' </summary>
    Friend frmProcess As frmProcessConnectMovil

    ''' <summary>
    ''' Starts True; nothing in this file clears it.
    ''' </summary>
    Dim _CanSound As Boolean = True

    ''' <summary>
    ''' Not initialised, so it starts False, as every VB Boolean does.
    ''' </summary>
    Dim _EstamosEnviando As Boolean

    ''' <summary>
    ''' Starts as an empty string, not Nothing, so string members can be called on it without a null
    ''' check.
    ''' </summary>
    Friend _PerfilMovilActual As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the container when it is Nothing. When disposing is False (finalizer
        ' path), managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs last, after the owned components are released, so the base form can dispose its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
