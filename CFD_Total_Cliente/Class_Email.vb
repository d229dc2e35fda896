''' <summary>
''' Sends plain-text notification mail through the EasyMail SMTP component and checks e-mail
''' addresses. EnviarMailC takes the server, port, account and authentication settings from a
''' Config_Email object and mails the administrator account. It reports failure as False plus text
''' in its ByRef message argument. Validar_Email runs a chain of format rules and hands the text
''' after the last dot to EXTisOK, which looks it up in a fixed list of top-level domains. SendESMTP
''' reports its outcome in message boxes instead of a return value.
''' </summary>
Public Class Class_Email


    ''' <summary>
    ''' Returns True only when Send reports status 0. On a nonzero status or any exception it
    ''' returns False and writes the reason to msgE, which is left unchanged on success. Sender and
    ''' recipient are both the administrator account from Mail.
    ''' </summary>
    Public Shared Function EnviarMailC(ByVal Mail As Class_Config.Config_Email, ByVal Asunto As String, ByVal vBody As String, ByRef msgE As String) As Boolean
        Try

            Dim objEMail As New EASYMAILSMTPLib.EasyMailSMTPObj
            objEMail.LicenseKey = "YOUR_EASYMAIL_LICENSE_KEY"
            objEMail.MailServer = Mail.Servidor
            objEMail.MailPort = Mail.Puerto
            objEMail.From = "Invoice Connect 4.0"
            objEMail.FromAddr = Mail.Cuenta_Correo_Administrador
            objEMail.CharSet = "iso-8859-15"
            ' Mode 1 sends the configured user and password to the server, and mode 0 connects
            ' without credentials.
            If Mail.Autenticacion = True Then
                objEMail.ESMTP_AuthMode = 1
                objEMail.ESMTP_Account = Mail.Usuario_Email
                objEMail.ESMTP_Password = Mail.Password_Email
            Else
                objEMail.ESMTP_AuthMode = 0
            End If
            objEMail.AddRecipient("", Mail.Cuenta_Correo_Administrador, 1)
            objEMail.Subject = Asunto
            objEMail.BodyText = vBody.ToString
            ' Send returns 0 when the message went out, and the component's error status otherwise.
            Dim Estado As Integer = objEMail.Send()

            objEMail = Nothing
            If Estado <> 0 Then
                msgE = "Error al enviar mail, estado " & Estado
                Return False
            End If
            Return True
        Catch ex As Exception
            ' The text joins the exception message, its source and the full ToString, so the
            ' message appears twice along with the stack trace.
            msgE = "Error al enviar mail " + ex.Message + " " + ex.Source + " " + ex.ToString
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Creates a late-bound EasyMail object by ProgID and always sends with authentication mode 1
    ''' and pipelining. Status 0 means success and 24 is reported as an authentication failure.
    ''' </summary>
    Private Sub SendESMTP(ByVal strServer As String, ByVal strFrom As String, ByVal strTo As String, ByVal strSubject As String, ByVal strBodyText As String, ByVal strAccount As String, ByVal strPassword As String)
        Dim objEMail As Object, lngStatus As Integer
        objEMail = CreateObject("EasyMail.SMTP")


        objEMail.MailServer = strServer 'string containing the address of the mail server
        objEMail.FromAddr = strFrom 'may be from string, or from class email
        objEMail.AddRecipient("", strTo, 1) 'one or more recipients
        objEMail.Subject = strSubject 'the subject of the message
        objEMail.BodyText = strBodyText 'the message body
        objEMail.ESMTP_Pipelining = 1 'enable pipelining for higher performance
        'string containing the ESMTP authentication account
        objEMail.ESMTP_AuthMode = 1 'login using plain
        objEMail.ESMTP_Account = strAccount
        'string containing the ESMTP authentication password
        objEMail.ESMTP_Password = strPassword

        'Send the message and notify
        lngStatus = objEMail.Send
        If lngStatus = 0 Then
            MsgBox("Message sent successfully.")
        ElseIf lngStatus = 24 Then
            MsgBox("ESMTP Authentication Failed. Error: 24")
        Else
            MsgBox("There was an error sending your message. Error: " & lngStatus)
        End If

        'Release the interface
        objEMail = Nothing
    End Sub

    '================================================================================
    Public Shared Function Validar_Email(ByVal Email As String, ByRef MensajeError As String) As Boolean

        ' Returns False when any rule fails and adds one line per failed rule to MensajeError. The
        ' first block reports only its first failing rule, checked in this order: empty, no @, @
        ' first, @ last, bad extension, shorter than 6. The @ count and dot-after-@ checks then
        ' run on their own and can add more lines.
        MensajeError = ""
        Dim Posicion As Integer
        Dim Posicion1 As Long
        Dim vValida As Boolean = True

        Dim tmpStr As String = Email
        Do While InStr(1, tmpStr, ".") <> 0

            tmpStr = Microsoft.VisualBasic.Right(tmpStr, _
            Len(tmpStr) - InStr(1, tmpStr, "."))
        Loop

        If Email = "" Then

            vValida = False
            MensajeError = MensajeError & "No se indicó ninguna dirección de E-mail para verificar!" & vbNewLine
        ElseIf InStr(1, Email, "@") = 0 Then

            vValida = False
            MensajeError = MensajeError & "La dirección de email con contiene el signo @" & vbNewLine
        ElseIf InStr(1, Email, "@") = 1 Then

            vValida = False
            MensajeError = MensajeError & "El @ No puede estar al principio" & vbNewLine
        ElseIf InStr(1, Email, "@") = Len(Email) Then

            vValida = False
            MensajeError = MensajeError & "El @ no puede estar al final de la dirección" & vbNewLine
        ElseIf EXTisOK(tmpStr) = False Then

            vValida = False
            MensajeError = MensajeError & "LA dirección no tiene un dominio válido, "
            MensajeError = MensajeError & "por ejemplo : "
            MensajeError = MensajeError & ".com, .net, .gov, .org, .edu, .biz, .tv etc.. " & vbNewLine
        ElseIf Len(Email) < 6 Then

            vValida = False
            MensajeError = MensajeError & "La dirección no puede ser menor a 6 caracteres." & vbNewLine
        End If

        Posicion1 = 0

        tmpStr = Email
        Do While InStr(1, tmpStr, "@") <> 0

            Posicion1 = Posicion1 + 1
            tmpStr = Microsoft.VisualBasic.Right(tmpStr, _
            Len(tmpStr) - InStr(1, tmpStr, "@"))
        Loop

        If Posicion1 > 1 Then

            vValida = False
            MensajeError = MensajeError & "Solo puede haber un @ en la dirección de email" & vbNewLine
        End If

        ' Looks at the character right after the first @, so ana@.com is rejected.
        Posicion = InStr(1, Email, "@")
        If Mid(Email, Posicion + 1, 1) = "." Then

            vValida = False
            MensajeError = MensajeError & "El punto no puede estar seguido del @" & vbNewLine
        End If

        Return vValida
    End Function

    '================================================================================
    Public Shared Function EXTisOK(ByVal sEXT As String) As Boolean
        ' Accepts the extension when ".EXT." occurs in the dot-joined list closed by a dot, so only
        ' a whole entry matches: a one-letter extension such as C or an empty one does not.
        Dim strDOM1 As String = ""
        Dim blnOK As Boolean = False

        ' Adds a leading dot when it is missing, so com and .com are looked up the same way.
        If Left(sEXT, 1) <> "." Then
            sEXT = "." & sEXT
        End If
        sEXT = UCase(sEXT)

        strDOM1 = strDOM1 & ".COM.EDU.GOV.NET.BIZ.ORG.TV"
        strDOM1 = strDOM1 & ".AF.AL.DZ.As.AD.AO.AI.AQ.AG.AP.AR.AM.AW.AU.AT.AZ.BS.BH.BD.BB.BY"
        strDOM1 = strDOM1 & ".BE.BZ.BJ.BM.BT.BO.BA.BW.BV.BR.IO.BN.BG.BF.MM.BI.KH.CM.CA.CV.KY"
        strDOM1 = strDOM1 & ".CF.TD.CL.CN.CX.CC.CO.KM.CG.CD.CK.CR.CI.HR.CU.CY.CZ.DK.DJ.DM.DO"
        strDOM1 = strDOM1 & ".TP.EC.EG.SV.GQ.ER.EE.ET.FK.FO.FJ.FI.CS.SU.FR.FX.GF.PF.TF.GA.GM.GE.DE"
        strDOM1 = strDOM1 & ".GH.GI.GB.GR.GL.GD.GP.GU.GT.GN.GW.GY.HT.HM.HN.HK.HU.IS.IN.ID.IR.IQ"
        strDOM1 = strDOM1 & ".IE.IL.IT.JM.JP.JO.KZ.KE.KI.KW.KG.LA.LV.LB.LS.LR.LY.LI.LT.LU.MO.MK.MG"
        strDOM1 = strDOM1 & ".MW.MY.MV.ML.MT.MH.MQ.MR.MU.YT.MX.FM.MD.MC.MN.MS.MA.MZ.NA"
        strDOM1 = strDOM1 & ".NR.NP.NL.AN.NT.NC.NZ.NI.NE.NG.NU.NF.KP.MP.NO.OM.PK.PW.PA.PG.PY"
        strDOM1 = strDOM1 & ".PE.PH.PN.PL.PT.PR.QA.RE.RO.RU.RW.GS.SH.KN.LC.PM.ST.VC.SM.SA.SN.SC"
        strDOM1 = strDOM1 & ".SL.SG.SK.SI.SB.SO.ZA.KR.ES.LK.SD.SR.SJ.SZ.SE.CH.SY.TJ.TW.TZ.TH.TG.TK"
        strDOM1 = strDOM1 & ".TO.TT.TN.TR.TM.TC.TV.UG.UA.AE.UK.US.UY.UM.UZ.VU.VA.VE.VN.VG.VI"
        strDOM1 = strDOM1 & ".WF.WS.EH.YE.YU.ZR.ZM.ZW"

        ' Uppercasing the list as well as the input lets the mixed-case entry As match an address
        ' ending in as.
        strDOM1 = UCase(strDOM1)

        ' The dot after the list lets the last entry ZW match, and the dot after sEXT stops a
        ' prefix from matching: CO becomes .CO. and is found, while COMX becomes .COMX. and is
        ' not.
        If InStr(1, strDOM1 & ".", sEXT & ".") <> 0 Then
            blnOK = True
        End If
        Return blnOK


    End Function


End Class
