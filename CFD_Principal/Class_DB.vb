Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Configuration

''' <summary>
''' Row holder filled by EjecutaQueryNoDescargados from reader columns 0 to 5, in the order idDoc,
''' RFC_Recep, Formato, ROrigen, RDestino, Nombre_N. The SELECT passed there must list its columns
''' in that order. Transaccion is not filled by that method.
''' </summary>
Public Class Class_Descargados
    Public idDoc As String
    Public RFC_Recep As String
    Public Formato As String
    Public RDestino As String
    Public Nombre_N As String
    Public ROrigen As String
    Public Transaccion As String
End Class
''' <summary>
''' Row holder filled by EjecutaQuerySelectActualiza from columns 0 to 4, in the order IDDoc,
''' RFC_ReceptorD, FormatoD, PathD, NombreF. The caller's SELECT must match that order.
''' </summary>
Public Class Class_Actualizar_Descargados
    Public RFC_ReceptorD As String
    Public FormatoD As String
    Public IDDoc As String
    Public PathD As String
    Public NombreF As String
End Class
''' <summary>
''' Row holder filled by EjecutaQuerySelectActualizaNo from columns 0 to 2, in the order IDDoc,
''' RFC_ReceptorD, FormatoD.
''' </summary>
Public Class Class_Actualizar_DescargadosNo
    Public RFC_ReceptorD As String
    Public FormatoD As String
    Public IDDoc As String
End Class

Public Class Class_DB
    ''' <summary>
    ''' Shared field initializers run in declaration order when the class is first used. This field
    ''' must therefore stay above ConStr, which reads it.
    ''' </summary>
    Public Shared NameBDTemp As String = LeerNombreBD()
    ''' <summary>
    ''' Points the Jet 4.0 OLE DB provider at an .mdb file in the BD folder beside the executable.
    ''' With no BD setting the file is StartupPath\BD\Cfd_Total.mdb.
    ''' </summary>
    Public Shared ConStr As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\BD\" & NameBDTemp & ".mdb"
    ''' <summary>
    ''' One connection shared across calls. Within this class only EjecutaQuery uses it; the other
    ''' methods open their own connection from ConStr.
    ''' </summary>
    Public Shared Conexion As New OleDbConnection(ConStr)
    ''' <summary>
    ''' Reused by every EjecutaQuery call, which overwrites its connection and command text each
    ''' time.
    ''' </summary>
    Public Shared Command As New OleDbCommand

    ''' <summary>
    ''' Runs SqlStr exactly as given, as a non-query on the shared connection. On success it returns
    ''' True and clears Msg. On any error it returns False and sets Msg to the error text followed
    ''' by the query.
    ''' </summary>
    Public Shared Function EjecutaQuery(ByVal SqlStr As String, ByRef Msg As String) As Boolean
        'Creamos el comando que se va a ejecutar
        EjecutaQuery = False
        Try
            ' Lets the form process pending messages before the database call blocks the UI
            ' thread.
            Application.DoEvents()
            Command.Connection = Conexion
            Command.CommandText = SqlStr
            Try
                ' If an earlier call threw after Open, its Close was skipped and the connection is
                ' still open. Closing here first keeps Open from failing on an already open
                ' connection.
                If Conexion.State = ConnectionState.Open Then Conexion.Close()
                Conexion.Open()
                Command.ExecuteNonQuery()
                Conexion.Close()
                EjecutaQuery = True
                Msg = ""
            Catch ex As Exception
                EjecutaQuery = False
                Msg = ex.Message & " Query: " & SqlStr
            End Try
        Catch ex As Exception
            EjecutaQuery = False
            Msg = ex.Message & " Query: " & SqlStr
        End Try
    End Function

    ''' <summary>
    ''' Turns any value into text and doubles each single quote so it can sit inside a quoted SQL
    ''' literal; O'Brien becomes O''Brien. Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Shared Function TextoSQL(ByVal valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Runs SqlStr with one positional parameter per element of Valores. OLE DB matches ? markers
    ''' by position, not by name, so values bind in array order and the array length must equal the
    ''' number of markers. The Using blocks dispose the connection and command even when execution
    ''' throws. The True/False and Msg contract is the same as EjecutaQuery.
    ''' </summary>
    Private Shared Function EjecutaQueryParametros(ByVal SqlStr As String, ByVal Valores() As Object, ByRef Msg As String) As Boolean
        Try
            Application.DoEvents()
            Using con As New OleDbConnection(ConStr)
                Using cmd As New OleDbCommand(SqlStr, con)
                    For Each valor As Object In Valores
                        ' Nothing is sent as an empty string rather than a database null. The
                        ' parameter type follows the value's runtime type, so Boolean flags go in
                        ' as booleans.
                        cmd.Parameters.AddWithValue("?", If(valor, CObj(String.Empty)))
                    Next
                    con.Open()
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Msg = ""
            Return True
        Catch ex As Exception
            Msg = ex.Message & " Query: " & SqlStr
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds, without executing, text that is itself a SQL string expression; evaluating that
    ''' expression yields an INSERT into name_db. The result is returned in Query. Returns True once
    ''' built; if building throws, for example on a Nothing Respuesta_WS, it returns False and Query
    ''' stays empty.
    ''' </summary>
    Public Shared Function Generando_InsertNoDescargados(ByVal name_db As String, ByVal RutaD As String, ByVal RutaO As String, ByVal NombreA As String, ByVal Respuesta_WS As ClassContenido_Cliente, ByVal Perfil As String, ByRef Query As String) As Boolean
        ' Closes the current literal, appends a literal holding one quote, then reopens. Once the
        ' outer expression is evaluated, each value therefore ends up quoted.
        Dim cm As String = "' + '''' + '"
        Dim cc As String = " , "
        Dim ccom As String = cm + cc + cm
        Try
            Query = ""
            ' Values pass through two literal levels, so they are escaped twice. O'Brien becomes
            ' O''''Brien here, O''Brien after the outer evaluation, and O'Brien when the resulting
            ' INSERT runs. The three format flags sit between cc separators without quotes, so
            ' they come out as bare True or False.
            Query = "'Insert into " & name_db & " (perfil,IdDocto, Serie,Folio,RFC_Receptor, NoEmisor,FechaDocto,Fechaproceso,Monto,TipoTransaccion,TipoEnvio,Xml,pdf,txt,Path,NameFile,PathO,referencia) values (" & cm & TextoSQL(TextoSQL(Perfil)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.IdDocto)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.Serie)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.Folio)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.RFC_Receptor)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.NoEmisor)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.FechaDocto)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.FechaProceso)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.Monto)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.TipoTransaccion)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.TipoEnvio)) & cm & cc & Respuesta_WS.Formato.xml & cc & Respuesta_WS.Formato.Pdf & cc & Respuesta_WS.Formato.txt & cc & cm & TextoSQL(TextoSQL(RutaD)) & ccom & TextoSQL(TextoSQL(NombreA)) & ccom & TextoSQL(TextoSQL(RutaO)) & ccom & TextoSQL(TextoSQL(Respuesta_WS.Referencia)) & cm & ")'"
            Generando_InsertNoDescargados = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Builds a complete INSERT into Descargas as text, then saves that text in the Query column of
    ''' Name_DB. The same row gets a few key fields, the count Ndescargas in DADescargar and 0 in
    ''' DDescargados. Only the insert into Name_DB is executed here.
    ''' </summary>
    Public Shared Function Insert_DB(ByVal Name_DB As String, ByVal Perfil As String, ByVal Respuesta_WS As ClassContenido_Cliente, ByVal RutaDestino As String, ByVal NombreA As String, ByVal Ndescargas As Integer, ByRef msg As String) As Boolean
        Dim c As String = "'"
        Dim cc As String = " , "
        Dim ccom As String = c + cc + c
        Try
            Dim Query As String = ""
            Dim Query_Creada As String = ""
            ' Escaped only once, because this text is stored as data and not evaluated as an
            ' expression. Unlike Generando_InsertNoDescargados, the format flags here are quoted
            ' like the other values, giving 'True' or 'False'.
            Query_Creada = "Insert into Descargas (IdDocto, Serie,Folio,RFC_Receptor, NoEmisor,FechaDocto,Fechaproceso,Monto,TipoTransaccion,TipoEnvio,Xml,pdf,txt,Path,NameFile) values (" & c & TextoSQL(Respuesta_WS.IdDocto) & ccom & TextoSQL(Respuesta_WS.Serie) & ccom & TextoSQL(Respuesta_WS.Folio) & ccom & TextoSQL(Respuesta_WS.RFC_Receptor) & ccom & TextoSQL(Respuesta_WS.NoEmisor) & ccom & TextoSQL(Respuesta_WS.FechaDocto) & ccom & TextoSQL(Respuesta_WS.FechaProceso) & ccom & TextoSQL(Respuesta_WS.Monto) & ccom & TextoSQL(Respuesta_WS.TipoTransaccion) & ccom & TextoSQL(Respuesta_WS.TipoEnvio) & ccom & Respuesta_WS.Formato.xml & ccom & Respuesta_WS.Formato.Pdf & ccom & Respuesta_WS.Formato.txt & ccom & TextoSQL(RutaDestino) & ccom & TextoSQL(NombreA) & c & ")"

            ' A table name cannot be passed as a parameter, so it is concatenated. The eight ?
            ' markers match the eight values passed below, and DDescargados is fixed at 0.
            Query = "Insert into " & Name_DB & " (IdDocto, RFC_Receptor,Xml,pdf,txt,Query,Perfil,DADescargar,DDescargados) values (?, ?, ?, ?, ?, ?, ?, ?, 0)"
            If EjecutaQueryParametros(Query, New Object() {Respuesta_WS.IdDocto, Respuesta_WS.RFC_Receptor, Respuesta_WS.Formato.xml, Respuesta_WS.Formato.Pdf, Respuesta_WS.Formato.txt, Query_Creada, Perfil, Ndescargas}, msg) = False Then
                ' Replaces the driver message set by EjecutaQueryParametros with the parameterized
                ' query text.
                msg = "Error al ejecutar Query " & Query
                Return False
            End If
            Return True
        Catch ex As Exception
            msg = ex.Message
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Inserts one full record into Name_DB: 17 columns matched by position to the 17 values below.
    ''' The format flags come from Respuesta_WS.Formato. An exception outside the helper returns
    ''' False and leaves msg unchanged.
    ''' </summary>
    Public Shared Function Insert_DB_Correcto(ByVal Name_DB As String, ByVal Perfil As String, ByVal Respuesta_WS As ClassContenido_Cliente, ByVal RutaDestino As String, ByVal RutaOrigen As String, ByVal NombreA As String, ByRef msg As String) As Boolean
        Try
            Dim Query As String = ""
            Query = "Insert into " & Name_DB & " (IdDocto, Serie,Folio,RFC_Receptor, NoEmisor,FechaDocto,Fechaproceso,Monto,TipoTransaccion,TipoEnvio,Xml,pdf,txt,Path,NameFile,PathO,Perfil) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
            If EjecutaQueryParametros(Query, New Object() {Respuesta_WS.IdDocto, Respuesta_WS.Serie, Respuesta_WS.Folio, Respuesta_WS.RFC_Receptor, Respuesta_WS.NoEmisor, Respuesta_WS.FechaDocto, Respuesta_WS.FechaProceso, Respuesta_WS.Monto, Respuesta_WS.TipoTransaccion, Respuesta_WS.TipoEnvio, Respuesta_WS.Formato.xml, Respuesta_WS.Formato.Pdf, Respuesta_WS.Formato.txt, RutaDestino, NombreA, RutaOrigen, Perfil}, msg) = False Then
                msg = "Error al ejecutar Query " & Query
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inserts one row into the table named by Principal.DB_Name_NoActualizado. The row holds the
    ''' document keys, the user type and name, and the password as returned by
    ''' Class_Config.ProtegerClave. It also holds the profile, path and file name. On failure Msge
    ''' keeps the helper's message, including the query.
    ''' </summary>
    Public Shared Function Guardando_No_ActualizadosBD(ByVal Formato As String, ByVal IdDoc As String, ByVal RFC_Receptor As String, ByVal wsuser As CFD_Total_Cliente.CFDWEB.ClassUsuario, ByVal Perfil As String, ByVal PAthD As String, ByVal NameD As String, ByRef Msge As String) As Boolean
        Try
            Dim Query As String = "insert into " & Principal.DB_Name_NoActualizado & "  (idDoc,RFC_Receptor,Formato,TipoU,Usuario,Pass,Perfil,PathD,NombreA ) values (?, ?, ?, ?, ?, ?, ?, ?, ?)"
            If EjecutaQueryParametros(Query, New Object() {IdDoc, RFC_Receptor, Formato, wsuser.TipoUsuario, wsuser.Usuario, CFD_Total_Cliente.Class_Config.ProtegerClave(wsuser.Password), Perfil, PAthD, NameD}, Msge) = False Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Msge = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like Insert_DB_Correcto, but the xml, pdf, txt and com flags come from the caller's
    ''' Fxml, Fpdf, Ftxt and FCom rather than Respuesta_WS.Formato. Referencia is also stored. The
    ''' 19 columns are matched by position to 19 values.
    ''' </summary>
    Public Shared Function Insert_DB_InCorrecto(ByVal Name_DB As String, ByVal Perfil As String, ByVal Respuesta_WS As ClassContenido_Cliente, ByVal Ftxt As Boolean, ByVal Fpdf As Boolean, ByVal Fxml As Boolean, ByVal RutaDestino As String, ByVal RutaOrigen As String, ByVal NombreA As String, ByRef Val As ClassFormato_cliente, ByRef msg As String, ByVal FCom As Boolean) As Boolean
        Dim value As New ClassFormato_cliente
        Try
            Dim Query As String = ""
            Query = "Insert into " & Name_DB & " (IdDocto, Serie,Folio,RFC_Receptor, NoEmisor,FechaDocto,Fechaproceso,Monto,TipoTransaccion,TipoEnvio,Xml,pdf,txt,com,Path,NameFile,PathO ,perfil,referencia) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
            ' Fxml, Fpdf, Ftxt and FCom must line up with Xml, pdf, txt and com in the column
            ' list. That order differs from the order of the method's parameters.
            Dim Valores() As Object = New Object() {Respuesta_WS.IdDocto, Respuesta_WS.Serie, Respuesta_WS.Folio, Respuesta_WS.RFC_Receptor, Respuesta_WS.NoEmisor, Respuesta_WS.FechaDocto, Respuesta_WS.FechaProceso, Respuesta_WS.Monto, Respuesta_WS.TipoTransaccion, Respuesta_WS.TipoEnvio, Fxml, Fpdf, Ftxt, FCom, RutaDestino, NombreA, RutaOrigen, Perfil, Respuesta_WS.Referencia}
            value.Pdf = Fpdf
            value.txt = Ftxt
            value.xml = Fxml
            value.txt_c = FCom
            ' Val is set before the insert runs, so the caller gets back the flags it passed even
            ' when the insert fails.
            Val = value
            If EjecutaQueryParametros(Query, Valores, msg) = False Then
                ' Both failure paths use the same prefix, with the helper's error and query text
                ' following it here.
                msg = "Error al guardar en base de datos " & msg
                Return False
            End If
            Return True
        Catch ex As Exception
            msg = "Error al guardar en base de datos " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs a SELECT and puts the first column of the last row read into Cuantos, so the query is
    ''' expected to return a single count. With no rows, Cuantos keeps whatever value the caller
    ''' passed in.
    ''' </summary>
    Public Shared Function EjecutaQueryContar(ByVal SqlStr As String, ByRef Cuantos As Integer, ByRef Msg As String) As Boolean
        Dim Resultado As Boolean = False
        Dim cmd As New OleDbCommand
        Dim Conexion As OleDbConnection
        Dim resp As OleDbDataReader
        Try

            Application.DoEvents()
            Conexion = New OleDbConnection(ConStr)
            cmd.Connection = Conexion
            cmd.CommandText = SqlStr
            Try
                If Conexion.State = ConnectionState.Open Then Conexion.Close()
                Conexion.Open()
                resp = cmd.ExecuteReader()
                If resp.HasRows Then
                    While resp.Read()
                        ' Prefixing "0" by string concatenation turns a null into "0" and a count
                        ' of 12 into "012". Both convert to the Integer expected. A non-numeric
                        ' value throws and is reported in Msg.
                        Cuantos = 0 & resp.GetValue(0)
                        Application.DoEvents()
                    End While
                End If
            Catch ex As Exception
                If Conexion.State = ConnectionState.Open Then Conexion.Close()
                Resultado = False
                Msg = ex.Message & " Query: " & SqlStr
                ' The inner catch closes the connection and returns at once, so the reader cleanup
                ' below runs only on success.
                Return Resultado
            End Try
            resp.Close()
            If Conexion.State = ConnectionState.Open Then Conexion.Close()
            Resultado = True
            Msg = ""
        Catch ex As Exception
            Resultado = False
            Msg = ex.Message & " Query: " & SqlStr
        End Try
        Return Resultado
    End Function

    ''' <summary>
    ''' Same pattern as EjecutaQueryContar, but copies the first column of the last row into Qer as
    ''' text. With no rows, Qer keeps the caller's value.
    ''' </summary>
    Public Shared Function EjecutaQuerySql(ByVal SqlStr As String, ByRef Qer As String, ByRef Msg As String) As Boolean
        Dim Resultado As Boolean = False
        Dim cmd As New OleDbCommand
        Dim Conexion As OleDbConnection
        Dim resp As OleDbDataReader
        Try
            Application.DoEvents()
            Conexion = New OleDbConnection(ConStr)
            cmd.Connection = Conexion
            cmd.CommandText = SqlStr
            Try
                If Conexion.State = ConnectionState.Open Then Conexion.Close()
                Conexion.Open()
                resp = cmd.ExecuteReader()
                If resp.HasRows Then
                    While resp.Read()
                        Qer = resp.GetValue(0)
                        Application.DoEvents()
                    End While
                End If
            Catch ex As Exception
                If Conexion.State = ConnectionState.Open Then Conexion.Close()
                Resultado = False
                Msg = ex.Message & " Query: " & SqlStr
                Return Resultado
            End Try
            resp.Close()
            If Conexion.State = ConnectionState.Open Then Conexion.Close()
            Resultado = True
            Msg = ""
        Catch ex As Exception
            Resultado = False
            Msg = ex.Message & " Query: " & SqlStr
        End Try
        Return Resultado
    End Function

    ''' <summary>
    ''' Reads every row of SqlStr into Resp_Query, one new Class_Descargados per row, mapping
    ''' columns by position. T_Registros gets the last index filled, not the count. On error, the
    ''' rows read so far stay in the array and Msg gets the error text without the query.
    ''' </summary>
    Public Shared Function EjecutaQueryNoDescargados(ByVal SqlStr As String, ByRef Resp_Query() As Class_Descargados, ByRef T_Registros As Integer, ByRef Msg As String) As Boolean
        Dim Resultado As Boolean = False
        Dim cmd As New OleDbCommand
        Dim Conexion As OleDbConnection
        Dim i As Integer = 0
        Dim resp As OleDbDataReader
        Try
            Conexion = New OleDbConnection(ConStr)
            cmd.Connection = Conexion
            cmd.CommandText = SqlStr

            If Conexion.State = ConnectionState.Open Then Conexion.Close()
            Conexion.Open()
            resp = cmd.ExecuteReader()
            If resp.HasRows Then
                While resp.Read()
                    Application.DoEvents()
                    ' The array grows by one element per row, and existing elements are copied
                    ' each time. If no rows come back, Resp_Query is left exactly as the caller
                    ' passed it.
                    ReDim Preserve Resp_Query(i)
                    Resp_Query(i) = New Class_Descargados
                    Resp_Query(i).idDoc = resp.GetValue(0)
                    Resp_Query(i).RFC_Recep = resp.GetValue(1)
                    Resp_Query(i).Formato = resp.GetValue(2)
                    Resp_Query(i).ROrigen = resp.GetValue(3)
                    Resp_Query(i).RDestino = resp.GetValue(4)
                    Resp_Query(i).Nombre_N = resp.GetValue(5)
                    i = i + 1
                End While
            End If
            ' Last index, not a count: three rows give 2 and no rows give -1. A loop from 0 to
            ' T_Registros therefore covers every row and runs zero times when there are none.
            T_Registros = i - 1
            Resultado = True
            Msg = ""
            resp.Close()
            If Conexion.State = ConnectionState.Open Then Conexion.Close()
        Catch ex As Exception
            ' Reference-type locals start as Nothing in VB. These checks therefore hold even when
            ' the failure came before resp or Conexion was assigned.
            If Not resp Is Nothing Then resp.Close()
            If Not Conexion Is Nothing AndAlso Conexion.State = ConnectionState.Open Then Conexion.Close()
            T_Registros = i - 1
            Resultado = False
            Msg = ex.Message
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' Same reading pattern as EjecutaQueryNoDescargados, filling Class_Actualizar_Descargados from
    ''' columns 0 to 4. T_Registros is again the last index, or -1 for no rows.
    ''' </summary>
    Public Shared Function EjecutaQuerySelectActualiza(ByVal SqlStr As String, ByRef Resp_Query() As Class_Actualizar_Descargados, ByRef T_Registros As Integer, ByRef Msg As String) As Boolean
        Dim Resultado As Boolean = False
        Dim cmd As New OleDbCommand
        Dim Conexion As OleDbConnection = Nothing
        Dim i As Integer = 0
        Dim resp As OleDbDataReader = Nothing
        Try
            Conexion = New OleDbConnection(ConStr)
            cmd.Connection = Conexion
            cmd.CommandText = SqlStr

            If Conexion.State = ConnectionState.Open Then Conexion.Close()
            Conexion.Open()
            resp = cmd.ExecuteReader()
            If resp.HasRows Then
                While resp.Read()
                    Application.DoEvents()
                    ReDim Preserve Resp_Query(i)
                    Resp_Query(i) = New Class_Actualizar_Descargados
                    Resp_Query(i).IDDoc = resp.GetValue(0)
                    Resp_Query(i).RFC_ReceptorD = resp.GetValue(1)
                    Resp_Query(i).FormatoD = resp.GetValue(2)
                    Resp_Query(i).PathD = resp.GetValue(3)
                    Resp_Query(i).NombreF = resp.GetValue(4)
                    i = i + 1
                End While
            End If
            T_Registros = i - 1
            Resultado = True
            Msg = ""
            resp.Close()
            If Conexion.State = ConnectionState.Open Then Conexion.Close()
        Catch ex As Exception
            If Not resp Is Nothing Then resp.Close()
            If Not Conexion Is Nothing AndAlso Conexion.State = ConnectionState.Open Then Conexion.Close()
            T_Registros = i - 1
            Resultado = False
            Msg = ex.Message
        End Try
        Return Resultado
    End Function
    ''' <summary>
    ''' Same pattern again, reading three columns into Class_Actualizar_DescargadosNo. T_Registros
    ''' is the last index.
    ''' </summary>
    Public Shared Function EjecutaQuerySelectActualizaNo(ByVal SqlStr As String, ByRef Resp_Query() As Class_Actualizar_DescargadosNo, ByRef T_Registros As Integer, ByRef Msg As String) As Boolean
        Dim Resultado As Boolean = False
        Dim cmd As New OleDbCommand
        Dim Conexion As OleDbConnection
        Dim i As Integer = 0
        Dim resp As OleDbDataReader
        Try
            Conexion = New OleDbConnection(ConStr)
            cmd.Connection = Conexion
            cmd.CommandText = SqlStr

            If Conexion.State = ConnectionState.Open Then Conexion.Close()
            Conexion.Open()
            resp = cmd.ExecuteReader()
            If resp.HasRows Then
                While resp.Read()
                    Application.DoEvents()
                    ReDim Preserve Resp_Query(i)
                    Resp_Query(i) = New Class_Actualizar_DescargadosNo
                    Resp_Query(i).IDDoc = resp.GetValue(0)
                    Resp_Query(i).RFC_ReceptorD = resp.GetValue(1)
                    Resp_Query(i).FormatoD = resp.GetValue(2)
                    i = i + 1
                End While
            End If
            T_Registros = i - 1
            Resultado = True
            Msg = ""
            resp.Close()
            If Conexion.State = ConnectionState.Open Then Conexion.Close()
        Catch ex As Exception
            If Not resp Is Nothing Then resp.Close()
            If Not Conexion Is Nothing AndAlso Conexion.State = ConnectionState.Open Then Conexion.Close()
            T_Registros = i - 1
            Resultado = False
            Msg = ex.Message
        End Try
        Return Resultado
    End Function


    Public Shared Function Guardando_Respuesta_WS_BD(ByRef MSg As String) As Boolean
        Try

        Catch ex As Exception
            MSg = ex.Message
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Called while Class_DB's shared fields initialize, and an exception escaping here would make
    ''' the whole class unusable. Any failure reading configuration, like a missing or empty BD
    ''' setting, therefore falls back to Cfd_Total.
    ''' </summary>
    Private Shared Function LeerNombreBD() As String
        Dim BDName As String = String.Empty
        Try
            BDName = ConfigurationManager.AppSettings("BD")
            If String.IsNullOrEmpty(BDName) Then
                BDName = "Cfd_Total"
            End If
        Catch ex As Exception
            BDName = "Cfd_Total"
        End Try
        Return BDName
    End Function
End Class
