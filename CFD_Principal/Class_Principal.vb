''' <summary>
''' Keeps the application's run state as a single integer line in a text file in the startup folder,
''' and turns that state into a status text, an icon and three shared flags. Leer_Estatus calls
''' Escribir_Estatus when the file is missing, so the first read creates the file with the stopped
''' state. It also holds daily log writers, file and folder helpers, a list box logger, a purge of
''' old files by date, a date sort for a 2-D string array and a text accumulator. Most helpers
''' report failure through a Boolean result and, where they have one, a ByRef message instead of
''' throwing.
''' </summary>
Public Class Class_Principal
    ''' <summary>
    ''' File name of the state file. It is always joined to Path_Form_P with a backslash.
    ''' </summary>
    Public Const Name_Status As String = "Status.Config"
    ''' <summary>
    ''' Shared and writable, so assigning it moves the state file for every later read and write.
    ''' </summary>
    Public Shared Path_Form_P As String = Application.StartupPath
    ''' <summary>
    ''' Status is output only. When the file is missing, Status becomes Detenido and the result is
    ''' whatever Escribir_Estatus returns. Msge is touched only on failure or on a blank line.
    ''' </summary>
    Public Shared Function Leer_Estatus(ByRef Status As Integer, ByRef Msge As String) As Boolean

        Dim cadena As String = ""

        Try

            If System.IO.File.Exists(Path_Form_P & "\" & Name_Status) = False Then
                Status = Status_App.Detenido
                If Escribir_Estatus(Status, Msge) = False Then
                    Return False
                Else
                    Return True
                End If
            End If

            ' File number 3 is fixed, so this must not run while another open uses number 3.
            FileOpen(3, Path_Form_P & "\" & Name_Status, OpenMode.Input)
            ' Every line is read and the last one wins. A file holding "1" and then an empty line
            ' ends with Detenido and a message, but still returns True.
            Do While Not EOF(3)
                cadena = LineInput(3)
                If cadena = "" Then
                    Status = Status_App.Detenido
                    Msge = "Error al leer el estatus de la aplicación se le asigna detenido. "
                Else
                    ' Implicit String to Integer conversion. Non-numeric text throws, which lands
                    ' in the Catch and returns False.
                    Status = cadena
                End If
            Loop
            FileClose(3)

        Catch ex As Exception
            FileClose(3)
            Msge = "Error al leer estatus de la aplicación " & ex.Message
            Return False
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Deleting first and then appending leaves the file with exactly one line, the value
    ''' Leer_Estatus converts back. Status is ByVal, so on failure only Merr changes.
    ''' </summary>
    Public Shared Function Escribir_Estatus(ByVal Status As Integer, ByRef Merr As String) As Boolean

        Try
            If System.IO.File.Exists(Path_Form_P & "\" & Name_Status) = True Then
                System.IO.File.Delete(Path_Form_P & "\" & Name_Status)
            End If

            FileOpen(4, Path_Form_P & "\" & Name_Status, OpenMode.Append)
            PrintLine(4, Status)
            FileClose(4)

        Catch ex As Exception
            FileClose(4)
            Merr = Error_Estatus & ex.Message
            Return False
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Maps a state to a text, an icon and one flag. Every configuration-error state and Invalid
    ''' also raise Bandera_Stop. A status matching no Case leaves nombre_icono empty, so the Icon
    ''' constructor throws and the Catch fallback runs with all three flags False.
    ''' </summary>
    Public Shared Function Icono_txt_status_Mostrar(ByVal Status As Integer, ByRef Txt_Status As String, ByRef Msg As String, ByRef icono As System.Drawing.Icon) As Boolean

        Dim nombre_icono As String = ""

        Dim msge_ As String = "Configuración invalida "
        Try

            ' Clearing all three first means a matched state ends with exactly one flag True.
            Bandera_Star = False
            Bandera_Stop = False
            Bandera_Pause = False
            Select Case Status
                Case Status_App.Detenido
                    nombre_icono = "Inactivo.ico"
                    Txt_Status = "Detenido..."
                    Bandera_Stop = True
                Case Status_App.Activo
                    nombre_icono = "Activo.ico"
                    Txt_Status = "Ejecutando..."
                    Bandera_Star = True
                Case Status_App.Pausa
                    nombre_icono = "Pausa.ico"
                    Txt_Status = "Pausado..."
                    Bandera_Pause = True
                Case Status_App.Config_General
                    nombre_icono = "Error.ico"
                    Txt_Status = msge_ & " (general)"
                    Bandera_Stop = True
                Case Status_App.Config_Usuario
                    nombre_icono = "Error.ico"
                    Txt_Status = msge_ & " (configuración usuario)"
                    Bandera_Stop = True
                Case Status_App.Config_Email
                    nombre_icono = "Error.ico"
                    Txt_Status = msge_ & " e-mail"
                    Bandera_Stop = True
                Case Status_App.Invalid
                    nombre_icono = "Error.ico"
                    Txt_Status = msge_
                    Bandera_Stop = True
            End Select

            ' The icon name is relative, so it resolves against the current directory, not
            ' Path_Form_P.
            icono = New System.Drawing.Icon(nombre_icono)

            Return True

        Catch ex As Exception
            ' If loading Error.ico also fails here, that exception leaves the function.
            Msg = "Error icono mostrar " & ex.Message
            nombre_icono = "Error.ico"
            Txt_Status = msge_
            icono = New System.Drawing.Icon(nombre_icono)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Blocks the calling thread and only then pumps messages once. Seg = 3 waits 3000 ms, and Seg
    ''' = 0 just pumps. Seg above 2147483 overflows the Integer product, and a negative Seg gives an
    ''' invalid timeout. Both are caught and return False.
    ''' </summary>
    Public Shared Function Sleep(ByVal Seg As Integer) As Boolean
        Try
            System.Threading.Thread.Sleep(Seg * 1000)
            Application.DoEvents()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Writes one line to a file named by day, month and four-digit year, so each day gets its own
    ''' file. The line is the time followed by the six fields, all joined by Sep_Log.
    ''' </summary>
    Public Shared Function Log_App(ByVal Perfil As String, ByVal Accion As String, ByVal Archivo As String, ByVal Referencias As String, ByVal Status As String, ByVal Mensaje As String) As Boolean
        Try
            Dim Log_Name As String = ""
            Dim linea As String = ""
            linea = Perfil & Sep_Log & Accion & Sep_Log & Archivo & Sep_Log & Referencias & Sep_Log & Status & Sep_Log & Mensaje
            ' The Boolean is ignored. If the folder cannot be made, FileOpen throws and the
            ' function returns False.
            CreaEstaCarpeta(PathLog_App)
            Log_Name = Format(Now, "ddMMyyyy") & ".log"
            FileOpen(52, PathLog_App & "\" & Log_Name, OpenMode.Append)
            ' hh is a 12-hour clock, so 1 AM and 1 PM lines differ only in the tt marker.
            PrintLine(52, Format(Now, "hh:mm:ss tt") & Sep_Log & linea)
            FileClose(52)
        Catch ex As Exception
            FileClose(52)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Same layout and naming as Log_App, but written under Path_Log_Descarga.
    ''' </summary>
    Public Shared Function Log_Descarga(ByVal Perfil As String, ByVal Accion As String, ByVal Archivo As String, ByVal Referencias As String, ByVal Status As String, ByVal Mensaje As String) As Boolean
        Try
            Dim Log_Name As String = ""
            Dim linea As String = ""
            linea = Perfil & Sep_Log & Accion & Sep_Log & Archivo & Sep_Log & Referencias & Sep_Log & Status & Sep_Log & Mensaje
            CreaEstaCarpeta(Path_Log_Descarga)
            Log_Name = Format(Now, "ddMMyyyy") & ".log"
            ' This uses file number 52, the same as Log_App. Each function closes the number
            ' before returning, also when the write failed.
            FileOpen(52, Path_Log_Descarga & "\" & Log_Name, OpenMode.Append)
            PrintLine(52, Format(Now, "hh:mm:ss tt") & Sep_Log & linea)
            FileClose(52)
        Catch ex As Exception
            FileClose(52)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Also creates any missing parent folders. Any exception, such as one from an invalid path,
    ''' gives False.
    ''' </summary>
    Public Shared Function CreaEstaCarpeta(ByVal RutaCarpeta As String) As Boolean

        Try
            If My.Computer.FileSystem.DirectoryExists(RutaCarpeta) = False Then
                My.Computer.FileSystem.CreateDirectory(RutaCarpeta)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Folder and name are joined with no separator, so Path_File must end with a backslash. A file
    ''' that is already absent still returns True.
    ''' </summary>
    Public Shared Function EliminarArchivos(ByVal Path_File As String, ByVal Name_File As String, ByRef msg As String) As Boolean
        Try

            If System.IO.File.Exists(Path_File & Name_File) Then
                System.IO.File.Delete(Path_File & Name_File)
            End If

            Return True

        Catch ex As Exception
            msg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same joining rule as EliminarArchivos for both paths. A missing source still returns True,
    ''' with Msg explaining it, so callers must check Msg for "Ok" and not only the result.
    ''' </summary>
    Public Shared Function MueveArchivo(ByVal RutaOrigen As String, ByVal Archivo As String, ByVal RutaDestino As String, ByVal ArchivoDestino As String, ByRef Msg As String) As Boolean

        Try

            If System.IO.File.Exists(RutaOrigen & Archivo) Then
                If System.IO.File.Exists(RutaDestino & ArchivoDestino) Then
                    ' Rename throws when the target exists, so the old destination is removed
                    ' first.
                    System.IO.File.Delete(RutaDestino & ArchivoDestino)
                    Rename(RutaOrigen & Archivo, RutaDestino & ArchivoDestino)
                Else
                    Rename(RutaOrigen & Archivo, RutaDestino & ArchivoDestino)
                End If

                Msg = "Ok"
            Else
                Msg = "No existe " & Archivo & " de " & RutaOrigen & " a " & RutaDestino & " Nombre del Archivo " & ArchivoDestino
            End If

            Return True
        Catch ex As Exception
            Msg = Archivo & " de " & RutaOrigen & " a " & RutaDestino & ArchivoDestino & " " & ex.Message & " " & ex.Source & " " & ex.ToString
            Return False
        End Try
    End Function
    ''' <summary>
    ''' peso is set only when the file exists. Otherwise it keeps its prior value and the result is
    ''' False. The + operator here joins strings just as &amp; does.
    ''' </summary>
    Public Shared Function Info_file(ByVal RutaCarpeta As String, ByVal Archivo As String, ByRef peso As Long, ByRef MsgE As String) As Boolean

        Try


            Dim info_sfile As System.IO.FileInfo
            If System.IO.File.Exists(RutaCarpeta + Archivo) Then
                info_sfile = My.Computer.FileSystem.GetFileInfo(RutaCarpeta + Archivo)
                peso = info_sfile.Length
                Return True
            Else
                MsgE = "El archivo no fue descargado "
                Return False
            End If

        Catch ex As Exception
            MsgE = "Error al Obtener informacion del Archivo " & RutaCarpeta & Archivo & ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Appends a timestamped entry and selects the new last item, which scrolls the list to it.
    ''' </summary>
    Public Shared Function VerInfo(ByVal i As Integer, ByVal ListBox1 As ListBox, ByVal Valor As String) As Boolean
        Try
            Dim Hora As String = Format(Now, "hh:mm:ss tt")

            ListBox1.ForeColor = Color.Black


            ListBox1.Items.Add(Hora & "  " & Valor)
            ListBox1.SelectedIndex = ListBox1.Items.Count - 1

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Deletes files directly in path, not in subfolders, whose last-write day is strictly before
    ''' today minus dias. With dias = 7, a file written eight days ago is deleted and one written
    ''' seven days ago is kept. An exception stops the loop, and files already deleted stay deleted.
    ''' </summary>
    Public Shared Function Depurar_log(ByVal path As String, ByVal dias As Integer, ByRef Msg As String) As Boolean

        Try
            Dim Carpeta As New System.IO.DirectoryInfo(path)
            Dim aArchivos() As System.IO.FileInfo = Carpeta.GetFiles
            Dim lIndice As Integer = Nothing
            Dim dfecha As Date
            Dim fechacarpeta As Date

            ' Formatting to text and assigning back to a Date drops the time, so the comparison is
            ' by calendar day.
            fechacarpeta = Format(DateAdd(DateInterval.Day, dias * -1, Now), "yyyy/MM/dd")


            ' Same test as Length = 0, so an empty folder returns at once.
            If -1 = aArchivos.Length - 1 Then
                Return True
            End If


            For lIndice = 0 To aArchivos.Length - 1
                Application.DoEvents()
                dfecha = Format(aArchivos(lIndice).LastWriteTime, "yyyy/MM/dd")
                If dfecha < fechacarpeta Then
                    System.IO.File.Delete(path & "\" & aArchivos(lIndice).Name)
                End If
            Next

            Return True
        Catch ex As Exception
            Msg = "Error depurar log " & ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' This is an instance method, unlike the rest, so it needs an object. Rows run along the
    ''' second dimension, and cols and rows are highest indices, not counts. It sorts rows ascending
    ''' by CDate of column SortByColumn with swap-in-place selection. Dates d3, d1, d2 become d1,
    ''' d3, d2 after pass 0 and d1, d2, d3 after pass 1. A value CDate rejects returns False with
    ''' the array partly sorted.
    ''' </summary>
    Public Function SortArray(ByVal cols As Integer, ByVal rows As Integer, ByRef A2(,) As String, ByVal SortByColumn As Integer) As Boolean
        Try
            Dim iteration As Integer
            Dim iteration2 As Integer
            Dim sX As String
            Dim checkAgainst As String
            Dim tempArray() As String


            'Loop through each row to check for row placement
            For iteration = 0 To rows
                'pick the value we want to check all rows against
                'default it to the first row in the iteration we are on
                sX = A2(SortByColumn, iteration)

                'loop through all the rows after the one we are on
                'below the current row look for the lower date
                'this loop will search all the rows below it to try and
                'find one that is of the lowest date and needs to be placed before
                'the current row
                For iteration2 = iteration + 1 To rows
                    'value to compare against the current row
                    checkAgainst = A2(SortByColumn, iteration2)

                    'by changing < to > in this next statement
                    'you will reverse the sort
                    If CDate(checkAgainst) < CDate(sX) Then
                        'we found a date that needs to be before the current row
                        'redim our temporary array to hold an entire row of data
                        ReDim tempArray(cols)

                        'loop through all the columns and make a backup of the current
                        'row we are on (the higher date)
                        For c = 0 To cols
                            tempArray(c) = A2(c, iteration)
                        Next

                        'now replace the row the date we found for the
                        'current row (a lower date)
                        For c = 0 To cols
                            A2(c, iteration) = A2(c, iteration2)
                        Next

                        'loop back through and copy our backup row to
                        'the row the lower date was found at
                        For c = 0 To cols
                            A2(c, iteration2) = tempArray(c)
                        Next

                        'update the sX variable to our new date
                        'so we can keep checking for the lowest date
                        'by starting at our current loop position
                        sX = A2(SortByColumn, iteration)
                    End If
                Next
            Next
            ' Only reached when every compared value converted.
            Return True
        Catch ex As Exception
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Builds up text in cadena1 across calls until something clears it, and returns the whole text
    ''' each time. The separator is LF then CR, so "a" followed by "b" gives "a", vbLf, vbCr, "b".
    ''' </summary>
    Public Shared Function AcumularEmail(ByVal lineaerrorf As String) As String
        If cadena1 = "" Then
            cadena1 = lineaerrorf
        Else
            cadena1 = cadena1 & vbLf & vbCr & lineaerrorf
        End If
        Return cadena1
    End Function
End Class
''' <summary>
''' Field holder for one document. Monto stays text, and Formato is Nothing until a
''' ClassFormato_cliente is assigned.
''' </summary>
Public Class ClassContenido_Cliente
    Public IdDocto As String
    Public Serie As String
    Public Folio As String
    Public RFC_Receptor As String
    Public RFC_Emisor As String
    Public NoEmisor As String
    Public Formato As ClassFormato_cliente
    Public FechaDocto As DateTime
    Public FechaProceso As DateTime
    Public Monto As String
    Public TipoTransaccion As String
    Public TipoEnvio As String
    Public Referencia As String
    Public Comentario As String
    Public Comentario2 As String
End Class
''' <summary>
''' Holds an enable flag plus the domain, user and password strings for a proxy.
''' </summary>
Public Class CredencialesProxy
    Public habilitado As Boolean
    Public dominio As String
    Public usuario As String
    Public password As String
End Class
''' <summary>
''' One Boolean per output format.
''' </summary>
Public Class ClassFormato_cliente
    Public Pdf As Boolean
    Public xml As Boolean
    Public txt As Boolean
    Public txt_c As Boolean
End Class
''' <summary>
''' This class and the next two share the same four fields but are separate types, so values must be
''' copied field by field between them.
''' </summary>
Public Class Class_Lista_DescargadosBD
    Public Formato As String
    Public IdDocumento As String
    Public RFC_Receptor As String
    Public RFC_Emisor As String
End Class
Public Class Class_Lista_DescargadosB
    Public Formato As String
    Public IdDocumento As String
    Public RFC_Receptor As String
    Public RFC_Emisor As String
End Class
Public Class Class_Lista_DescargadosNO
    Public Formato As String
    Public IdDocumento As String
    Public RFC_Receptor As String
    Public RFC_Emisor As String
End Class
