''' <summary>
''' Clase para integrar una alarma de seguridad
''' </summary>
Public Class Alarma

    Private oTipo As CDrive.cdOrigenAlerta 'Origen de la alarma
    Private strTitulo As String 'Titulo de la alarma
    Private strMensaje As String 'Mensaje de la alarma
    Private dtFecha As Date  'Fecha de la alarma
    Private strUnidadRaiz As String 'Unidad raiz del disco duro al que pertenece la alarma
    Private bolEnviada As Boolean = False 'Indica si la alarma ya fue enviada
    Private strKey As String = ""

    ''' <summary>
    ''' Origin, drive, title, message and date are set only here and exposed read-only.
    ''' </summary>
    Public Sub New(Tipo As CDrive.cdOrigenAlerta, UnidadRaiz As String, Titulo As String, Mensaje As String, Fecha As Date)
        oTipo = Tipo
        strUnidadRaiz = UnidadRaiz
        strTitulo = Titulo
        strMensaje = Mensaje
        dtFecha = Fecha
    End Sub

    Public ReadOnly Property Tipo() As CDrive.cdOrigenAlerta
        Get
            Return oTipo
        End Get
    End Property

    Public ReadOnly Property UnidadRaiz() As String
        Get
            Return strUnidadRaiz
        End Get
    End Property

    Public ReadOnly Property Titulo() As String
        Get
            Return strTitulo
        End Get
    End Property

    Public ReadOnly Property Mensaje() As String
        Get
            Return strMensaje
        End Get
    End Property

    Public ReadOnly Property Fecha() As Date
        Get
            Return dtFecha
        End Get
    End Property

    ''' <summary>
    ''' Enviada is the only value that can change after construction, so the same alarm object can
    ''' be marked as sent.
    ''' </summary>
    Public Property Enviada() As Boolean
        Get
            Return bolEnviada
        End Get
        Set(value As Boolean)
            bolEnviada = value
        End Set
    End Property

    Public Function ObtenerKey() As String
        ' The key is built on first request and cached, so later calls return the same value.
        ' Example: a Fecha with 250 milliseconds gives "250-" followed by the random number.
        If strKey.Length = 0 Then
            strKey = Fecha.Millisecond.ToString & "-" & MGlobal.ObtenerNumeroAleatorio(1, 100).ToString
        End If
        Return strKey
    End Function

End Class
