' Stand-in for the commercial EasyMail SMTP component (EASYMAILSMTPLib.EasyMailSMTPObj, ProgId
' EasyMail.SMTP), which cannot be had here. It holds only the members Class_Email calls. Its licence
' check stays in force and no key is valid: Send sends nothing and returns LicenciaInvalida.
Namespace EASYMAILSMTPLib

    <System.Runtime.InteropServices.ProgId("EasyMail.SMTP")> _
    Public Class EasyMailSMTPObj
        ''' <summary>Status that Send returns when the licence key is refused.</summary>
        Public Const LicenciaInvalida As Integer = 1

        Public LicenseKey As String
        Public MailServer As String
        Public MailPort As Integer
        Public From As String
        Public FromAddr As String
        Public CharSet As String
        Public ESMTP_AuthMode As Integer
        Public ESMTP_Account As String
        Public ESMTP_Password As String
        Public ESMTP_Pipelining As Integer
        Public Subject As String
        Public BodyText As String

        Private ReadOnly Destinatarios As New System.Collections.Generic.List(Of String)

        Public Function AddRecipient(ByVal Nombre As String, ByVal Direccion As String, ByVal Tipo As Integer) As Integer
            Destinatarios.Add(Direccion)
            Return 0
        End Function

        ''' <summary>
        ''' Every licence key is refused, so nothing is sent.
        ''' </summary>
        Public Function Send() As Integer
            Return LicenciaInvalida
        End Function
    End Class
End Namespace
