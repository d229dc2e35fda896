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

    ''' <summary>
    ''' Points Class_DB at a new database in a temporary BD folder that holds the shipped
    ''' BD/Esquema.sql, so the first query makes it from the schema.
    ''' </summary>
    Public Sub BaseNueva()
        Dim BD As String = IO.Path.Combine(NuevaCarpeta(), "BD")
        IO.Directory.CreateDirectory(BD)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BD", "Esquema.sql"), IO.Path.Combine(BD, "Esquema.sql"))
        Class_DB.ConStr = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & BD & "\" & Class_DB.NameBDTemp & ".mdb"
        Class_DB.Conexion = New OleDbConnection(Class_DB.ConStr)
    End Sub

    ''' <summary>Class_DB.EjecutaQueryContar of a query that must run.</summary>
    Public Function Contar(ByVal Sql As String) As Integer
        Dim Cuantos As Integer, Msg As String = ""
        Assert.True(Class_DB.EjecutaQueryContar(Sql, Cuantos, Msg), Msg)
        Return Cuantos
    End Function

    Public Function Documento(ByVal Id As String) As ClassContenido_Cliente
        Return New ClassContenido_Cliente With {
            .IdDocto = Id, .Serie = "A", .Folio = "10", .RFC_Receptor = "XAXX010101000", .RFC_Emisor = "EKU9003173C9",
            .NoEmisor = "77", .FechaDocto = #12/1/2026#, .FechaProceso = #12/2/2026#, .Monto = "1160.00",
            .TipoTransaccion = "Factura", .TipoEnvio = "Normal", .Referencia = "O'Brien",
            .Formato = New ClassFormato_cliente With {.xml = True, .Pdf = True, .txt = False}}
    End Function

    ''' <summary>
    ''' Runs Accion, closing each message box it shows; gives the boxes' titles.
    ''' </summary>
    Public Function Mensajes(ByVal Accion As Action) As List(Of String)
        Dim Titulos As New List(Of String)
        Using Reloj As New Timer With {.Interval = 100}
            AddHandler Reloj.Tick, Sub()
                                       For Each Caja As Form In Application.OpenForms.Cast(Of Form)().Where(Function(F) F.GetType().Name = "MessageBoxForm").ToList()
                                           Titulos.Add(Caja.Text)
                                           Caja.Close()
                                       Next
                                   End Sub
            Reloj.Start()
            Accion()
        End Using
        Return Titulos
    End Function

    ''' <summary>A click on a button of a form that is not shown.</summary>
    Public Sub Clic(ByVal Boton As Button)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Boton, {EventArgs.Empty})
    End Sub

    Public Function Usuario() As CFDWEB.ClassUsuario
        Return New CFDWEB.ClassUsuario With {.TipoUsuario = 1, .Usuario = "usuario1", .Password = "clave'1"}
    End Function
End Module
