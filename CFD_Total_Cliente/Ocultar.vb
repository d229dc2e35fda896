''' <summary>
''' Encoding of the proxy settings file: each value's UTF-8 bytes mixed with a repeating key and
''' written as Base64, so a line is not readable as it stands. DesEncripta undoes Encripta.
''' </summary>
Public Class Ocultar
    Private Shared ReadOnly Llave As Byte() = System.Text.Encoding.ASCII.GetBytes("CFD_Total_Cliente")

    Private Shared Function Mezclar(ByVal Datos As Byte()) As Byte()
        For i As Integer = 0 To Datos.Length - 1
            Datos(i) = Datos(i) Xor Llave(i Mod Llave.Length)
        Next
        Return Datos
    End Function

    Public Shared Function Encripta(ByVal Texto As String) As String
        Return Convert.ToBase64String(Mezclar(System.Text.Encoding.UTF8.GetBytes(If(Texto, ""))))
    End Function

    Public Shared Function DesEncripta(ByVal Texto As String) As String
        Return System.Text.Encoding.UTF8.GetString(Mezclar(Convert.FromBase64String(If(Texto, ""))))
    End Function
End Class
