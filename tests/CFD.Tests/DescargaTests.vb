Public Class DescargaTests
    Private Const Factura As String = "usuario1|CFDi|F001|A|101|EKU9003173C9|1001|XAXX010101000|2026-12-01|2026-12-02|1160.00|Factura|Normal|PO-77|Entregar en almacén|Turno matutino"

    ''' <summary>
    ''' A settings folder, database and log and temp folders of their own, and one active profile of
    ''' usuario1 that downloads CFDi with every format and comments, sorted by every option.
    ''' </summary>
    Private Shared Function Preparar(ByRef Descargas As String) As Class_Config.Class_TodoConfig
        BaseNueva()
        Dim Carpeta As String = General.PathConfig
        Principal.Path_Descarga_Temp = Carpeta & "Temp/"
        Principal.PathLog_App = Carpeta & "Log/App"
        Principal.Path_Log_Descarga = Carpeta & "Log/Descarga"
        Descargas = Carpeta & "Descargas"
        Dim Datos As Class_Config.Datos_Config = Perfil("Matriz", Descargas)
        Datos.O_Formato = "1" : Datos.O_Referencia = "1"
        Datos.Factura = "1" : Datos.F_Txt = "1"
        Dim Msg As String = ""
        Assert.True(Class_Config.GuardarConfigUsuarios_CFD(Datos, Msg), Msg)
        Dim Todo As Class_Config.Class_TodoConfig = Nothing
        Assert.True(Class_Config.LeerConfigUsuarios_CFD(Msg, Todo), Msg)
        Return Todo
    End Function

    <Fact>
    Public Sub Descarga_ordena_y_marca_leido_y_la_segunda_no_trae_nada()
        Using Ws As New Servicio(Factura)
            Ws.Archivo("F001.TXT") : Ws.Archivo("F001.PDF") : Ws.Archivo("F001.XML")
            Dim Descargas As String = ""
            Dim Todo As Class_Config.Class_TodoConfig = Preparar(Descargas)
            Dim Msg As String = ""
            Assert.True(Class_WSCFD.Principal_WS(Todo, 1, Msg), Msg)

            Dim Carpeta As String = Descargas & "/CFDi/PO-77/XAXX010101000/Factura/"
            For Each Ext As String In {"TXT", "PDF", "XML"}
                Dim Archivo As String = Carpeta & Ext & "/A_101_XAXX010101000_F001." & Ext
                Assert.True(IO.File.Exists(Archivo), Archivo)
                Assert.Equal("contenido de F001." & Ext, IO.File.ReadAllText(Archivo))
            Next
            Dim Comentario As String = Descargas & "/CFDi/COMENTARIOS/A_101_XAXX010101000_F001_COM.TXT"
            Assert.Equal("Entregar en almacén" & vbLf & "Turno matutino" & vbLf, IO.File.ReadAllText(Comentario).Replace(vbCr, ""))
            Assert.Equal(1, Contar("Select count(1) from Descarga where IdDocto='F001' and Perfil='Matriz' and Txt = true and Pdf = true and Xml = true and Com = true"))
            Assert.Equal(0, Contar("Select count(1) from NoActualizados"))
            Assert.Equal(0, Contar("Select count(1) from NoDescargados"))
            For Each Ext As String In {"TXT", "PDF", "XML", "COM"}
                Assert.Contains("F001|XAXX010101000|" & Ext, Ws.Leidos())
            Next

            Assert.True(Class_WSCFD.Principal_WS(Todo, 1, Msg), Msg)
            Assert.Contains(Global.CFD_Principal.My.MyProject.Forms.CFDMain.ListBox1.Items.Cast(Of String)(), Function(L) L.Contains("No hay archivos para descargar"))
            Assert.Equal(1, Contar("Select count(1) from Descarga"))
        End Using
    End Sub

    ''' <summary>
    ''' With the service gone the query fails, and is shown as a failure, not as an empty answer.
    ''' </summary>
    <Fact>
    Public Sub Consulta_sin_servicio_se_da_por_fallida()
        Dim Descargas As String = ""
        Dim Todo As Class_Config.Class_TodoConfig = Preparar(Descargas)
        Using Ws As New Servicio()
        End Using
        Principal.Dormir = 0
        Dim Msg As String = ""
        Assert.True(Class_WSCFD.Principal_WS(Todo, 1, Msg), Msg)
        Dim Lineas As IEnumerable(Of String) = Global.CFD_Principal.My.MyProject.Forms.CFDMain.ListBox1.Items.Cast(Of String)()
        Assert.Contains(Lineas, Function(L) L.EndsWith("'Matriz'   Fallo"))
        Assert.DoesNotContain(Lineas, Function(L) L.Contains("No hay archivos para descargar"))
    End Sub

    ''' <summary>
    ''' The TXT and XML files go missing at the service after the query. The TXT, the first format
    ''' tried, is kept in NoDescargados; the XML failed once the PDF had recorded the document in
    ''' Descarga, so it is not kept a second time (the service offers it while it is unread). The
    ''' next run downloads both, moves them into place, marks them read and records them.
    ''' </summary>
    <Fact>
    Public Sub Archivo_que_falto_se_descarga_en_la_siguiente_corrida()
        Using Ws As New Servicio(Factura)
            Dim Txt As String = Ws.Archivo("F001.TXT")
            Ws.Archivo("F001.PDF")
            Dim Xml As String = Ws.Archivo("F001.XML")
            Dim Descargas As String = ""
            Dim Todo As Class_Config.Class_TodoConfig = Preparar(Descargas)
            Dim Lista As ListBox = Global.CFD_Principal.My.MyProject.Forms.CFDMain.ListBox1
            Dim Quitar As EventHandler = Sub(s, e)
                                             If CStr(Lista.SelectedItem).Contains("Archivos A Descargar") Then IO.File.Delete(Txt) : IO.File.Delete(Xml)
                                         End Sub
            AddHandler Lista.SelectedIndexChanged, Quitar
            Dim Msg As String = ""
            Try
                Assert.True(Class_WSCFD.Principal_WS(Todo, 1, Msg), Msg)
            Finally
                RemoveHandler Lista.SelectedIndexChanged, Quitar
            End Try
            Dim Carpeta As String = Descargas & "/CFDi/PO-77/XAXX010101000/Factura/"
            Assert.False(IO.File.Exists(Carpeta & "XML/A_101_XAXX010101000_F001.XML"))
            Assert.Equal(1, Contar("Select count(1) from NoDescargados where IdDocto='F001' and Formato='TXT' and Descargado = false"))
            Assert.Equal(1, Contar("Select count(1) from NoDescargados"))
            Assert.Equal(0, Contar("Select count(1) from NoDescargados where Pas = 'clave1'"))
            Assert.DoesNotContain("F001|XAXX010101000|XML", Ws.Leidos())

            Ws.Archivo("F001.TXT") : Ws.Archivo("F001.XML")
            Assert.True(Class_WSCFD.Principal_WS(Todo, 1, Msg), Msg)
            For Each Ext As String In {"TXT", "XML"}
                Assert.Equal("contenido de F001." & Ext, IO.File.ReadAllText(Carpeta & Ext & "/A_101_XAXX010101000_F001." & Ext))
                Assert.Contains("F001|XAXX010101000|" & Ext, Ws.Leidos())
            Next
            Assert.Equal(0, Contar("Select count(1) from NoDescargados"))
            Assert.Equal(1, Contar("Select count(1) from Descarga where IdDocto='F001' and Txt = true and Pdf = true and Xml = true"))
        End Using
    End Sub
End Class
