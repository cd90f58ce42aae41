Namespace Header
    Public Enum ERRORES As Integer
        ''' <summary>
        ''' OK is zero, so a new errorMSG whose ErrorNum was never set reads as success.
        ''' </summary>
        OK = 0
        ''' <summary>
        ''' Base de datos no localizada
        ''' </summary>
        ERR_BASE_DATOS_NOLOCALIZADA = 10000
        ''' <summary>
        ''' Error de acceso a la base de datos
        ''' </summary>
        ERR_ACCESO_DATOS = 10001
        ''' <summary>
        ''' Base de Datos desactualizada. Necesario realizar actualización
        ''' </summary>
        ERR_BASE_DATOS_NOACTUALIZADA = 10002
        ''' <summary>
        ''' Values are set explicitly, so declaration order does not matter; this code stands
        ''' outside the 10000 database series.
        ''' </summary>
        ERR_NO_HAY_CUENTAS = 11000
        ERR_BASE_DATOS_ESTRUCTURA = 10003
    End Enum

    Public Structure errorMSG
        Public ErrorNum As ERRORES
        Public ErrorMensaje As String
    End Structure

End Namespace
    ' Estados de Autenticación de Usuario

    Public Structure TAuth
        ' Usuario está Autenticado?
        Public EstaAutenticado As Boolean
        ' Mensaje a mostrar
        Public Mensaje As String
        ' Valor para tratar el AutoCompletar de Excel
        Public ACT As Integer
    End Structure
