''' <summary>
''' Holds the shared Spanish error-message prefixes for reading and saving the general, mail and
''' user configuration. Each text ends with a space so a caller can append the error detail.
''' </summary>
Public Class Class_Error_Config
    Public Shared Leer_Config_General As String = "Error al leer configuración general "
    Public Shared Leer_Config_Email As String = "Error al leer configuración mail "
    Public Shared Leer_Config_Usuarios As String = "Error al leer configuración usuario "

    Public Shared Guardar_Config_General As String = "Error al guardar la configuración general "
    Public Shared Guardar_Config_Email As String = "Error al guardar la configuración mail "
    Public Shared Guardar_Config_Usuarios As String = "Error al guardar la configuración usuario "


End Class
