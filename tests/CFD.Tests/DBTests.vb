''' <summary>
''' Runs Class_DB against a fresh database from BaseNueva: inserting a downloaded document into
''' Descarga, the pending tables NoDescargados and NoActualizados and their readers, and the error
''' path for a missing table. One test builds a NoDescargados insert by hand around the SQL returned
''' by Generando_InsertNoDescargados, reads the stored text back through EjecutaQuerySql and runs
''' it, so that text must be executable SQL. Row checks go through Contar with count(1) queries.
''' </summary>
Public Class DBTests
    <Fact>
    Public Sub Documento_guardado_se_cuenta()
        BaseNueva()
        Dim Msg As String = ""
        Dim Formato As ClassFormato_cliente = Nothing
        ' Formato starts as Nothing and is set by the call; with these flags the asserts expect
        ' Pdf and xml set, txt not, and a Descarga row with Pdf true and Txt and Com false.
        Assert.True(Class_DB.Insert_DB_InCorrecto("Descarga", "Matriz", Documento("D1"), False, True, True, "/tmp/destino/", "/tmp/Temp/Matriz/", "A_10_D1", Formato, Msg, False), Msg)
        Assert.True(Formato.Pdf AndAlso Formato.xml AndAlso Not Formato.txt)
        Assert.Equal(1, Contar("Select count(1) from Descarga where IdDocto='D1' and Perfil='Matriz' and Pdf = true and Txt = false and Com = false"))
    End Sub

    ''' <summary>
    ''' The pending row that Class_WSCFD.Guardar_RespuestaWS writes when a download fails holds, in
    ''' its Query column, the Descarga insert built by Generando_InsertNoDescargados; run later, it
    ''' leaves the Descarga row.
    ''' </summary>
    <Fact>
    Public Sub Pendiente_guarda_el_insert_que_luego_deja_la_descarga()
        BaseNueva()
        Dim Msg As String = ""
        Dim Doc As ClassContenido_Cliente = Documento("D2")
        Dim SqlD As String = ""
        ' SqlD is filled by the call with the Descarga insert for this document.
        Class_DB.Generando_InsertNoDescargados("Descarga", "/tmp/destino/CFDi/", "/tmp/Temp/Matriz/", "A_10_XAXX010101000_D2", Doc, "Matriz", SqlD)
        Dim Insert As String = String.Concat({"insert into ", "NoDescargados", "(TipoU,Usuario,Pas,IdDocto,Rfc_Receptor,Formato,PathD,NameFile,Perfil,PathO,query) values (",
            CStr(Usuario().TipoUsuario), ",'", "usuario1", "', '", "clave''1", "','", "D2", "','", "XAXX010101000", "','", "PDF", "','",
            "/tmp/destino/CFDi/", "','", "A_10_XAXX010101000_D2", "','", "Matriz", "','", "/tmp/Temp/Matriz/", "',", SqlD, ")"})
        Assert.True(Class_DB.EjecutaQuery(Insert, Msg), Msg)

        Dim Query As String = ""
        ' The new row is found with Descargado and Mover false, so both start false.
        Assert.True(Class_DB.EjecutaQuerySql("Select query from NoDescargados where IdDocto='D2' and Descargado = false and Mover = false", Query, Msg), Msg)
        Assert.StartsWith("Insert into Descarga", Query)
        Assert.True(Class_DB.EjecutaQuery(Query, Msg), Msg)
        Assert.Equal(1, Contar("Select count(1) from Descarga where IdDocto='D2' and Perfil='Matriz' and Referencia='O''Brien' and Serie='A' and Xml = true and Pdf = true and Txt = false and Path='/tmp/destino/CFDi/' and PathO='/tmp/Temp/Matriz/'"))
    End Sub

    <Fact>
    Public Sub Pendientes_se_leen_como_se_guardaron()
        BaseNueva()
        Dim Msg As String = ""
        Assert.True(Class_DB.Guardando_No_ActualizadosBD("PDF", "D3", "XAXX010101000", Usuario(), "Matriz", "/tmp/destino/", "A_10_D3.PDF", Msg), Msg)
        ' No row holds clave'1 as Pass, so the password is not stored as given.
        Assert.Equal(0, Contar("Select count(1) from NoActualizados where Pass = 'clave''1'"))
        Dim Actualizar() As Class_Actualizar_Descargados = Nothing
        Dim Total As Integer
        Assert.True(Class_DB.EjecutaQuerySelectActualiza("Select iddoc,rfc_receptor,formato,PathD,NombreA from NoActualizados Where perfil= 'Matriz'", Actualizar, Total, Msg), Msg)
        Assert.Equal(0, Total)
        Assert.Equal("D3", Actualizar(0).IDDoc)
        Assert.Equal("PDF", Actualizar(0).FormatoD)
        ' PathD and NombreF join into the full path, so PathD keeps its trailing '/'.
        Assert.Equal("/tmp/destino/A_10_D3.PDF", Actualizar(0).PathD & Actualizar(0).NombreF)

        For Each Id As String In {"D4", "D5"}
            Assert.True(Class_DB.EjecutaQuery("insert into NoDescargados (TipoU,Usuario,Pas,IdDocto,Rfc_Receptor,Formato,PathD,NameFile,Perfil,PathO,query) values (1,'usuario1','clave','" & Id & "','XAXX010101000','XML','/tmp/destino/','A_" & Id & "','Matriz','/tmp/Temp/Matriz/','')", Msg), Msg)
        Next
        ' D5 is marked downloaded and moved while D4 is left pending.
        Assert.True(Class_DB.EjecutaQuery("update NoDescargados set descargado=true , Mover=true where IdDocto='D5'", Msg), Msg)

        Dim Descargar() As Class_Descargados = Nothing
        ' This select has no Descargado filter, yet the asserts expect only D4, the row left
        ' unmarked.
        Assert.True(Class_DB.EjecutaQueryNoDescargados("Select IdDocto,Rfc_Receptor,Formato,PathO,PathD,NameFile from NoDescargados where Perfil= 'Matriz' ", Descargar, Total, Msg), Msg)
        Assert.Equal(1, Total)
        Assert.Equal("D4", Descargar(0).idDoc)
        ' PathO comes back as ROrigen, PathD as RDestino and NameFile as Nombre_N.
        Assert.Equal("/tmp/Temp/Matriz/", Descargar(0).ROrigen)
        Assert.Equal("/tmp/destino/", Descargar(0).RDestino)
        Assert.Equal("A_D4", Descargar(0).Nombre_N)

        Dim Movidos() As Class_Actualizar_DescargadosNo = Nothing
        ' Here the SQL itself picks the marked rows, and D5 is the one returned.
        Assert.True(Class_DB.EjecutaQuerySelectActualizaNo("Select IdDocto,Rfc_Receptor,Formato from NoDescargados where Perfil= 'Matriz' and descargado = true and mover= true", Movidos, Total, Msg), Msg)
        Assert.Equal(0, Total)
        Assert.Equal("D5", Movidos(0).IDDoc)
        Assert.Equal("XML", Movidos(0).FormatoD)
    End Sub

    <Fact>
    Public Sub Tabla_inexistente_da_falso_y_mensaje()
        BaseNueva()
        Dim Msg As String = ""
        Dim Cuantos As Integer
        Assert.False(Class_DB.EjecutaQueryContar("Select count(1) from NoExiste", Cuantos, Msg))
        Assert.Contains("NoExiste", Msg)
        ' Msg is reset so the next check cannot pass on the first call's message.
        Msg = ""
        Assert.False(Class_DB.EjecutaQuery("delete from NoExiste", Msg))
        Assert.Contains("NoExiste", Msg)
    End Sub
End Class
