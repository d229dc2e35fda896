' Holds the application's shared state in one module: three configuration objects, status flags,
' fixed names, user-facing message strings, timing values and file paths, all public so any other
' code can read and change them. Some fields get values when the module initializes, including the
' web service address returned by LeerUrlWebServices. Others, such as Segundos, Path_Descarga and
' the Bandera flags, keep their type defaults until assigned. Status_App lists the states the
' application can report.
Imports System.Data.SqlClient
Imports CFD_Total_Cliente.Class_Config
Imports CFD_Total_Cliente.ConexionProxy
Imports CFD_Total_Cliente.Funciones
Imports CFD_Total_Cliente.Solicitud_de_Descargas

Module Principal
    Public cadena1 As String
    Public VersionApp As String = "2.0"
    Public Milis As Long = 1000
    Public Segundos As Long
    Public Dormir As Long = 5
    ''' <summary>
    ''' 120000 equals 120 times Milis.
    ''' </summary>
    Public TimerWS As Long = 120000

    ''' <summary>
    ''' Evaluated once, when the module's fields initialize, so later changes to the source are not
    ''' picked up unless this field is reassigned.
    ''' </summary>
    Public WSP As String = LeerUrlWebServices()

    Public DB_Name_Descargados As String = "Descarga"
    Public DB_Name_NoDescargados As String = "NoDescargados"
    Public DB_Name_NoActualizado As String = "NoActualizados"
    Public DB_Name_Actualizar As String = "Actualizar"
    Public DB_Name_RespuestaWS As String = "RespuestaWS"
    Public DB_Name_ListaADescargar As String = "Descargar"
    Public EInicio_General As String = "Error en función inicio general "
    Public EInicio_Usuario As String = "Error en función inicio usuario "
    Public EInicio_Email As String = "Error en función inicio Email "
    Public EBandera_Usuarios As String = "No existe configuración disponible."
    Public EBandera_Configuracion As String = "Es necesario configurar la aplicación."
    Public Stop_String As String = "Aplicación detenida por el usuario"
    Public ETQProce As String = "Procesando...  configuración "
    Public ETQDesc As String = "Descargando...  "
    Public ETQDRein As String = "Reintentando descarga...   "
    Public ETQDAct As String = "Actualizando... "
    Public Email_Asunto As String = "Error en la aplicación Invoice Connect"
    Public OpenApp As String = "Iniciando aplicación "
    Public Sep_Log As String = ","
    Public Error_Estatus As String = "Error al escribir estatus de la aplicación "
    Public Err_Mail As Boolean

    ''' <summary>
    ''' Created up front so these settings objects are not Nothing when first read, before any
    ''' values are loaded into them.
    ''' </summary>
    Public Config_P As Credenciales_Proxy = New Credenciales_Proxy
    Public Config_E As Config_Email = New Config_Email
    Public Config_g As Config_General = New Config_General


    Public Bandera_CUsuario As Boolean
    Public Bandera_CGeneral As Boolean
    Public Bandera_CEmail As Boolean

    Public Total_Usuarios As Integer

    Public Bandera_Star As Boolean
    Public Bandera_Now As Boolean
    Public Bandera_Stop As Boolean
    Public Bandera_Pause As Boolean

    Public Const Intentos As Integer = 1
    Public Const hasta As Integer = 6
    Public Const Dias As Integer = 40
    Public Minutos_Ciclo As Integer
    Public Bandera_CProxy As Boolean

    Public Path_Descarga As String
    ''' <summary>
    ''' Ends with a backslash so a file name can be appended directly.
    ''' </summary>
    Public Path_Descarga_Temp As String = Application.StartupPath & "\Temp\"
    Public Path_Log_Descarga As String
    Public PathLog_App As String
    Public Const Separador As String = "======================================================="

End Module

''' <summary>
''' Values are set explicitly and do not follow the declaration order: Invalid is -1, and the three
''' configuration states come after Pausa as 3 to 5, so any stored or compared number must match
''' these exactly.
''' </summary>
Public Enum Status_App
    Detenido = 0
    Activo = 1
    Pausa = 2
    Invalid = -1
    Config_General = 3
    Config_Usuario = 4
    Config_Email = 5
End Enum
