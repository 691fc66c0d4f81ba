Imports System.IO

''' <summary>
''' Wraps one DriveInfo. Name, readiness, root and type are read once here, while label and sizes
''' are re-read on each space check. GenerarArreglosDUnidadesMonitoreadas must run before any
''' instance is built, because the constructor reads the shared arrays.
''' </summary>
Public Class CDrive
    Enum cdOrigenAlerta
        cdoaChequeoDEspacio = 1
        cdoaNumeroDeSerie = 2
        cdoaYaNoExisteLaUnidadPMonitorear = 3
    End Enum

    ''' <summary>
    ''' These values are stored by number in the settings string UniAMonUltEstadoMon, so renumbering
    ''' them changes how saved states are read back.
    ''' </summary>
    Enum ecdResultadoChequedoDEspacio
        ecdrcdeNoEsChequeo = -1
        ecdrcdeChequeoSinRealizar = 0
        ecdrcdeFaltaEspacio = 1
        ecdrcdeTodoBien = 2
    End Enum
    ''' <summary>
    ''' Raised only from Alertar, and only when a message was built.
    ''' </summary>
    Public Event Alerta(ByVal Origen As cdOrigenAlerta, _
                        ByVal ResultadoChequeoDeEspacio As ecdResultadoChequedoDEspacio, _
                        ByVal Alerta As String, _
                        ByVal DirectorioRaiz As String)
    Private strNombre As String  ' Yo: El nombre de nuestra unidad
    Private bolEstaListo As Boolean 'Yo: Obtiene un valor que indica si un commandDrive está listo.
    Private strDirectorioRaiz As String 'Yo: Obtiene la raíz del directorio de un attached drive.
    Private strEtiquetaDeVolumen As String  'Yo: Obtiene o establece la etiqueta de volumen de drive
    Private lngTotalDeEspacioLibre As Long 'Yo: Obtiene la cantidad total de espacio disponible en attached drive, en bytes.
    Private lngTamanioTotal As Long 'Yo: obtiene el tamaño total de almacenenamiento en bytes.
    Private strTipo As String   'Yo: Obtinene el tipo de drive
    Private bolMeEstanMonitoreando As Boolean = False
    ''' <summary>
    ''' 0 means no space threshold, and the space check then never reports FaltaEspacio.
    ''' </summary>
    Private bytPorcentajeOcupadoPAlertar As Byte = 0
    ''' <summary>
    ''' Empty means no serial was recorded, and the serial comparison is skipped.
    ''' </summary>
    Private strNumeroSerieEnMonitoreo As String = "" 'Yo: Número de serie guardado con anterioridad para monitoreos posteriores
    Private vEstadoChequeo As ecdResultadoChequedoDEspacio  'Yo: Estado del último chequeo de espacio en disco, el cual define si hay que alertar o no.
    Private diOrigen As DriveInfo   'Yo: Nuestra fuente de información
    ''' <summary>
    ''' The four arrays are parallel: index i in each one describes the same drive. They must stay
    ''' aligned with the four comma-separated settings strings they come from.
    ''' </summary>
    Private Shared arrRutaRaiz() As String      'Yo: Arreglo estático que vive para todas las instancias
    Private Shared arrNumeroSerie() As String    'Yo: Arreglo estático que vive para todas las instancias
    Private Shared arrPorcOcupadoPAlertar() As String
    Private Shared arrUltimoEstadoChequeo() As String
    'Yo: Constructor de la clase
    Public Sub New(ByRef Origen As DriveInfo)
        'Yo: Cargamos valores en nuestras variables automáticas
        diOrigen = Origen

        'Yo: Obtenemos las propiedades básicas de la unidad
        With diOrigen
            strNombre = .Name
            ' This stays fixed after construction, while ActualizarVariablesDeEspacio asks IsReady
            ' again each time.
            bolEstaListo = .IsReady
            strDirectorioRaiz = .RootDirectory.ToString

            'Yo: Obtenemos las propiedades que requieren que la unidad esté lista
            If .IsReady Then
                ' A type is only filled in for a ready drive; otherwise it is empty.
                Select Case .DriveType
                    Case DriveType.CDRom
                        strTipo = "CD/DVD"
                    Case DriveType.Fixed
                        strTipo = "Fijo"
                    Case DriveType.Network
                        strTipo = "Unidad de red"
                    Case DriveType.NoRootDirectory
                        strTipo = "Sin directorio raíz"
                    Case DriveType.Ram
                        strTipo = "RAM"
                    Case DriveType.Removable
                        strTipo = "Extraíble"
                    Case DriveType.Unknown
                        strTipo = "Desconocido"
                    Case Else
                        strTipo = .DriveType.ToString
                End Select
            Else
                strTipo = ""
            End If
        End With

        ' Sizes are loaded before the monitoring data, so the first check already has real
        ' figures.
        ActualizarVariablesDeEspacio()

        'Yo: Chequeamos si es una unidad a monitorear
        If ObtenerArregloDRaizDUnidadesMonitoreadas.Count > 0 Then
            ' The root directory is the lookup key. The same position then selects serial,
            ' percentage and last state.
            Dim Posicion As Int16 = ObtenerPosicionDeArregloDeValorEnCadenaConSeparacion(ObtenerArregloDRaizDUnidadesMonitoreadas, ",", DirectorioRaiz)
            If Posicion > -1 Then
                bolMeEstanMonitoreando = True
                strNumeroSerieEnMonitoreo = ObtenerArregloDNumSerieDUnidadesMonitoreadas(Posicion)
                ' The stored text converts implicitly to Byte, so it must be a whole number from 0
                ' to 255.
                bytPorcentajeOcupadoPAlertar = ObtenerArregloDPorcPAlertarDUnidadesMonitoreadas(Posicion)

                'Yo: Asignamos el último estado al estadoChequeo
                CambiarEstado(ObtenerArregloDUltimoEtadoDUnidadesMonitoreadas(Posicion))

            End If
        End If
    End Sub

    ReadOnly Property Nombre() As String
        Get
            Return strNombre
        End Get
    End Property

    ReadOnly Property EstaListo() As Boolean
        Get
            Return bolEstaListo
        End Get
    End Property

    ReadOnly Property DirectorioRaiz() As String
        Get
            Return strDirectorioRaiz
        End Get
    End Property

    ReadOnly Property EtiquetaDeVolumen() As String
        Get
            Return strEtiquetaDeVolumen
        End Get
    End Property

    ReadOnly Property TotalDeEspacioLibre() As Long
        Get
            Return lngTotalDeEspacioLibre
        End Get
    End Property

    ReadOnly Property TotalDeEspacioLibreFormateado() As String
        Get
            Return FormatearTamanioBytes(TotalDeEspacioLibre)
        End Get
    End Property

    ReadOnly Property TamanioTotal() As Long
        Get
            Return lngTamanioTotal
        End Get
    End Property

    ReadOnly Property TamanioTotalFormateado() As String
        Get
            Return FormatearTamanioBytes(lngTamanioTotal)
        End Get
    End Property

    ReadOnly Property Tipo() As String
        Get
            Return strTipo
        End Get
    End Property


    ''' <summary>
    ''' Uses the cached sizes, which only the constructor and ChecarEspacioEnDisco refresh.
    ''' </summary>
    ReadOnly Property PorcentajeTotalDeEspacioOcupado() As Single
        Get
            Return CalculaPorcentajeDEspacio(TamanioTotal - TotalDeEspacioLibre, TamanioTotal)
        End Get
    End Property

    ReadOnly Property PorcentajeTotalDeEspacioLibre() As Single
        Get
            Return CalculaPorcentajeDEspacio(TotalDeEspacioLibre, TamanioTotal)
        End Get
    End Property

    ReadOnly Property Key() As String
        Get
            Return DirectorioRaiz
        End Get
    End Property

    ''' <summary>
    ''' Queried on every access, not cached.
    ''' </summary>
    ReadOnly Property NumeroDeSerieActual() As String
        Get
            Return ObtenerNumeroDSerieDDisco(DirectorioRaiz)
        End Get
    End Property

    ReadOnly Property MeEstanMonitoreando() As Boolean
        Get
            Return bolMeEstanMonitoreando
        End Get
    End Property

    ReadOnly Property PorcentajeOcupadoPAlertar() As Byte
        Get
            Return bytPorcentajeOcupadoPAlertar
        End Get
    End Property

    ReadOnly Property NumeroDeSerieEnMonitoreo() As String
        Get
            Return strNumeroSerieEnMonitoreo
        End Get
    End Property

    ReadOnly Property EstadoChequeo() As ecdResultadoChequedoDEspacio
        Get
            Return vEstadoChequeo
        End Get
    End Property

    ReadOnly Property DriveType() As DriveType
        Get
            Return diOrigen.DriveType
        End Get
    End Property

    Public Function ChecaEspacioEnDisco() As ecdResultadoChequedoDEspacio
        Return ChecarEspacioEnDisco()
    End Function

    ''' <summary>
    ''' Returns whole percentages from 0 to 100, or 0 when the total is 0. A drive that is not ready
    ''' has its sizes set to 0, so it never reaches a threshold.
    ''' </summary>
    Private Function CalculaPorcentajeDEspacio(ByRef CantidadDEspacioACalcular As Long, ByRef TamanioTotalDParticion As Long) As Single
        If TamanioTotalDParticion = 0 Then Return 0
        Dim Total As Byte
        ' CByte rounds half to even. For example, 45,000,000,000 of 100,000,000,000 gives 45, 1 of
        ' 3 gives 33, and 12.5 gives 12.
        Total = CByte(CantidadDEspacioACalcular / TamanioTotalDParticion * 100)
        Return Total
    End Function

    Private Sub ActualizarVariablesDeEspacio()
        With diOrigen
            If .IsReady Then
                strEtiquetaDeVolumen = .VolumeLabel
                lngTamanioTotal = .TotalSize
                lngTotalDeEspacioLibre = .TotalFreeSpace
            Else
                strEtiquetaDeVolumen = ""
                lngTotalDeEspacioLibre = 0
                lngTamanioTotal = 0
            End If
        End With
    End Sub

    Private Function ChecarEspacioEnDisco() As ecdResultadoChequedoDEspacio
        ' Returned when this check produced no new state, including a drive that is still full.
        ChecarEspacioEnDisco = ecdResultadoChequedoDEspacio.ecdrcdeChequeoSinRealizar
        ' The serial is read before the sizes are refreshed and is compared against the last one
        ' remembered.
        Dim NuevoNumeroSerieActual As String = NumeroDeSerieActual

        'Yo: Chequeamos si el número de serie del disco actual es diferente al número anterior
        'En ese caso alertamos
        If (NumeroDeSerieEnMonitoreo.Length > 0) And (Not (NuevoNumeroSerieActual = NumeroDeSerieEnMonitoreo)) Then
            ' Alertar replaces only the in-memory serial, so a change is reported once per
            ' instance. An empty current serial raises nothing and leaves the stored serial as it
            ' was.
            Alertar(cdOrigenAlerta.cdoaNumeroDeSerie, _
                    ecdResultadoChequedoDEspacio.ecdrcdeNoEsChequeo, _
                    NuevoNumeroSerieActual)
        End If



        'Yo: Actualizamos las variables del objeto
        ActualizarVariablesDeEspacio()

        'Yo: Comparamos el porcentaje actual de ocupación del disco contra lo que nos indica el usuario
        'En caso de que sea superior o igual al que nos dicta el usuario, alertamos
        If (PorcentajeOcupadoPAlertar > 0) And (PorcentajeTotalDeEspacioOcupado >= PorcentajeOcupadoPAlertar) Then

            ' Only the crossing into FaltaEspacio alerts. Later checks on a still-full drive stay
            ' silent.
            If EstadoChequeo <> ecdResultadoChequedoDEspacio.ecdrcdeFaltaEspacio Then
                ChecarEspacioEnDisco = ecdResultadoChequedoDEspacio.ecdrcdeFaltaEspacio

                ' Alertar stores the new state and saves the settings before raising the event.
                Alertar(cdOrigenAlerta.cdoaChequeoDEspacio, ChecarEspacioEnDisco)
            End If
        Else
            'Yo: Si el último estado de la unidad es ya algún estado que no sea el original, determinamos que ahora
            'el resultado es un disco sin problemas
            If EstadoChequeo <> ecdResultadoChequedoDEspacio.ecdrcdeChequeoSinRealizar Then
                ChecarEspacioEnDisco = ecdResultadoChequedoDEspacio.ecdrcdeTodoBien

                If EstadoChequeo = ecdResultadoChequedoDEspacio.ecdrcdeFaltaEspacio Then
                    Alertar(cdOrigenAlerta.cdoaChequeoDEspacio, ChecarEspacioEnDisco)
                Else
                    ' Rewrites the same state and saves the settings on every check below the
                    ' threshold.
                    CambiarEstado(ChecarEspacioEnDisco)

                    'Actualizamos el estado del arreglo y guardamos las selecciones
                    ActualizarUltimoEstadoDMon(DirectorioRaiz, EstadoChequeo, True)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds the message for a serial change that carries a new serial, or for a change to
    ''' FaltaEspacio. The event is raised only when a message exists.
    ''' </summary>
    Private Sub Alertar(ByVal OrigenDAlerta As cdOrigenAlerta, _
                        Optional ByVal NuevoEstadoSiAplica As ecdResultadoChequedoDEspacio = ecdResultadoChequedoDEspacio.ecdrcdeNoEsChequeo, _
                        Optional ByVal NuevoNumeroSerieSiAplica As String = "")
        Dim Mensaje As String = ""

        If (OrigenDAlerta = cdOrigenAlerta.cdoaNumeroDeSerie) And (NuevoNumeroSerieSiAplica.Length > 0) Then
            Mensaje = "El número de serie de la unidad " & DirectorioRaiz & " ha cambiado, el original era " & NumeroDeSerieEnMonitoreo & " y el actual es " & NuevoNumeroSerieSiAplica & "."
            strNumeroSerieEnMonitoreo = NuevoNumeroSerieSiAplica
        End If

        'Yo: Si el estado ha cambiado, mandamos las preguntas correspondientes
        'y actualzamos el estado actual del chequeo
        If NuevoEstadoSiAplica <> ecdResultadoChequedoDEspacio.ecdrcdeNoEsChequeo Then
            ' The state is changed first, because ActualizarUltimoEstadoDMon saves EstadoChequeo.
            CambiarEstado(NuevoEstadoSiAplica)

            'Yo: Actualizamos el último estado y guardamos los settings correspondientes
            ActualizarUltimoEstadoDMon(DirectorioRaiz, EstadoChequeo, True)

            If NuevoEstadoSiAplica = ecdResultadoChequedoDEspacio.ecdrcdeFaltaEspacio Then

                ' The figures are current because ChecarEspacioEnDisco refreshed the sizes before
                ' calling here.
                Mensaje = "El disco " & DirectorioRaiz & " está lleno. " & _
                          "La ocupación del disco ha llegado al límite indicado de " & PorcentajeOcupadoPAlertar.ToString & "% y puede ser superado en cualquier momento. " & _
                          "Tamaño total del disco: " & TamanioTotalFormateado & ", " & _
                          "espacio disponible: " & TotalDeEspacioLibreFormateado & ", " & _
                          "lleno: " & PorcentajeTotalDeEspacioOcupado.ToString & "%, " & _
                          "libre: " & PorcentajeTotalDeEspacioLibre.ToString & "%, " & _
                          "tipo de disco: " & Tipo & "."
            End If

        End If

        If Mensaje.Length > 0 Then
            ' For serial alerts the state passed is NoEsChequeo.
            RaiseEvent Alerta(OrigenDAlerta, NuevoEstadoSiAplica, Mensaje, DirectorioRaiz)
        End If
    End Sub

    Private Sub CambiarEstado(ByVal NuevoEstado As ecdResultadoChequedoDEspacio)
        vEstadoChequeo = NuevoEstado
    End Sub

    ''' <summary>
    ''' For example, 200,000,000,000 bytes at 25 gives 50,000,000,000.
    ''' </summary>
    Public Shared Function ObtenerBytesPPorcentaje(ByRef TamanioTotalDParticion As Long, _
                                                   ByRef Porcentaje As Byte) As Double
        Return (Porcentaje * TamanioTotalDParticion) / 100
    End Function

    ''' <summary>
    ''' These are the bytes left free at that occupancy. For example, 200,000,000,000 at 25 gives
    ''' 150,000,000,000, converted to Long.
    ''' </summary>
    Public Shared Function ObtenerBytesLibresPPorcentajeDOcupacion(ByRef TamanioTotalDParticion As Long, _
                                                                   ByRef Porcentaje As Byte) As Long
        Return (TamanioTotalDParticion - ObtenerBytesPPorcentaje(TamanioTotalDParticion, Porcentaje))
    End Function

    ''' <summary>
    ''' Loads only once unless Reconstruir is True. Values are split on commas, so no stored value
    ''' can contain one.
    ''' </summary>
    Public Shared Sub GenerarArreglosDUnidadesMonitoreadas(Optional ByVal Reconstruir As Boolean = False)
        If (arrRutaRaiz Is Nothing) Or (Reconstruir) Then
            arrRutaRaiz = ObtenerCadenaEnSeparacionEnArreglo(My.Settings.UniAMonRutaRaiz, ",")
            arrNumeroSerie = ObtenerCadenaEnSeparacionEnArreglo(My.Settings.UniAMonNumeroSerie, ",")
            arrPorcOcupadoPAlertar = ObtenerCadenaEnSeparacionEnArreglo(My.Settings.UniAMonPorcOupadoPAlertar, ",")
            arrUltimoEstadoChequeo = ObtenerCadenaEnSeparacionEnArreglo(My.Settings.UniAMonUltEstadoMon, ",")
        End If
    End Sub
    ''' <summary>
    ''' Returns the shared array itself, so element assignments by callers change the cache
    ''' directly.
    ''' </summary>
    Public Shared Function ObtenerArregloDRaizDUnidadesMonitoreadas() As String()
        Return arrRutaRaiz
    End Function

    Public Shared Function ObtenerArregloDNumSerieDUnidadesMonitoreadas() As String()
        Return arrNumeroSerie
    End Function

    Public Shared Function ObtenerArregloDPorcPAlertarDUnidadesMonitoreadas() As String()
        Return arrPorcOcupadoPAlertar
    End Function

    Public Shared Function ObtenerArregloDUltimoEtadoDUnidadesMonitoreadas() As String()
        Return arrUltimoEstadoChequeo
    End Function

    'Yo: Agrega o actualiza, si se encuentra presente, la información de una unidad en las variables de memoria y la guarda en los Settings
    Public Shared Sub AsignarUnaUnidadPMonitorear(ByVal RutaRaiz As String, _
                                                  ByVal NumeroDSerie As String, _
                                                  ByVal PorcOcupadoPAlertar As Byte, _
                                                  Optional ByVal UltimoEstado As ecdResultadoChequedoDEspacio = ecdResultadoChequedoDEspacio.ecdrcdeNoEsChequeo)
        'Yo: Buscamos la ubicación del en los arreglos
        Dim Posicion As Int16 = ObtenerPosicionDeArregloDeValorEnCadenaConSeparacion(ObtenerArregloDRaizDUnidadesMonitoreadas, ",", RutaRaiz)

        ' This branch adds to the settings strings and then rebuilds the shared arrays from them,
        ' so a later update does not rebuild the settings from arrays that lack the new drive. A
        ' new entry always starts with last state 0.
        If (Posicion = -1) Or (ObtenerArregloDRaizDUnidadesMonitoreadas.Count = 0) Then 'No se encontró o no se han seleccionado unidades a monitorear
            'Yo: Sumamos los valores
            My.Settings.UniAMonRutaRaiz = SumarACadenaConSeparacion(RutaRaiz, My.Settings.UniAMonRutaRaiz)
            My.Settings.UniAMonNumeroSerie = SumarACadenaConSeparacion(NumeroDSerie, My.Settings.UniAMonNumeroSerie)
            My.Settings.UniAMonPorcOupadoPAlertar = SumarACadenaConSeparacion(PorcOcupadoPAlertar.ToString, My.Settings.UniAMonPorcOupadoPAlertar)
            My.Settings.UniAMonUltEstadoMon = SumarACadenaConSeparacion(ecdResultadoChequedoDEspacio.ecdrcdeChequeoSinRealizar, My.Settings.UniAMonUltEstadoMon)
            GenerarArreglosDUnidadesMonitoreadas(True)
        Else
            'Yo: Cadenas auxiliares
            Dim Aux1 As String = "", Aux2 As String = "", Aux3 As String = ""

            'Yo: Actualizamos los valores del arreglo estático
            Dim Indice As Byte

            ' The entry is overwritten in place, then every list is rebuilt in index order so the
            ' settings strings stay aligned.
            ObtenerArregloDRaizDUnidadesMonitoreadas(Posicion) = RutaRaiz
            ObtenerArregloDNumSerieDUnidadesMonitoreadas(Posicion) = NumeroDSerie
            ObtenerArregloDPorcPAlertarDUnidadesMonitoreadas(Posicion) = PorcOcupadoPAlertar

            ' Indice is a Byte, so the loop covers at most 256 entries.
            For Indice = 0 To (ObtenerArregloDRaizDUnidadesMonitoreadas.Length - 1)
                'Yo: Reconstruimos cada una de las variables
                Aux1 = SumarACadenaConSeparacion(ObtenerArregloDRaizDUnidadesMonitoreadas(Indice), Aux1)
                Aux2 = SumarACadenaConSeparacion(ObtenerArregloDNumSerieDUnidadesMonitoreadas(Indice), Aux2)
                Aux3 = SumarACadenaConSeparacion(ObtenerArregloDPorcPAlertarDUnidadesMonitoreadas(Indice), Aux3)
            Next

            'Yo: Asignamos lo obtenido a cada uno de los valores de Settings
            My.Settings.UniAMonRutaRaiz = Aux1
            My.Settings.UniAMonNumeroSerie = Aux2
            My.Settings.UniAMonPorcOupadoPAlertar = Aux3

            'Yo: Actualizamos el último estado de la unidad
            ActualizarUltimoEstadoDMon(RutaRaiz, UltimoEstado)
        End If

        'Yo: Guardamos los settings
        My.Settings.Save()
    End Sub

    'Yo: Sustituye el último estado de un valor que dice si esta llena una partición
    Public Shared Sub ActualizarUltimoEstadoDMon(ByVal RutaRaiz As String, _
                                                 ByVal UltimoEstado As ecdResultadoChequedoDEspacio, _
                                                 Optional ByVal SaveSettings As Boolean = False)
        'Yo: Buscamos la ubicación del en los arreglos
        Dim Posicion As Int16 = ObtenerPosicionDeArregloDeValorEnCadenaConSeparacion(ObtenerArregloDRaizDUnidadesMonitoreadas, ",", RutaRaiz)

        ' An unknown root writes nothing and saves nothing.
        If Posicion >= 0 Then 'Yo: Se encontró la unidad
            'Yo: Actualizamos los valores del arreglo estático
            Dim Indice As Byte
            Dim Aux As String = ""

            ' Stored as text and read back through CambiarEstado in the constructor.
            ObtenerArregloDUltimoEtadoDUnidadesMonitoreadas(Posicion) = UltimoEstado

            For Indice = 0 To (ObtenerArregloDRaizDUnidadesMonitoreadas.Length - 1)
                'Yo: Reconstruimos la variable
                Aux = SumarACadenaConSeparacion(ObtenerArregloDUltimoEtadoDUnidadesMonitoreadas(Indice), Aux)
            Next

            'Yo: Asignamos lo obtenido a cada uno de los valores de Settings
            My.Settings.UniAMonUltEstadoMon = Aux

            'Yo: Guardamos los settings
            If SaveSettings Then My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Blanks the entry and then rebuilds the settings without blank slots. The in-memory arrays
    ''' keep the blank slot, so later positions in them do not shift until the arrays are rebuilt.
    ''' Settings are saved even when the root is not found.
    ''' </summary>
    Public Shared Sub RemoverUnaUnidadPMonitorear(ByVal RutaRaiz As String)
        'Yo: Buscamos la ubicación del en los arreglos
        Dim Posicion As Int16 = ObtenerPosicionDeArregloDeValorEnCadenaConSeparacion(ObtenerArregloDRaizDUnidadesMonitoreadas, ",", RutaRaiz)

        If Posicion >= 0 Then  'Yo: Se encontró la unidad
            'Yo: Removemos el arreglo el elemento del arreglo en cuestión
            ObtenerArregloDRaizDUnidadesMonitoreadas(Posicion) = ""
            ObtenerArregloDNumSerieDUnidadesMonitoreadas(Posicion) = ""
            ObtenerArregloDPorcPAlertarDUnidadesMonitoreadas(Posicion) = ""
            ObtenerArregloDUltimoEtadoDUnidadesMonitoreadas(Posicion) = ""

            'Cadenas auxiliares
            Dim CadenaRutaRaiz As String = "", CadenaNumerosSerie As String = "", CadenaPorcOcupadoPAlertar As String = "", CadenaUltimoEstadoMon As String = ""

            'Yo: Actualizamos los valores del arreglo estático
            Dim Indice As Byte
            For Indice = 0 To (ObtenerArregloDRaizDUnidadesMonitoreadas.Length - 1)
                'Yo: Revisamos si el string está vacío para descartarlo
                If ObtenerArregloDRaizDUnidadesMonitoreadas(Indice).Length > 0 Then
                    'Yo: Si la cadena es mayor de cero reconstruimos cada una de las variables
                    CadenaRutaRaiz = SumarACadenaConSeparacion(ObtenerArregloDRaizDUnidadesMonitoreadas(Indice), CadenaRutaRaiz)
                    CadenaNumerosSerie = SumarACadenaConSeparacion(ObtenerArregloDNumSerieDUnidadesMonitoreadas(Indice), CadenaNumerosSerie)
                    CadenaPorcOcupadoPAlertar = SumarACadenaConSeparacion(ObtenerArregloDPorcPAlertarDUnidadesMonitoreadas(Indice), CadenaPorcOcupadoPAlertar)
                    CadenaUltimoEstadoMon = SumarACadenaConSeparacion(ObtenerArregloDUltimoEtadoDUnidadesMonitoreadas(Indice), CadenaUltimoEstadoMon)
                End If
            Next

            'Yo: Asignamos lo obtenido a cada uno de los valores de Settings
            My.Settings.UniAMonRutaRaiz = CadenaRutaRaiz
            My.Settings.UniAMonNumeroSerie = CadenaNumerosSerie
            My.Settings.UniAMonPorcOupadoPAlertar = CadenaPorcOcupadoPAlertar
            My.Settings.UniAMonUltEstadoMon = CadenaUltimoEstadoMon
        End If

        'Yo: Guardamos los settings
        My.Settings.Save()

    End Sub

End Class
