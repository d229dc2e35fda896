<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: a fresh settings folder for each test, and a stored profile line.
''' </summary>
Public Module Prueba
    Public Function NuevaCarpeta() As String
        Dim Carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "cfd_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Carpeta)
        General.PathConfig = Carpeta & "/"
        Return Carpeta
    End Function

    Public Function Perfil(ByVal Nombre As String, Optional ByVal Ruta As String = "/tmp/descargas") As Class_Config.Datos_Config
        Return New Class_Config.Datos_Config With {
            .Nombre_Perfil = Nombre, .Tipo_Usuario = "1", .Usuario = "usuario1", .Password = "clave1",
            .path_descarga = Ruta, .O_RFC = "1", .O_Transaccion = "1", .O_Formato = "0", .O_Referencia = "0",
            .O_RFCEmisor = "0", .Factura = "0", .F_Txt = "0", .F_Xml = "1", .F_Pdf = "1",
            .NCargo = "0", .NCar_Txt = "0", .NCar_Xml = "0", .NCar_Pdf = "0",
            .NCredito = "1", .NCre_Txt = "1", .NCre_Xml = "1", .NCre_Pdf = "1",
            .vActivo = "1", .vDescargaFam = "0", .vDownCFDi = "1", .vDownNomina = "0",
            .vRespuesta = "0", .vResp_txt = "0", .vResp_pdf = "0", .vComenta = "1"}
    End Function
End Module
