''' <summary>
''' The settings files as Class_Config.Path_A reads them: the same values as General's.
''' </summary>
Public Class Path_App
    Public ReadOnly Property PathConfig() As String
        Get
            Return General.PathConfig
        End Get
    End Property
    Public ReadOnly Property NameConfig_General() As String
        Get
            Return General.NameConfig_General
        End Get
    End Property
    Public ReadOnly Property NameConfig_eMAIL() As String
        Get
            Return General.NameConfig_eMAIL
        End Get
    End Property
    Public ReadOnly Property NameConfig_proxy() As String
        Get
            Return General.NameConfig_Proxy
        End Get
    End Property
End Class
