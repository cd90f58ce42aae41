''' <summary>
''' Plain data holder for one SMS in a conversation, whose properties only store and return their
''' backing fields, with no validation or side effects. Tipo tells received from sent messages and
''' defaults to sent. NoLeido reads and writes the _leido field, which starts as True. Fecha is kept
''' as text, not as a date, and Texto and TextoAMostrar are separate fields, so the displayed text
''' can differ from the stored one.
''' </summary>
Public Class clsConversacion

    Enum ETipo
        SMSREcibido = 1
        SMSEnviado = 2
    End Enum

    Private _Tipo As ETipo = ETipo.SMSEnviado
    Private _Fecha As String
    Private _Numero As String
    Private _TextoAMostrar As String
    Private _Texto As String
    Private _leido As Boolean = True
    Private _UID As Long
    Private _idReceptor As Long

    Public Property idReceptor() As Long
        Get
            Return _idReceptor
        End Get
        Set(ByVal Value As Long)
            _idReceptor = Value
        End Set
    End Property

    Public Property UID() As Long
        Get
            Return _UID
        End Get
        Set(ByVal Value As Long)
            _UID = Value
        End Set
    End Property

    Public Property NoLeido() As Boolean
        Get
            Return _leido
        End Get
        Set(ByVal Value As Boolean)
            _leido = Value
        End Set
    End Property

    Public Property Tipo() As ETipo
        Get
            Return _Tipo
        End Get
        Set(ByVal Value As ETipo)
            _Tipo = Value
        End Set
    End Property

    Public Property Fecha() As String
        Get
            Return _Fecha
        End Get
        Set(ByVal Value As String)
            _Fecha = Value
        End Set
    End Property

    Public Property Numero() As String
        Get
            Return _Numero
        End Get
        Set(ByVal Value As String)
            _Numero = Value
        End Set
    End Property

    Public Property TextoAMostrar() As String
        Get
            Return _TextoAMostrar
        End Get
        Set(ByVal Value As String)
            _TextoAMostrar = Value
        End Set
    End Property

    Public Property Texto() As String
        Get
            Return _Texto
        End Get
        Set(ByVal Value As String)
            _Texto = Value
        End Set
    End Property



End Class
