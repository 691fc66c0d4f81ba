Imports System.IO
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions

''' <summary>
''' Members shared by the whole program: the partition table, the licence in use, the alert log and
''' the helpers for the comma-separated settings lists, sizes, e-mail addresses, disk serials and
''' the SMTP password.
''' </summary>
Public Module MGlobal
    Public Const URL_COMPRAR As String = "http://www.evnelio.example/comprar"

    Public dtParticiones As DataTable
    Public luLicencia As LicenciaDUso

    Private rndAleatorio As New Random()
    Private ReadOnly ARCHIVO_ALERTAS As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Evnelio", "alertas.log")

    'Yo: True si hay un formulario abierto con ese nombre; no pasa por My.Forms para no crearlo
    Public Function FormularioEstaCargado(ByVal Nombre As String) As Boolean
        For Each Formulario As Form In Application.OpenForms
            If Formulario.Name = Nombre Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Appends the alert to the log in the user's application-data folder. It never throws, so the
    ''' caller keeps working.
    ''' </summary>
    Public Sub AgregarAlerta(ByVal Mensaje As String, ByVal Numero As Object, ByVal Origen As Object, ByVal EsError As Boolean)
        Try
            Dim NombreOrigen As String = If(TypeOf Origen Is String, CStr(Origen), TypeName(Origen))
            Dim Linea As String = Date.Now.ToString & vbTab & If(EsError, "Error", "Aviso") & vbTab & NombreOrigen & vbTab & CStr(Numero) & vbTab & Mensaje
            Directory.CreateDirectory(Path.GetDirectoryName(ARCHIVO_ALERTAS))
            File.AppendAllText(ARCHIVO_ALERTAS, Linea & vbNewLine)
        Catch
        End Try
    End Sub

    Public Function ObtenerNumeroAleatorio(ByVal Minimo As Integer, ByVal Maximo As Integer) As Integer
        Return rndAleatorio.Next(Minimo, Maximo + 1)
    End Function

    Public Function ObtenerCadenaEnSeparacionEnArreglo(ByVal Cadena As String, ByVal Separador As String) As String()
        Return Cadena.Split(Separador)
    End Function

    Public Function ObtenerPosicionDeArregloDeValorEnCadenaConSeparacion(ByVal Arreglo() As String, ByVal Separador As String, ByVal Valor As String) As Int16
        Return Array.IndexOf(Arreglo, Valor)
    End Function

    Public Function SumarACadenaConSeparacion(ByVal Valor As String, ByVal Cadena As String) As String
        If Cadena.Length = 0 Then Return Valor
        Return Cadena & "," & Valor
    End Function

    'Yo: Ejemplos: "0 bytes", "512 KB", "465.76 GB"
    Public Function FormatearTamanioBytes(ByVal Bytes As Double) As String
        Dim Unidades() As String = {"bytes", "KB", "MB", "GB", "TB", "PB"}
        Dim Indice As Integer = 0
        While Bytes >= 1024 And Indice < Unidades.Length - 1
            Bytes = Bytes / 1024
            Indice += 1
        End While
        Return Bytes.ToString("0.##") & " " & Unidades(Indice)
    End Function

    ''' <summary>
    ''' The identifier of the filesystem mounted at that root, as statvfs reports it, in hex; "" when
    ''' none can be read.
    ''' </summary>
    Public Function ObtenerNumeroDSerieDDisco(ByVal Raiz As String) As String
        Try
            Dim Datos As Mono.Unix.Native.Statvfs
            If Mono.Unix.Native.Syscall.statvfs(Raiz, Datos) <> 0 Then Return ""
            Return Hex(Datos.f_fsid)
        Catch
            Return ""
        End Try
    End Function

    Public Function EsValidoCorreoE(ByVal Correo As String) As Boolean
        Return Regex.IsMatch(Correo, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    'Yo: Codificación reversible del código de uso; DesencriptarCadena falla con texto que no la tiene
    Public Function EncriptarCadena(ByVal Cadena As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Cadena))
    End Function

    Public Function DesencriptarCadena(ByVal Cadena As String) As String
        Return System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(Cadena))
    End Function

    ''' <summary>
    ''' The SMTP password is kept encrypted for the current user. A saved value that can't be
    ''' decrypted, such as one saved before in plain text or the empty default, is returned as it is.
    ''' </summary>
    Public Function ProtegerContrasenia(ByVal Contrasenia As String) As String
        Return Convert.ToBase64String(ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(Contrasenia), Nothing, DataProtectionScope.CurrentUser))
    End Function

    Public Function DesprotegerContrasenia(ByVal Guardada As String) As String
        Try
            Return System.Text.Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(Guardada), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is CryptographicException
            Return Guardada
        End Try
    End Function

    Public Sub GuardarInicioAutomaticoEnRegDWin(ByVal Activar As Boolean)
        Using Llave As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            If Activar Then
                Llave.SetValue("Evnelio", Application.ExecutablePath)
            Else
                Llave.DeleteValue("Evnelio", False)
            End If
        End Using
    End Sub
End Module
