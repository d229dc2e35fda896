''' <summary>
''' Keeps the program's settings in plain text files: one line per user profile with thirty fields
''' split by "|", key and value lines for the general and e-mail settings, and five lines for the
''' proxy. LeerConfigUsuarios_CFD parses the profile file into three parallel arrays (user, download
''' and file-type settings, matched by index), hands them out in a shared Class_TodoConfig and
''' stores the record count in Cantidad_usuarios, which BuscarNameConfig relies on. Every writer
''' here opens its file in Append mode, so changing or deleting a profile means turning each loaded
''' record back into a Datos_Config and writing them one by one, as Buscar_LineaConfig and
''' BorrarLineConfig do. Passwords pass through ProtegerClave before they are written and through
''' LeerClave after they are read. Files use fixed VB file numbers, and most methods catch errors,
''' close their file number and report the error through a message argument with a False result.
''' </summary>
Public Class Class_Config

#Region "leercofig"
    ''' <summary>
    ''' Field separator of the profile file; a value that itself contains "|" would shift every
    ''' later field by one when the line is read back.
    ''' </summary>
    Private Shared Sep As Char = "|"c
    ''' <summary>
    ''' Set by LeerConfigUsuarios_CFD: the number of profiles read, -1 when the file does not exist
    ''' and 0 after a read error; BuscarNameConfig uses it as the bound of Inf_Cliente.
    ''' </summary>
    Public Shared Cantidad_usuarios As Integer
    ''' <summary>
    ''' Parallel to Inf_Descarga and Inf_Archivos: index n of all three arrays describes the same
    ''' profile, the n-th line of the file that holds a separator.
    ''' </summary>
    Private Shared Inf_Cliente() As Class_Usuario
    Private Shared Inf_Descarga() As Class_Informacion_descarga
    Private Shared Inf_Archivos() As Class_Tipo_Archivo
    ''' <summary>
    ''' Path_App instance whose PathConfig and file names the readers below use to build file paths.
    ''' </summary>
    Public Shared Path_A As New Path_App
    
#End Region


    ''' <summary>
    ''' One profile's identity; Password holds the text LeerClave returned, not the protected form
    ''' stored in the file.
    ''' </summary>
    Public Class Class_Usuario
        Public Nombre_Config As String
        Public Tipo_usuario As Integer
        Public Usuario As String
        Public Password As String
        ''' <summary>
        ''' Kept as the text "1" or "0" (field 21), not as a Boolean, and written back unchanged.
        ''' </summary>
        Public Activo As String
        ''' <summary>
        ''' Filled from fields 27 to 29; created with the object so the reader can set its flags
        ''' right away.
        ''' </summary>
        Public DescargaFam As New Class_DescargaFam


    End Class
    ''' <summary>
    ''' Download folder (field 4) and the sort flags of one profile.
    ''' </summary>
    Public Class Class_Informacion_descarga
        Public Path_DownloadFile As String
        Public Ordenarx As New Class_Tipo_Clasificacion
    End Class

    ''' <summary>
    ''' Flags from fields 5 (RFC_NoEmisor), 6, 7, 8 and 26 (RFCEmisor) of a profile line.
    ''' </summary>
    Public Class Class_Tipo_Clasificacion
        Public RFC_NoEmisor As Boolean
        Public RFCEmisor As Boolean
        Public Transaccion As Boolean
        Public Formato As Boolean
        Public Referencia As Boolean
    End Class

    ''' <summary>
    ''' Which document kinds and formats one profile handles; each part is created with the object,
    ''' so flags the reader leaves unset keep the Boolean default False.
    ''' </summary>
    Public Class Class_Tipo_Archivo
        Public Factura As New Class_Factura
        Public Nota_Credito As New Class_Nota_Credito
        Public Nota_Cargo As New Class_Nota_Cargo
        Public Respuestas As New Class_Respuesta
        Public Comenta As New Class_Comenta

    End Class

    Public Class Class_DescargaFam
        Public Todos As Boolean
        Public CFDi As Boolean
        Public Nomina As Boolean
    End Class

    Public Class Class_Factura
        Public Todos As Boolean
        Public txt As Boolean
        Public xml As Boolean
        Public pdf As Boolean
    End Class
    Public Class Class_Nota_Credito
        Public Todos As Boolean
        Public txt As Boolean
        Public xml As Boolean
        Public pdf As Boolean
    End Class
    Public Class Class_Nota_Cargo
        Public Todos As Boolean
        Public txt As Boolean
        Public xml As Boolean
        Public pdf As Boolean
    End Class
    ''' <summary>
    ''' Fields 23 to 25; unlike the other parts, the reader only ever sets pdf and txt to True,
    ''' relying on the default False otherwise.
    ''' </summary>
    Public Class Class_Respuesta
        Public Todos As Boolean
        Public txt As Boolean
        Public pdf As Boolean
    End Class
    Public Class Class_Comenta
        Public todos As Boolean
        Public txt As Boolean
    End Class
    ''' <summary>
    ''' The three parallel profile arrays handed to callers and later passed back to
    ''' Buscar_LineaConfig or BorrarLineConfig.
    ''' </summary>
    Public Class Class_TodoConfig
        Public C_Cliente() As Class_Usuario
        Public C_Descarga() As Class_Informacion_descarga
        Public C_Archivos() As Class_Tipo_Archivo
    End Class
    ''' <summary>
    ''' A single shared instance: every call of LeerConfigUsuarios_CFD refills and returns this same
    ''' object.
    ''' </summary>
    Private Shared toda As New Class_TodoConfig

#Region "Configuracion"
    ''' <summary>
    ''' Reads every profile line into Inf_Cliente, Inf_Descarga and Inf_Archivos, then points toda
    ''' at those arrays and returns it through Informacion_config. A missing file is not an error:
    ''' it returns True with Cantidad_usuarios at -1 and a message asking for at least one user. A
    ''' line with fewer than 30 fields raises an index error, which the Catch turns into False with
    ''' Cantidad_usuarios at 0.
    ''' </summary>
    Public Shared Function LeerConfigUsuarios_CFD(ByRef MsgError As String, ByRef Informacion_config As Class_TodoConfig) As Boolean
        Try
            Dim NoUsuarios As Integer
            If (IO.File.Exists(PathConfig & NameConfig)) Then

                ' File number 1 stays open until the FileClose after the loop or the one in the
                ' Catch.
                FileOpen(1, PathConfig & NameConfig, OpenMode.Input)
                NoUsuarios = 0
                Dim LineaLeida As String
                Dim Usuario_Guardado() As String

                While Not EOF(1)
                    LineaLeida = LineInput(1)
                    ' InStr returns the position of the separator, so a line without any "|", such
                    ' as a blank one, counts as False and is skipped without taking an index.
                    If InStr(LineaLeida, Sep) Then
                        Usuario_Guardado = Split(LineaLeida, Sep)
                        ' The three arrays grow by one slot per record; because NoUsuarios starts
                        ' at 0, a second read sizes them anew from the first record, dropping
                        ' slots left from a longer earlier file.
                        ReDim Preserve Inf_Cliente(NoUsuarios)
                        ReDim Preserve Inf_Descarga(NoUsuarios)
                        ReDim Preserve Inf_Archivos(NoUsuarios)
                        Inf_Cliente(NoUsuarios) = New Class_Usuario
                        Inf_Descarga(NoUsuarios) = New Class_Informacion_descarga
                        Inf_Archivos(NoUsuarios) = New Class_Tipo_Archivo

                        Inf_Cliente(NoUsuarios).Nombre_Config = Usuario_Guardado(0)
                        ' CInt throws on a field that is not numeric, which aborts the whole read
                        ' through the Catch.
                        Inf_Cliente(NoUsuarios).Tipo_usuario = CInt(Usuario_Guardado(1))
                        Inf_Cliente(NoUsuarios).Usuario = Usuario_Guardado(2)
                        ' Field 3 is stored protected; LeerClave gives back the plain password, or
                        ' the field as it stands if it cannot be unprotected.
                        Inf_Cliente(NoUsuarios).Password = LeerClave(Usuario_Guardado(3))
                        Inf_Descarga(NoUsuarios).Path_DownloadFile = Usuario_Guardado(4)
                        ' Flag fields count as set only when they are exactly "1"; any other text,
                        ' including "0" or "True", means False.
                        If Usuario_Guardado(5) = "1" Then
                            Inf_Descarga(NoUsuarios).Ordenarx.RFC_NoEmisor = True
                        Else
                            Inf_Descarga(NoUsuarios).Ordenarx.RFC_NoEmisor = False
                        End If
                        ' Field 26 was added after the file-type fields, so the RFCEmisor flag
                        ' sits near the end of the line while RFC_NoEmisor stays at 5.
                        If Usuario_Guardado(26) = "1" Then
                            Inf_Descarga(NoUsuarios).Ordenarx.RFCEmisor = True
                        Else
                            Inf_Descarga(NoUsuarios).Ordenarx.RFCEmisor = False
                        End If


                        If Usuario_Guardado(6) = "1" Then
                            Inf_Descarga(NoUsuarios).Ordenarx.Transaccion = True

                        Else
                            Inf_Descarga(NoUsuarios).Ordenarx.Transaccion = False
                        End If
                        If Usuario_Guardado(7) = "1" Then
                            Inf_Descarga(NoUsuarios).Ordenarx.Formato = True

                        Else
                            Inf_Descarga(NoUsuarios).Ordenarx.Formato = False
                        End If
                        If Usuario_Guardado(8) = "1" Then
                            Inf_Descarga(NoUsuarios).Ordenarx.Referencia = True

                        Else
                            Inf_Descarga(NoUsuarios).Ordenarx.Referencia = False
                        End If

                        If Usuario_Guardado(9) = "1" Then
                            Inf_Archivos(NoUsuarios).Factura.Todos = True
                            Inf_Archivos(NoUsuarios).Factura.pdf = True
                            Inf_Archivos(NoUsuarios).Factura.xml = True
                            Inf_Archivos(NoUsuarios).Factura.txt = True

                        Else
                            Inf_Archivos(NoUsuarios).Factura.Todos = False
                            If Usuario_Guardado(10) = "1" Then
                                Inf_Archivos(NoUsuarios).Factura.pdf = True
                            Else
                                Inf_Archivos(NoUsuarios).Factura.pdf = False
                            End If
                            If Usuario_Guardado(11) = "1" Then
                                Inf_Archivos(NoUsuarios).Factura.xml = True
                            Else
                                Inf_Archivos(NoUsuarios).Factura.xml = False
                            End If
                            If Usuario_Guardado(12) = "1" Then
                                Inf_Archivos(NoUsuarios).Factura.txt = True
                            Else
                                Inf_Archivos(NoUsuarios).Factura.txt = False
                            End If

                        End If
                        If Usuario_Guardado(13) = "1" Then
                            Inf_Archivos(NoUsuarios).Nota_Credito.Todos = True
                            Inf_Archivos(NoUsuarios).Nota_Credito.pdf = True
                            Inf_Archivos(NoUsuarios).Nota_Credito.xml = True
                            Inf_Archivos(NoUsuarios).Nota_Credito.txt = True
                            
                        Else
                            Inf_Archivos(NoUsuarios).Nota_Credito.Todos = False
                            If Usuario_Guardado(14) = "1" Then
                                Inf_Archivos(NoUsuarios).Nota_Credito.pdf = True
                            Else
                                Inf_Archivos(NoUsuarios).Nota_Credito.pdf = False
                            End If
                            If Usuario_Guardado(15) = "1" Then
                                Inf_Archivos(NoUsuarios).Nota_Credito.xml = True
                            Else
                                Inf_Archivos(NoUsuarios).Nota_Credito.xml = False
                            End If
                            If Usuario_Guardado(16) = "1" Then
                                Inf_Archivos(NoUsuarios).Nota_Credito.txt = True
                            Else
                                Inf_Archivos(NoUsuarios).Nota_Credito.txt = False
                            End If
                        End If


                        If Usuario_Guardado(17) = "1" Then
                            Inf_Archivos(NoUsuarios).Nota_Cargo.Todos = True
                            Inf_Archivos(NoUsuarios).Nota_Cargo.pdf = True
                            Inf_Archivos(NoUsuarios).Nota_Cargo.xml = True
                            Inf_Archivos(NoUsuarios).Nota_Cargo.txt = True

                        Else
                            Inf_Archivos(NoUsuarios).Nota_Cargo.Todos = False
                            If Usuario_Guardado(18) = "1" Then
                                Inf_Archivos(NoUsuarios).Nota_Cargo.pdf = True
                            Else
                                Inf_Archivos(NoUsuarios).Nota_Cargo.pdf = False
                            End If
                            If Usuario_Guardado(19) = "1" Then
                                Inf_Archivos(NoUsuarios).Nota_Cargo.xml = True
                            Else
                                Inf_Archivos(NoUsuarios).Nota_Cargo.xml = False
                            End If
                            If Usuario_Guardado(20) = "1" Then
                                Inf_Archivos(NoUsuarios).Nota_Cargo.txt = True
                            Else
                                Inf_Archivos(NoUsuarios).Nota_Cargo.txt = False
                            End If

                        End If
                        ' Any value other than "1" is normalised to "0".
                        If Usuario_Guardado(21) = "1" Then
                            Inf_Cliente(NoUsuarios).Activo = "1"
                        Else
                            Inf_Cliente(NoUsuarios).Activo = "0"
                        End If

                        ' Same pattern as the file types: field 27 set forces CFDi and Nomina
                        ' True, otherwise fields 28 and 29 decide each one.
                        If Usuario_Guardado(27) = "1" Then
                            Inf_Cliente(NoUsuarios).DescargaFam.Todos = True
                            Inf_Cliente(NoUsuarios).DescargaFam.CFDi = True
                            Inf_Cliente(NoUsuarios).DescargaFam.Nomina = True
                        Else
                            Inf_Cliente(NoUsuarios).DescargaFam.Todos = False
                            If Usuario_Guardado(28) = "1" Then
                                Inf_Cliente(NoUsuarios).DescargaFam.CFDi = True
                            Else
                                Inf_Cliente(NoUsuarios).DescargaFam.CFDi = False
                            End If
                            If Usuario_Guardado(29) = "1" Then
                                Inf_Cliente(NoUsuarios).DescargaFam.Nomina = True
                            Else
                                Inf_Cliente(NoUsuarios).DescargaFam.Nomina = False
                            End If
                        End If

                        ' One field controls both Comenta flags, so they always end up equal.
                        If Usuario_Guardado(22) = "1" Then
                            Inf_Archivos(NoUsuarios).Comenta.todos = True
                            Inf_Archivos(NoUsuarios).Comenta.txt = True
                        Else
                            Inf_Archivos(NoUsuarios).Comenta.todos = False
                            Inf_Archivos(NoUsuarios).Comenta.txt = False
                        End If
                        ' With field 23 at "0" and fields 24 and 25 at "0", pdf and txt keep the
                        ' default False of the new Class_Respuesta.
                        If Usuario_Guardado(23) = "1" Then
                            Inf_Archivos(NoUsuarios).Respuestas.Todos = True
                            Inf_Archivos(NoUsuarios).Respuestas.pdf = True
                            Inf_Archivos(NoUsuarios).Respuestas.txt = True
                        Else
                            Inf_Archivos(NoUsuarios).Respuestas.Todos = False
                            If Usuario_Guardado(24) = "1" Then
                                Inf_Archivos(NoUsuarios).Respuestas.pdf = True
                            End If
                            If Usuario_Guardado(25) = "1" Then
                                Inf_Archivos(NoUsuarios).Respuestas.txt = True
                            End If
                        End If
                        ' Advances only for lines that produced a record, so NoUsuarios ends as
                        ' the record count.
                        NoUsuarios = NoUsuarios + 1
                    End If
                End While
                FileClose(1)

                

                MsgError = ""
            Else
                ' -1 marks "no file", kept apart from 0 set in the Catch after a failed read.
                NoUsuarios = -1
                Cantidad_usuarios = NoUsuarios
                MsgError = "Debe tener configurado por lo menos un usuario. "
                ' Returns True on purpose, so callers read the missing file as an empty
                ' configuration and rely on MsgError and Cantidad_usuarios.
                Return True
            End If
            ReDim toda.C_Cliente(NoUsuarios - 1)
            ReDim toda.C_Archivos(NoUsuarios - 1)
            ReDim toda.C_Descarga(NoUsuarios - 1)
            ' Array assignment shares the references: toda and the shared Inf_ arrays are the same
            ' arrays afterwards.
            toda.C_Cliente = Inf_Cliente
            toda.C_Archivos = Inf_Archivos
            toda.C_Descarga = Inf_Descarga
            ' The caller receives the shared toda object itself, so a later read also changes what
            ' an earlier caller holds.
            Informacion_config = toda
            Cantidad_usuarios = NoUsuarios
            Return True
        Catch ex As Exception
            Cantidad_usuarios = 0
            FileClose(1)
            MsgError = Class_Error_Config.Leer_Config_Usuarios & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one profile line from Datos and appends it to the file, in the exact field order
    ''' LeerConfigUsuarios_CFD expects: 0 profile name, 1 user type, 2 user, 3 protected password, 4
    ''' folder, 5 to 8 sort flags, 9 to 20 invoice, credit and charge note flags, 21 active, 22
    ''' comments, 23 to 25 responses, 26 RFCEmisor, 27 to 29 download families. Moving, adding or
    ''' removing a field here needs the same change in the reader's indexes.
    ''' </summary>
    Public Shared Function GuardarConfigUsuarios_CFD(ByVal Datos As Datos_Config, ByRef MsgError As String) As Boolean
        Try
            Dim ConfigLine As String = ""
            ConfigLine = Datos.Nombre_Perfil & Sep
            ConfigLine = ConfigLine & Datos.Tipo_Usuario & Sep
            ConfigLine = ConfigLine & Datos.Usuario & Sep
            ' The password is protected before writing; passing one that is already protected
            ' would protect it a second time.
            ConfigLine = ConfigLine & ProtegerClave(Datos.Password) & Sep
            ConfigLine = ConfigLine & Datos.path_descarga & Sep
            ConfigLine = ConfigLine & Datos.O_RFC & Sep
            ConfigLine = ConfigLine & Datos.O_Transaccion & Sep
            ConfigLine = ConfigLine & Datos.O_Formato & Sep
            ConfigLine = ConfigLine & Datos.O_Referencia & Sep
            ConfigLine = ConfigLine & Datos.Factura & Sep
            ConfigLine = ConfigLine & Datos.F_Pdf & Sep
            ConfigLine = ConfigLine & Datos.F_Xml & Sep
            ConfigLine = ConfigLine & Datos.F_Txt & Sep
            ConfigLine = ConfigLine & Datos.NCredito & Sep
            ConfigLine = ConfigLine & Datos.NCre_Pdf & Sep
            ConfigLine = ConfigLine & Datos.NCre_Xml & Sep
            ConfigLine = ConfigLine & Datos.NCre_Txt & Sep
            ConfigLine = ConfigLine & Datos.NCargo & Sep
            ConfigLine = ConfigLine & Datos.NCar_Pdf & Sep
            ConfigLine = ConfigLine & Datos.NCar_Xml & Sep
            ConfigLine = ConfigLine & Datos.NCar_Txt & Sep
            ConfigLine = ConfigLine & Datos.vActivo & Sep
            ConfigLine = ConfigLine & Datos.vComenta & Sep
            ConfigLine = ConfigLine & Datos.vRespuesta & Sep
            ConfigLine = ConfigLine & Datos.vResp_pdf & Sep
            ConfigLine = ConfigLine & Datos.vResp_txt & Sep
            ' Field 26 sits after the response fields, matching the reader's Usuario_Guardado(26).
            ConfigLine = ConfigLine & Datos.O_RFCEmisor & Sep

            

            ConfigLine = ConfigLine & Datos.vDescargaFam & Sep
            ConfigLine = ConfigLine & Datos.vDownCFDi & Sep
            ' The last field has no trailing separator, so Split yields exactly 30 parts (indexes
            ' 0 to 29).
            ConfigLine = ConfigLine & Datos.vDownNomina 


            ' Append mode adds the line after whatever the file already holds, creating the file
            ' if it is absent.
            FileOpen(2, PathConfig & NameConfig, OpenMode.Append)

            PrintLine(2, ConfigLine)
            FileClose(2)
            MsgError = ""
            Return True
        Catch ex As Exception
            FileClose(2)
            MsgError = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' True when New_name is not taken by any loaded profile. It reads the shared Inf_Cliente
    ''' through Cantidad_usuarios, so LeerConfigUsuarios_CFD must have run first. Example:
    ''' Cantidad_usuarios -1 (no file) gives upper -2, the loop does not run and the name counts as
    ''' free.
    ''' </summary>
    Public Shared Function BuscarNameConfig(ByVal New_name As String) As Boolean
        Dim upper As Integer
        upper = Cantidad_usuarios - 1

        ' With no profiles loaded (count 0) every name is free.
        If upper = -1 Then Return True
        For x As Integer = 0 To upper

            ' The first matching profile name ends the search.
            If New_name = Inf_Cliente(x).Nombre_Config Then Return False
        Next

        Return True
    End Function

    ''' <summary>
    ''' Writes every profile of Confignow back out through GuardarConfigUsuarios_CFD, putting
    ''' Name_Config in place of the profile whose name matches it, so the order of profiles is kept.
    ''' If no name matches, Name_Config is not written at all. Because each write appends, the
    ''' result reflects only the rewritten set when the file was emptied beforehand.
    ''' </summary>
    Public Shared Function Buscar_LineaConfig(ByVal Name_Config As Datos_Config, ByVal Confignow As Class_TodoConfig, ByRef Err As String) As Boolean
        Try
            Dim MsgError As String = ""
            Dim upper As Integer
            ' A Confignow whose C_Cliente is Nothing makes UBound throw, reported through the
            ' Catch as False.
            upper = UBound(Confignow.C_Cliente)
            ' One Datos_Config is reused for every record; each branch below sets all of its
            ' fields before it is written.
            Dim InfUsuario As New Datos_Config
            For x As Integer = 0 To upper
                ' Profiles are matched by Nombre_Config alone, so a duplicate name would be
                ' replaced at each occurrence.
                If Name_Config.Nombre_Perfil = Confignow.C_Cliente(x).Nombre_Config Then
                    InfUsuario = Name_Config
                Else
                    ' Converts the loaded record back into the text form the writer takes: each
                    ' Boolean becomes "1" or "0", the inverse of the reader's parsing.
                    InfUsuario.Nombre_Perfil = Confignow.C_Cliente(x).Nombre_Config
                    InfUsuario.Tipo_Usuario = Confignow.C_Cliente(x).Tipo_usuario
                    InfUsuario.Usuario = Confignow.C_Cliente(x).Usuario
                    ' This is the plain password from LeerClave; GuardarConfigUsuarios_CFD
                    ' protects it again on writing.
                    InfUsuario.Password = Confignow.C_Cliente(x).Password
                    InfUsuario.vActivo = Confignow.C_Cliente(x).Activo

                    If Confignow.C_Cliente(x).DescargaFam.Todos = False Then
                        InfUsuario.vDescargaFam = "0"
                    Else
                        InfUsuario.vDescargaFam = "1"
                    End If

                    If Confignow.C_Cliente(x).DescargaFam.CFDi = False Then
                        InfUsuario.vDownCFDi = "0"
                    Else
                        InfUsuario.vDownCFDi = "1"
                    End If

                    If Confignow.C_Cliente(x).DescargaFam.Nomina = False Then
                        InfUsuario.vDownNomina = "0"
                    Else
                        InfUsuario.vDownNomina = "1"
                    End If

                    If Confignow.C_Descarga(x).Ordenarx.RFC_NoEmisor = False Then
                        InfUsuario.O_RFC = "0"
                    Else
                        InfUsuario.O_RFC = "1"
                    End If


                    If Confignow.C_Descarga(x).Ordenarx.RFCEmisor = False Then
                        InfUsuario.O_RFCEmisor = "0"
                    Else
                        InfUsuario.O_RFCEmisor = "1"
                    End If

                    If Confignow.C_Descarga(x).Ordenarx.Referencia = False Then
                        InfUsuario.O_Referencia = "0"
                    Else
                        InfUsuario.O_Referencia = "1"
                    End If

                    If Confignow.C_Descarga(x).Ordenarx.Transaccion = False Then
                        InfUsuario.O_Transaccion = "0"
                    Else
                        InfUsuario.O_Transaccion = "1"
                    End If
                    If Confignow.C_Descarga(x).Ordenarx.Formato = False Then
                        InfUsuario.O_Formato = "0"
                    Else
                        InfUsuario.O_Formato = "1"
                    End If

                    ' The folder is copied as text; it must not contain the "|" separator.
                    InfUsuario.path_descarga = Confignow.C_Descarga(x).Path_DownloadFile

                    If Confignow.C_Archivos(x).Factura.Todos = False Then
                        InfUsuario.Factura = "0"
                    Else
                        InfUsuario.Factura = "1"
                    End If

                    If Confignow.C_Archivos(x).Factura.pdf = False Then
                        InfUsuario.F_Pdf = "0"
                    Else
                        InfUsuario.F_Pdf = "1"
                    End If

                    If Confignow.C_Archivos(x).Factura.txt = False Then
                        InfUsuario.F_Txt = "0"
                    Else
                        InfUsuario.F_Txt = "1"
                    End If

                    If Confignow.C_Archivos(x).Factura.xml = False Then
                        InfUsuario.F_Xml = "0"
                    Else
                        InfUsuario.F_Xml = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Cargo.Todos = False Then
                        InfUsuario.NCargo = "0"
                    Else
                        InfUsuario.NCargo = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Cargo.pdf = False Then
                        InfUsuario.NCar_Pdf = "0"
                    Else
                        InfUsuario.NCar_Pdf = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Cargo.txt = False Then
                        InfUsuario.NCar_Txt = "0"
                    Else
                        InfUsuario.NCar_Txt = "1"
                    End If

                    If Confignow.C_Archivos(x).Nota_Cargo.xml = False Then
                        InfUsuario.NCar_Xml = "0"
                    Else
                        InfUsuario.NCar_Xml = "1"
                    End If

                    If Confignow.C_Archivos(x).Nota_Credito.Todos = False Then
                        InfUsuario.NCredito = "0"
                    Else
                        InfUsuario.NCredito = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Credito.pdf = False Then
                        InfUsuario.NCre_Pdf = "0"
                    Else
                        InfUsuario.NCre_Pdf = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Credito.txt = False Then
                        InfUsuario.NCre_Txt = "0"
                    Else
                        InfUsuario.NCre_Txt = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Credito.xml = False Then
                        InfUsuario.NCre_Xml = "0"
                    Else
                        InfUsuario.NCre_Xml = "1"
                    End If

                    If Confignow.C_Archivos(x).Comenta.txt = False Then
                        InfUsuario.vComenta = "0"
                    Else
                        InfUsuario.vComenta = "1"
                    End If

                    If Confignow.C_Archivos(x).Respuestas.Todos = False Then
                        InfUsuario.vRespuesta = "0"
                    Else
                        InfUsuario.vRespuesta = "1"
                    End If

                    If Confignow.C_Archivos(x).Respuestas.pdf = False Then
                        InfUsuario.vResp_pdf = "0"
                    Else
                        InfUsuario.vResp_pdf = "1"
                    End If
                    If Confignow.C_Archivos(x).Respuestas.txt = False Then
                        InfUsuario.vResp_txt = "0"
                    Else
                        InfUsuario.vResp_txt = "1"
                    End If

                End If
                ' A failed write stops at once, leaving in the file whatever records were appended
                ' before it.
                If GuardarConfigUsuarios_CFD(InfUsuario, MsgError) = False Then
                    Err = "Al guarda Archivo " & MsgError
                    Return False
                End If
            Next

        Catch ex As Exception
            ' The prefix tells this failure apart from the "Al guarda Archivo" message of a failed
            ' write.
            Err = "Buscar_LineaConfig " & ex.Message
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Writes every profile of Confignow except those named Name_Config, appending each through
    ''' GuardarConfigUsuarios_CFD; with no match all profiles are written unchanged. As with
    ''' Buscar_LineaConfig, the file holds only the remaining profiles when it was emptied before
    ''' the call.
    ''' </summary>
    Public Shared Function BorrarLineConfig(ByVal Name_Config As String, ByVal Confignow As Class_TodoConfig, ByRef Err As String) As Boolean
        Try
            Dim InfUsuario As New Datos_Config
            Dim MsgError As String = ""
            Dim upper As Integer
            ' UBound of an empty C_Cliente array is -1, so the loop writes nothing and the method
            ' returns True.
            upper = UBound(Confignow.C_Cliente)
            For x As Integer = 0 To upper

                ' Skipped records are the deletion; every other record is rebuilt in the same
                ' order it was loaded.
                If Name_Config <> Confignow.C_Cliente(x).Nombre_Config Then
                    InfUsuario.Nombre_Perfil = Confignow.C_Cliente(x).Nombre_Config
                    InfUsuario.Tipo_Usuario = Confignow.C_Cliente(x).Tipo_usuario
                    InfUsuario.Usuario = Confignow.C_Cliente(x).Usuario
                    ' Plain password from LeerClave; it is protected again on writing.
                    InfUsuario.Password = Confignow.C_Cliente(x).Password

                    InfUsuario.vActivo = Confignow.C_Cliente(x).Activo

                    If Confignow.C_Cliente(x).DescargaFam.Todos = False Then
                        InfUsuario.vDescargaFam = "0"
                    Else
                        InfUsuario.vDescargaFam = "1"
                    End If
                    If Confignow.C_Cliente(x).DescargaFam.CFDi = False Then
                        InfUsuario.vDownCFDi = "0"
                    Else
                        InfUsuario.vDownCFDi = "1"
                    End If
                    If Confignow.C_Cliente(x).DescargaFam.Nomina = False Then
                        InfUsuario.vDownNomina = "0"
                    Else
                        InfUsuario.vDownNomina = "1"
                    End If

                    If Confignow.C_Descarga(x).Ordenarx.RFC_NoEmisor = False Then
                        InfUsuario.O_RFC = "0"
                    Else
                        InfUsuario.O_RFC = "1"
                    End If
                    If Confignow.C_Descarga(x).Ordenarx.RFCEmisor = False Then
                        InfUsuario.O_RFCEmisor = "0"
                    Else
                        InfUsuario.O_RFCEmisor = "1"
                    End If
                    If Confignow.C_Descarga(x).Ordenarx.Referencia = False Then
                        InfUsuario.O_Referencia = "0"
                    Else
                        InfUsuario.O_Referencia = "1"
                    End If
                    If Confignow.C_Descarga(x).Ordenarx.Transaccion = False Then
                        InfUsuario.O_Transaccion = "0"
                    Else
                        InfUsuario.O_Transaccion = "1"
                    End If
                    If Confignow.C_Descarga(x).Ordenarx.Formato = False Then
                        InfUsuario.O_Formato = "0"
                    Else
                        InfUsuario.O_Formato = "1"
                    End If
                    InfUsuario.path_descarga = Confignow.C_Descarga(x).Path_DownloadFile

                    If Confignow.C_Archivos(x).Factura.Todos = False Then
                        InfUsuario.Factura = "0"
                    Else
                        InfUsuario.Factura = "1"
                    End If

                    If Confignow.C_Archivos(x).Factura.pdf = False Then
                        InfUsuario.F_Pdf = "0"
                    Else
                        InfUsuario.F_Pdf = "1"
                    End If

                    If Confignow.C_Archivos(x).Factura.txt = False Then
                        InfUsuario.F_Txt = "0"
                    Else
                        InfUsuario.F_Txt = "1"
                    End If

                    If Confignow.C_Archivos(x).Factura.xml = False Then
                        InfUsuario.F_Xml = "0"
                    Else
                        InfUsuario.F_Xml = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Cargo.Todos = False Then
                        InfUsuario.NCargo = "0"
                    Else
                        InfUsuario.NCargo = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Cargo.pdf = False Then
                        InfUsuario.NCar_Pdf = "0"
                    Else
                        InfUsuario.NCar_Pdf = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Cargo.txt = False Then
                        InfUsuario.NCar_Txt = "0"
                    Else
                        InfUsuario.NCar_Txt = "1"
                    End If

                    If Confignow.C_Archivos(x).Nota_Cargo.xml = False Then
                        InfUsuario.NCar_Xml = "0"
                    Else
                        InfUsuario.NCar_Xml = "1"
                    End If

                    If Confignow.C_Archivos(x).Nota_Credito.Todos = False Then
                        InfUsuario.NCredito = "0"
                    Else
                        InfUsuario.NCredito = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Credito.pdf = False Then
                        InfUsuario.NCre_Pdf = "0"
                    Else
                        InfUsuario.NCre_Pdf = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Credito.txt = False Then
                        InfUsuario.NCre_Txt = "0"
                    Else
                        InfUsuario.NCre_Txt = "1"
                    End If
                    If Confignow.C_Archivos(x).Nota_Credito.xml = False Then
                        InfUsuario.NCre_Xml = "0"
                    Else
                        InfUsuario.NCre_Xml = "1"
                    End If

                    ' Same mapping as in Buscar_LineaConfig, written with the test the other way
                    ' round.
                    If Confignow.C_Archivos(x).Comenta.txt = True Then
                        InfUsuario.vComenta = "1"
                    Else
                        InfUsuario.vComenta = "0"
                    End If

                    If Confignow.C_Archivos(x).Respuestas.Todos = True Then
                        InfUsuario.vRespuesta = "1"
                    Else
                        InfUsuario.vRespuesta = "0"
                    End If

                    If Confignow.C_Archivos(x).Respuestas.pdf = True Then
                        InfUsuario.vResp_pdf = "1"
                    Else
                        InfUsuario.vResp_pdf = "0"
                    End If
                    If Confignow.C_Archivos(x).Respuestas.txt = True Then
                        InfUsuario.vResp_txt = "1"
                    Else
                        InfUsuario.vResp_txt = "0"
                    End If
                    ' Stops at the first failed write; records already appended stay in the file.
                    If GuardarConfigUsuarios_CFD(InfUsuario, MsgError) = False Then
                        Err = "Al eliminar Registro  " & MsgError
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            Err = "Error al eliminar registro " & ex.Message
            Return False
        End Try
        Return True
    End Function
#End Region

    


#Region "Config_general"
    ''' <summary>
    ''' Keys at the start of each line of the general and e-mail files; the readers strip them with
    ''' Replace and pick fields by line position, not by key.
    ''' </summary>
    Private Const EPath_Log = "Path_App_Log"
    Private Const EHistorial = "Historial"
    Private Const ETiempoCiclo = "Ciclo"
    Private Const EServidorMail = "Servidor"
    Private Const EPuertoMail = "Puerto"
    Private Const EAutentificacion = "Autentificacion"
    Private Const EUsuario = "Usuario"
    Private Const EPassword = "Password"
    Private Const EMail = "Cuenta"

#Region "Guardar"

    ''' <summary>
    ''' Appends the three general settings as "key value" lines, in the order Config_General_Leer
    ''' reads them: log path, history days, cycle time. Config_General_Leer takes only the first
    ''' three lines, so these are read back only when the file starts empty.
    ''' </summary>
    Public Shared Function Config_GeneralGuardar(ByVal General As Config_General, ByRef MsgE As String) As Boolean
        Try
            ' File number 22 is also used by Config_General_Leer and Config_proxy_Leer, so none of
            ' them may run while another holds it open.
            FileOpen(22, PathConfig & NameConfig_General, OpenMode.Append)
            PrintLine(22, EPath_Log & " " & General.Path_Log_App)
            PrintLine(22, EHistorial & " " & General.Dias_Historial)
            PrintLine(22, ETiempoCiclo & " " & General.Tiempo_Ciclo)
            FileClose(22)

        Catch ex As Exception
            FileClose(22)
            MsgE = Class_Error_Config.Guardar_Config_Email & ex.Message
            Return False
        End Try
        Return True
    End Function

    Public Shared Function Config_eMAILGuardar(ByVal MAIL As Config_Email, ByRef MsgE As String) As Boolean
        Try
            ' File number 21 is shared with Config_eMAIL_Leer and Config_ProxyGuardar.
            FileOpen(21, PathConfig & NameConfig_eMAIL, OpenMode.Append)
            PrintLine(21, EServidorMail & " " & MAIL.Servidor)
            PrintLine(21, EPuertoMail & " " & MAIL.Puerto)
            PrintLine(21, EAutentificacion & " " & MAIL.Autenticacion)
            PrintLine(21, EUsuario & " " & MAIL.Usuario_Email)
            ' The password is protected before writing; protected values are Base64 and hold no
            ' spaces, so the reader's Trim cannot damage them.
            PrintLine(21, EPassword & " " & ProtegerClave(MAIL.Password_Email))
            PrintLine(21, EMail & " " & MAIL.Cuenta_Correo_Administrador)
            FileClose(21)

        Catch ex As Exception
            FileClose(21)
            MsgE = Class_Error_Config.Guardar_Config_Email & ex.Message
            Return False
        End Try
        Return True
    End Function

#End Region
#Region "Leer"
    ''' <summary>
    ''' Fills General from the first three lines of the general file, by position. Lines past the
    ''' third are read and ignored. If the file has fewer lines, the missing settings keep their
    ''' previous values; a failure part way leaves the earlier settings already set.
    ''' </summary>
    Public Shared Function Config_General_Leer(ByRef General As Config_General, ByRef MsgE As String) As Boolean
        Dim contar As Integer = 1
        Dim Linea As String = ""
        Try
            FileOpen(22, Path_A.PathConfig & Path_A.NameConfig_General, OpenMode.Input)

            While Not EOF(22)
                Linea = LineInput(22)


                ' Line position decides the setting; the key text is only stripped, so a file with
                ' the lines in another order would fill the wrong fields.
                Select Case contar
                    Case 1
                        ' Replace removes the key wherever it occurs, then Trim drops the
                        ' separating space: "Historial 30" becomes " 30" and then "30".
                        Linea = Replace(Linea, EPath_Log, "")
                        General.Path_Log_App = Trim(Linea)
                    Case 2
                        Linea = Replace(Linea, EHistorial, "")
                        General.Dias_Historial = Trim(Linea)

                    Case 3
                        Linea = Replace(Linea, ETiempoCiclo, "")
                        ' CInt on a cycle line that is not a whole number throws and the method
                        ' returns False.
                        General.Tiempo_Ciclo = CInt(Trim(Linea))

                End Select

                Linea = ""
                contar = contar + 1
            End While
            FileClose(22)
        Catch ex As Exception
            ' Closes file number 22 also when the error came from FileOpen, for example a missing
            ' file.
            FileClose(22)
            MsgE = Class_Error_Config.Leer_Config_General & ex.Message
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Fills MAIL from the first six lines of the e-mail file, by position, in the order
    ''' Config_eMAILGuardar writes them.
    ''' </summary>
    Public Shared Function Config_eMAIL_Leer(ByRef MAIL As Config_Email, ByRef MsgE As String) As Boolean
        Dim contar As Integer = 1
        Dim Linea As String = ""
        Try
            ' A missing file throws here and the method returns False with the Leer_Config_Email
            ' message.
            FileOpen(21, Path_A.PathConfig & Path_A.NameConfig_eMAIL, OpenMode.Input)
            While Not EOF(21)
                Linea = LineInput(21)
                Select Case contar
                    Case 1

                        Linea = Replace(Linea, EServidorMail, "")
                        MAIL.Servidor = Trim(Linea)
                        Linea = ""
                    Case 2
                        Linea = Replace(Linea, EPuertoMail, "")
                        MAIL.Puerto = Trim(Linea)
                        Linea = ""
                    Case 3
                        Linea = Replace(Linea, EAutentificacion, "")
                        ' The writer stores the Boolean as "True" or "False", which CBool reads
                        ' back; other text makes CBool throw.
                        MAIL.Autenticacion = CBool(Trim(Linea))
                        Linea = ""
                    Case 4
                        Linea = Replace(Linea, EUsuario, "")
                        MAIL.Usuario_Email = Trim(Linea)
                        Linea = ""
                    Case 5
                        Linea = Replace(Linea, EPassword, "")
                        ' LeerClave returns the plain password, or the stored text unchanged when
                        ' it is not a protected value.
                        MAIL.Password_Email = LeerClave(Trim(Linea))
                        Linea = ""
                    Case 6
                        Linea = Replace(Linea, EMail, "")
                        MAIL.Cuenta_Correo_Administrador = Trim(Linea)
                        Linea = ""
                End Select
                contar = contar + 1
            End While
            FileClose(21)
        Catch ex As Exception
            FileClose(21)
            MsgE = Class_Error_Config.Leer_Config_Email & ex.Message
            Return False
        End Try
        Return True

    End Function

#End Region
#End Region

    ''' <summary>
    ''' Returns the web service address from the WSP setting of the application configuration; an
    ''' absent or empty setting, or an error while reading the configuration, gives the built-in
    ''' default address instead.
    ''' </summary>
    Public Shared Function LeerUrlWebServices() As String
        LeerUrlWebServices = String.Empty
        
        Try
            ' AppSettings returns Nothing for a key that is not present, which the next test
            ' treats like an empty value.
            LeerUrlWebServices = System.Configuration.ConfigurationManager.AppSettings("WSP")
            If String.IsNullOrEmpty(LeerUrlWebServices) Then
                LeerUrlWebServices = "http://webservice.example/WS_VB_MTOM/Service.asmx"
            End If
        Catch ex As Exception
            ' A configuration file that cannot be read falls back to the same default, so the
            ' method never returns an empty address.
            LeerUrlWebServices = "http://webservice.example/WS_VB_MTOM/Service.asmx"
    
        End Try
    End Function

    ''' <summary>
    ''' A password as the settings files and the database keep it: protected for the current user
    ''' (DPAPI) and written as Base64.
    ''' </summary>
    Public Shared Function ProtegerClave(ByVal Clave As String) As String
        ' Nothing and "" are returned as they are, without protection.
        If String.IsNullOrEmpty(Clave) Then Return Clave
        ' Scope CurrentUser ties the protected bytes to the user account that saved them; the
        ' password is turned into UTF-8 bytes first and no extra entropy is used.
        Return Convert.ToBase64String(Security.Cryptography.ProtectedData.Protect(Text.Encoding.UTF8.GetBytes(Clave), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' Undoes ProtegerClave. A value that is not a protected one, as in files saved before, is the
    ''' password itself.
    ''' </summary>
    Public Shared Function LeerClave(ByVal Guardada As String) As String
        ' Any failure, whether the text is not Base64 or the data was protected by another user
        ' account, ends in the Catch below.
        Try
            Return Text.Encoding.UTF8.GetString(Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(Guardada), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser))
        Catch ex As Exception
            ' Returning the input unchanged means a value protected under another account comes
            ' back as its Base64 text, not as an error.
            Return Guardada
        End Try
    End Function

    ''' <summary>
    ''' Settings from the general file; Dias_Historial stays text as read, while Tiempo_Ciclo must
    ''' parse as an Integer.
    ''' </summary>
    Public Class Config_General
        Public Tiempo_Ciclo As Integer
        Public Path_Log_App As String
        Public Dias_Historial As String
    End Class
    ''' <summary>
    ''' Settings from the e-mail file; Password_Email holds the plain password after reading and is
    ''' protected only by the writer.
    ''' </summary>
    Public Class Config_Email
        Public Servidor As String
        Public Puerto As String
        Public Autenticacion As Boolean
        Public Usuario_Email As String
        Public Password_Email As String
        Public Cuenta_Correo_Administrador As String
    End Class

    ''' <summary>
    ''' Text form of one profile line passed to GuardarConfigUsuarios_CFD; flag fields are expected
    ''' as "1" or "0", since the reader treats only "1" as set.
    ''' </summary>
    Public Class Datos_Config
        Public Nombre_Perfil As String
        ''' <summary>
        ''' Kept as text here but read back with CInt, so it must hold a whole number.
        ''' </summary>
        Public Tipo_Usuario As String
        Public Usuario As String
        Public Password As String
        Public path_descarga As String
        Public O_RFC As String
        Public O_Transaccion As String
        Public O_Formato As String
        Public O_Referencia As String
        Public O_RFCEmisor As String

        Public Factura As String
        Public F_Txt As String
        Public F_Xml As String
        Public F_Pdf As String
        Public NCargo As String
        Public NCar_Txt As String
        Public NCar_Xml As String
        Public NCar_Pdf As String
        Public NCredito As String
        Public NCre_Txt As String
        Public NCre_Xml As String
        Public NCre_Pdf As String

        ''' <summary>
        ''' Written to field 21; the reader turns anything other than "1" into "0".
        ''' </summary>
        Public vActivo As String
        Public vDescargaFam As String
        Public vDownCFDi As String
        Public vDownNomina As String

        Public vRespuesta As String
        Public vResp_txt As String
        Public vResp_pdf As String

        Public vComenta As String
    End Class

#Region "Buscando Aplicacion Abiertas"
    ''' <summary>
    ''' Returns False when more than one running process matches the current program, the current
    ''' process included, so a single running copy returns True. NameApp receives the current
    ''' process name either way.
    ''' </summary>
    Public Shared Function BuscarAppOpen(ByRef NameApp As String, ByRef Err As String) As Boolean

        Try
            Dim Contar As Integer = 0
            ' The current process name is the name every other process is compared against.
            Dim AppProceso As Process = Process.GetCurrentProcess()
            NameApp = AppProceso.ProcessName


            ' Every process on the machine is enumerated, so the count includes this instance; a
            ' count of 1 means no other copy.
            For Each ProcesoVar As Process In Process.GetProcesses
                ' Lets the window keep handling messages while the process list is walked.
                Application.DoEvents()
                If Not ProcesoVar Is Nothing AndAlso MismoProgramaMono(ProcesoVar, NameApp) Then
                    Contar = Contar + 1
                End If
            Next

            ' Example: this instance plus one other copy gives Contar 2 and the "already open"
            ' message.
            If Contar > 1 Then
                Err = "La aplicación ya esta abierta " & NameApp
                Return False
            End If
            Return True
        Catch ex As Exception
            Err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A process of the program's name is the program. Under Mono another process is named after the
    ''' runtime (mono-sgen), not after the program it runs; its command line names the program.
    ''' A process that ended before it could be read is not counted.
    ''' </summary>
    Private Shared Function MismoProgramaMono(ByVal Proceso As Process, ByVal NameApp As String) As Boolean
        ' Both tests below read process properties that throw for processes that have ended or
        ' cannot be inspected, which the Catch turns into "not the program".
        Try
            If Proceso.ProcessName = NameApp Then Return True
            ' Only processes whose name starts with "mono" get the command-line check; the rest
            ' are decided by name alone.
            If Not Proceso.ProcessName.StartsWith("mono") Then Return False
            ' /proc/<id>/cmdline holds the arguments separated by NUL characters; each is compared
            ' by file name without extension, so a command line of "mono-sgen" and "/opt/Prog.exe"
            ' matches the name "Prog". On systems without /proc the read throws and the process is
            ' not counted.
            Return IO.File.ReadAllText("/proc/" & Proceso.Id & "/cmdline").Split(ChrW(0)).Any(Function(Arg) IO.Path.GetFileNameWithoutExtension(Arg) = NameApp)
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Configuracion_proxy"
    'Proxy
    Private Const EActivoProxy = "Proxy"
    ''' <summary>
    ''' Keys for proxy settings; the proxy file itself is written and read by line position without
    ''' them.
    ''' </summary>
    Private Const EDominioProxy = "Dominio"
    Private Const EUsuarioProxy = "Usuario"
    Private Const EPasswordProxy = "Pass"

    ''' <summary>
    ''' Appends the proxy settings as five lines, each passed through Ocultar.Encripta, in the order
    ''' Config_proxy_Leer reads them: address, port, user, password, domain. Only the first five
    ''' lines are read back, so the values written here count only when the file starts empty.
    ''' </summary>
    Public Shared Function Config_ProxyGuardar(ByVal Proxy As ConexionProxy.Credenciales_Proxy, ByRef MsgE As String) As Boolean
        Try
            FileOpen(21, PathConfig & NameConfig_Proxy, OpenMode.Append)
            ' One value per line: an encoded value must not contain a line break, or every later
            ' line would shift.
            PrintLine(21, Ocultar.Encripta(Proxy.Direccion_WebProxy))
            PrintLine(21, Ocultar.Encripta(Proxy.Puerto_WebProxy))
            PrintLine(21, Ocultar.Encripta(Proxy.Usuario_Credential))
            PrintLine(21, Ocultar.Encripta(Proxy.Password_Credential))
            PrintLine(21, Ocultar.Encripta(Proxy.Dominio_Credential))
            FileClose(21)

        Catch ex As Exception
            FileClose(21)
            MsgE = "Error al guardar la configuración Proxy " & ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Fills proxy from the first five lines of the proxy file by position, passing each through
    ''' Ocultar.DesEncripta; a failure leaves the values read before it already set.
    ''' </summary>
    Public Shared Function Config_proxy_Leer(ByRef proxy As ConexionProxy.Credenciales_Proxy, ByRef MsgE As String) As Boolean
        Dim contar As Integer = 1
        Dim Linea As String = ""
        Try
            ' File number 22 is the one Config_General_Leer uses, so the two must not run at the
            ' same time.
            FileOpen(22, Path_A.PathConfig & Path_A.NameConfig_proxy, OpenMode.Input)
            While Not EOF(22)
                Linea = LineInput(22)
                Select Case contar
                    Case 1
                        ' The first line is decoded as read, without Trim, unlike the four that
                        ' follow.
                        proxy.Direccion_WebProxy = Ocultar.DesEncripta(Linea)
                        Linea = ""
                    Case 2
                        ' The decoded port must parse as an Integer; otherwise CInt throws and the
                        ' method returns False with address already set.
                        proxy.Puerto_WebProxy = CInt(Ocultar.DesEncripta(Trim(Linea)))
                        Linea = ""
                    Case 3
                        proxy.Usuario_Credential = Ocultar.DesEncripta(Trim(Linea))
                        Linea = ""
                    Case 4
                        proxy.Password_Credential = Ocultar.DesEncripta(Trim(Linea))
                        Linea = ""
                    Case 5
                        proxy.Dominio_Credential = Ocultar.DesEncripta(Trim(Linea))
                        Linea = ""
                End Select
                contar = contar + 1
            End While
            FileClose(22)
        Catch ex As Exception
            FileClose(22)
            MsgE = "Error al leer configuración proxy " & ex.Message
            Return False
        End Try
        Return True

    End Function

#End Region
End Class
