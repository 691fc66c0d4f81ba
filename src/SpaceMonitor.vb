''' <summary>
''' Keeps the dtParticiones table in step with the machine's drives and passes each drive's space
''' alerts on to its owner. ConstruyeTablaParticiones creates the table's columns if the table is
''' missing, fills it, and then tells the owner form through EjecutarDespuesDMeterFilas. The timer
''' from IniciarTemporizador repeats only the fill and the form call every 30 seconds. Each fill
''' rebuilds colDrives from My.Computer.FileSystem.Drives, checks space on each CDrive, and updates
''' or adds the row whose EsAcUnidad matches its root directory. It then deletes rows for roots it
''' did not see. The fill reads dtParticiones but does not create it, so the table must exist before
''' the first tick.
''' </summary>
Public Class SpaceMonitor
    Private colPersonas As New Collection
    ''' <summary>
    ''' Holds one CDrive per drive, keyed by CDrive.Key, and is cleared and refilled on every fill.
    ''' ObtDrive finds an entry only when the string it is given equals that key.
    ''' </summary>
    Private colDrives As Collection

    ''' <summary>
    ''' Owner form, called after every fill so it can react to the refreshed rows.
    ''' </summary>
    Private Formu As frmParticionesDDisco


    ''' <summary>
    ''' Declared WithEvents so the Handles clause on tmrTemporizador_Tick attaches once
    ''' IniciarTemporizador assigns the timer.
    ''' </summary>
    Private WithEvents tmrTemporizador As System.Windows.Forms.Timer = Nothing

    ''' <summary>
    ''' Has the same signature as CDrive.Alerta, so Alerta_CDrive can pass the arguments on
    ''' unchanged.
    ''' </summary>
    Public Event Alerta(Origen As CDrive.cdOrigenAlerta, ResultadoChequeoDeEspacio As CDrive.ecdResultadoChequedoDEspacio, Alerta As String, DirectorioRaiz As String)


    Public Sub New(ByRef Dueno As Form)
        Me.Formu = CType(Dueno, frmParticionesDDisco)
    End Sub

    ''' <summary>
    ''' Reports False while the timer has not yet been created.
    ''' </summary>
    Public ReadOnly Property TemporizadorEstaActivo As Boolean
        Get
            If (tmrTemporizador Is Nothing) Then
                Return False
            End If
            Return Me.tmrTemporizador.Enabled
        End Get
    End Property

    ''' <summary>
    ''' ArmarTablaDParticiones is called without VolverACrear, so a later call keeps the existing
    ''' table and its rows and only refreshes them.
    ''' </summary>
    Public Sub ConstruyeTablaParticiones()
        ArmarTablaDParticiones() '<------------------------------------------------------ Construir tablas del modelo MVC
        MeterFilasATablaParticiones() '<-------------------------------------------- Meter los datos del a tabla del modelo MVC
        Me.Formu.EjecutarDespuesDMeterFilas()
    End Sub

    Public Sub IniciarTemporizador()
        ' The existing timer is reused, so calling this again only resets the interval and enables
        ' the timer.
        If (tmrTemporizador Is Nothing) Then tmrTemporizador = New System.Windows.Forms.Timer()

        With Me.tmrTemporizador
            ' 1000 * 30 = 30,000 ms, so each tick comes 30 seconds after the last.
            .Interval = 1000 * 30
            .Enabled = True
        End With
    End Sub

    Public Sub DetenerTemporizador()
        Me.tmrTemporizador.Enabled = False
    End Sub



    Public Function ObtDrive(UnidadRaiz As String) As CDrive
        Try
            ' Collection throws when the key is absent, and the access also fails before the first
            ' fill while colDrives is Nothing. Both cases return Nothing.
            Return CType(colDrives(UnidadRaiz), CDrive)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function



    Private Sub ArmarTablaDParticiones(Optional ByRef VolverACrear As Boolean = False)
        ' The old table is disposed and rebuilt only when VolverACrear is True. Otherwise an
        ' existing table keeps its columns and rows.
        If (VolverACrear Or dtParticiones Is Nothing) Then
            If (dtParticiones IsNot Nothing) Then
                dtParticiones.Dispose()
                dtParticiones = Nothing
            End If

            dtParticiones = New DataTable()
            With dtParticiones
                .Columns.Add("EsAcUnidad", System.Type.GetType("System.String")) '<------- Las propiedades que tienen ES AC    :  Propiedades Que de plano las guarda LA CLASE MODELO
                .Columns.Add("EsAcNombre", System.Type.GetType("System.String"))
                .Columns.Add("EsAcTamanio", System.Type.GetType("System.Int64"))
                .Columns.Add("EsAcTamanioFormateado", System.Type.GetType("System.String"))
                .Columns.Add("EsAcPorcentajeOcupado", System.Type.GetType("System.Single"))
                .Columns.Add("EsAcPorcentajeLibre", System.Type.GetType("System.Single"))
                .Columns.Add("EsAcNumeroDeSerie", System.Type.GetType("System.String"))

                .Columns.Add("EsPaAlPorcentajeLLeno", System.Type.GetType("System.Single")) '<------- Las propiedades que tienen ES PA , para Poblar, Son Propiedades que parte vienen del MODELO y parte de la VISTA

                .Columns.Add("EsPaAlMonitoreando", System.Type.GetType("System.Boolean"))
                .Columns.Add("EstaLista", System.Type.GetType("System.Boolean"))
                .Columns.Add("EsPaAlertarEspacioLibre", System.Type.GetType("System.String"))
                .Columns.Add("Alertado", System.Type.GetType("System.Boolean"))
            End With
        End If

    End Sub


    Private Sub MeterFilasATablaParticiones()
        '________________________________________________________________________________
        'Genera las colecciones de unidades a manejar
        '
        '________________________________________________________________________________
        CDrive.GenerarArreglosDUnidadesMonitoreadas(True)
        ' Every fill creates new CDrive objects, so the space figures and alert state come from
        ' this pass.
        CrearColeccionDCDrives()

        '(Crear una coleccion con los DRIVE que NO existan (en la tabla)
        '    y meter la fila que tenemos , i.e Llenar la tabla
        Dim RegistrosQueSiGeneraDriveEnDisco(colDrives.Count - 1) As String
        Dim Fila As DataRow
        Dim i As Integer = 0
        Dim bolAgregarFilaANueva As Boolean
        For Each DDrive As CDrive In colDrives
            With DDrive
                ' Space is checked first so that the values copied below are current.
                .ChecaEspacioEnDisco()

                ' Each drive is matched by its root directory, so it keeps the same row across
                ' fills. A new row is made only when no row matches.
                Dim FilaEncontrada() As DataRow = dtParticiones.Select("EsAcUnidad='" & .DirectorioRaiz & "'")
                If (FilaEncontrada.Length = 0) Then
                    Fila = dtParticiones.NewRow()
                    bolAgregarFilaANueva = True
                Else
                    Fila = FilaEncontrada(0)
                    bolAgregarFilaANueva = False
                End If

                Fila("EsAcUnidad") = .DirectorioRaiz
                Fila("EsAcNombre") = .EtiquetaDeVolumen
                Fila("EsAcTamanio") = .TamanioTotal
                Fila("EsAcTamanioFormateado") = .TamanioTotalFormateado
                Fila("EsAcPorcentajeOcupado") = .PorcentajeTotalDeEspacioOcupado
                Fila("EsAcPorcentajeLibre") = .PorcentajeTotalDeEspacioLibre
                Fila("EsAcNumeroDeSerie") = .NumeroDeSerieActual

                ' A threshold of zero or less is not copied. An existing row keeps its earlier
                ' value, and a new row leaves the cell empty.
                If (.PorcentajeOcupadoPAlertar > 0) Then
                    Fila("EsPaAlPorcentajeLLeno") = .PorcentajeOcupadoPAlertar
                End If

                Fila("EsPaAlMonitoreando") = .MeEstanMonitoreando
                Fila("EstaLista") = .EstaListo

                ' A zero threshold shows a blank. Otherwise the free bytes that CDrive computes
                ' for that threshold are formatted and followed by " libres".
                If (.PorcentajeOcupadoPAlertar = 0) Then
                    Fila("EsPaAlertarEspacioLibre") = ""
                Else
                    Fila("EsPaAlertarEspacioLibre") = FormatearTamanioBytes(CDrive.ObtenerBytesLibresPPorcentajeDOcupacion(.TamanioTotal, .PorcentajeOcupadoPAlertar)) & " libres"
                End If

                ' True only when the last check returned ecdrcdeFaltaEspacio.
                Fila("Alertado") = (.EstadoChequeo = CDrive.ecdResultadoChequedoDEspacio.ecdrcdeFaltaEspacio)

                ' A new row is added only after all its cells are set.
                If (bolAgregarFilaANueva) Then
                    dtParticiones.Rows.Add(Fila)
                End If

                RegistrosQueSiGeneraDriveEnDisco(i) = .DirectorioRaiz
                i += 1
            End With


        Next

        ' Commits the adds and edits, so the removals below delete rows outright.
        dtParticiones.AcceptChanges()

        '(Eliminar las filas  que ya no existan (en la tabla) que ya no esten generando Drives en el Disco
        For i = dtParticiones.Rows.Count - 1 To 0 Step -1
            ' A row stays only if its unit was recorded in this pass, which drops drives that
            ' vanished or failed to load.
            If (Not RegistrosQueSiGeneraDriveEnDisco.Contains(dtParticiones.Rows(i)("EsAcUnidad"))) Then
                dtParticiones.Rows.RemoveAt(i)
            End If
        Next

        dtParticiones.AcceptChanges()
        '________________________________________________________________________________

    End Sub

    Private Sub CrearColeccionDCDrives()
        If (colDrives Is Nothing) Then
            colDrives = New Collection
        Else
            colDrives.Clear()
        End If


        Dim DDrive As CDrive
        For Each Drive As System.IO.DriveInfo In My.Computer.FileSystem.Drives
            ' A drive whose CDrive fails to build, or whose key is already in the collection, is
            ' reported through AgregarAlerta and left out. That drive gets no row this pass.
            Try
                DDrive = New CDrive(Drive)
                AddHandler DDrive.Alerta, AddressOf Alerta_CDrive
                colDrives.Add(DDrive, DDrive.Key, Nothing, Nothing)
            Catch ex As Exception
                AgregarAlerta(ex.ToString, "", TypeName(Me), True)
            End Try
        Next
    End Sub

    Private Sub Alerta_CDrive(Origen As CDrive.cdOrigenAlerta, ResultadoChequeoDeEspacio As CDrive.ecdResultadoChequedoDEspacio, Alerta As String, DirectorioRaiz As String)
        ' Passes the alert on unchanged so the owner subscribes to this class instead of to each
        ' CDrive.
        RaiseEvent Alerta(Origen, ResultadoChequeoDeEspacio, Alerta, DirectorioRaiz)
    End Sub

    Private Sub tmrTemporizador_Tick(sender As Object, e As EventArgs) Handles tmrTemporizador.Tick
        ' On an error the fill is reported through AgregarAlerta and the tick ends. The timer
        ' stays enabled, so the next tick tries again.
        On Error GoTo L1
        MeterFilasATablaParticiones() '<-------------------------------------------- Meter los datos del a tabla del modelo MVC
        Me.Formu.EjecutarDespuesDMeterFilas()
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number.ToString, Me, True)
        Resume L0
    End Sub

End Class
