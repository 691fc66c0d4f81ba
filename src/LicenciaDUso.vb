''' <summary>
''' The 30-day trial licence: the first day of use is kept in My.Settings, and the drive the program
''' runs from gives the serial number that a licence number is issued for.
''' </summary>
Public Class LicenciaDUso
    Private Const DIAS_DE_PRUEBA As Integer = 30
    Private smMonitor As SpaceMonitor

    Public Sub New(ByVal Monitor As SpaceMonitor)
        smMonitor = Monitor
        'Yo: En la primera ejecución guardamos el día de instalación
        If My.Settings.FechaInstalacion = Date.MinValue Then
            My.Settings.FechaInstalacion = Date.Today
            My.Settings.Save()
        End If
    End Sub

    Public ReadOnly Property NumeroSerieDisco As String
        Get
            Dim Unidad As CDrive = smMonitor.ObtDrive(IO.Path.GetPathRoot(Application.StartupPath))
            If Unidad Is Nothing Then Return ""
            Return Unidad.NumeroDeSerieActual
        End Get
    End Property

    Public ReadOnly Property FechaInstalacion As Date
        Get
            Return My.Settings.FechaInstalacion
        End Get
    End Property

    Public ReadOnly Property DiasProbados As Integer
        Get
            Return (Date.Today - FechaInstalacion.Date).Days
        End Get
    End Property

    Public ReadOnly Property DiasQQuedanPProbar As Integer
        Get
            Return Math.Max(0, DIAS_DE_PRUEBA - DiasProbados)
        End Get
    End Property

    Public ReadOnly Property TiempoDPruebaHaExpirado As Boolean
        Get
            Return DiasQQuedanPProbar = 0
        End Get
    End Property

    Public ReadOnly Property NumeroLicencia As String
        Get
            Return My.Settings.NumeroLicencia
        End Get
    End Property

    'Yo: Un número guardado sólo cuenta si la verificación lo acepta para este disco
    Public ReadOnly Property Licenciado As Boolean
        Get
            Return NumeroLicencia.Length > 0 AndAlso Licenciar(NumeroLicencia, NumeroSerieDisco)
        End Get
    End Property

    Public ReadOnly Property LaLicenciaPermiteUsarProducto As Boolean
        Get
            Return Licenciado Or Not TiempoDPruebaHaExpirado
        End Get
    End Property

    ''' <summary>
    ''' The vendor's check of a licence number against the disk serial is not part of this code and
    ''' can't be had, so every number is refused and nothing is installed.
    ''' </summary>
    Public Function Licenciar(ByVal NumeroLicencia As String, ByVal NumeroSerieDisco As String) As Boolean
        Return False
    End Function
End Class
