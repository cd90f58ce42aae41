Imports System.Windows.Forms
Namespace RS232
''' <summary>
''' Pequeña clase para que el objeto esté continuamente abierto. se utiliza cuando tiene que leer mensajes.
''' </summary>
Public Module AT_MOBILE_PERSISTENT
    ''' <summary>
    ''' Module-level fields are created once and stay open for the whole process.
    ''' </summary>
    Public frmI As New Form
    Public AT_MOBILE As New AT_MOBILE_CLASS(frmI)
End Module
End Namespace
