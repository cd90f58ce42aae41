''' <summary>
''' Canal de eventos de la libreria: newEvento lanza ArrivedEvento.
''' </summary>
Public Class clsEventos
    Public Enum tipoEvento
        Debug
        ProcesoFinalizado
        Autenticion
        VIEWforDEBUG
        VIEWLOG
        RegEventosLOG
        RegEventosSQL
    End Enum

    ''' <summary>
    ''' Mismos valores que garverix LOG.eTipoLog, que los recibe tal cual.
    ''' </summary>
    Public Enum tipoEstadoEvento
        info_ = 1
        warning_ = 2
        error_ = 4
    End Enum

    Public Event ArrivedEvento(ByVal tipo As tipoEvento, ByVal estado As tipoEstadoEvento, ByVal mensaje As String, ByVal ex As Exception)

    Public Sub newEvento(ByVal tipo As tipoEvento, ByVal estado As tipoEstadoEvento, ByVal mensaje As String, ByVal ex As Exception)
        RaiseEvent ArrivedEvento(tipo, estado, mensaje, ex)
    End Sub
End Class

Public Module Notify
    Public Eventos As New clsEventos
End Module
