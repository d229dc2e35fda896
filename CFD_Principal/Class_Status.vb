''' <summary>
''' Holds three public flags; nothing here keeps them mutually exclusive.
''' </summary>
Public Class Class_Status
    Public Activo As Boolean
    Public Pausa As Boolean
    Public Detenido As Boolean
End Class
