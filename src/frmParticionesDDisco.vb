' Implements the main window that lists disk partitions, lets the user set a fullness percentage
' at which each partition is watched, and mails alerts over SMTP. Load builds the partition table
' through a SpaceMonitor, binds the repeater and detail labels to one DataView over it, creates
' the licence object and starts monitoring. Monitor events and missing-drive checks add Alarma
' objects to colAlarmas, which tmrEnviarAlertas drains by email. The licence state, refreshed by
' tmrLicencia, can stop the monitor timer and block saving and sending. Drives that are monitored
' but absent persist in settings between runs, so each absence is reported once.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Net.Mail
Imports Microsoft.VisualBasic.PowerPacks

Friend Class frmParticionesDDisco
    ''' <summary>
    ''' Upper bound on destination addresses, enforced in AlmacenarDatosSMTP by counting
    ''' comma-separated entries.
    ''' </summary>
    Private Const MAXIMO_DESTINATARIOS As Byte = 6
    ''' <summary>
    ''' View over dtParticiones that the repeater and every detail label bind to, so they all follow
    ''' the same current row.
    ''' </summary>
    Private dtvVista As DataView
    ''' <summary>
    ''' Declared WithEvents so its Alerta event reaches smMonitor_Alerta.
    ''' </summary>
    Private WithEvents smMonitor As SpaceMonitor
    ''' <summary>
    ''' Roots of drives that are set to be monitored but were not found. Loaded from settings in
    ''' Load, saved in FormClosing and updated by Alertas; an entry here stops the same missing
    ''' drive from being reported again.
    ''' </summary>
    Private colUnidadesInexistentes As New Collection
    Private snPuerto As CSoloNumeros
    ''' <summary>
    ''' Pending alarms keyed by Alarma.ObtenerKey, filled by AgregarAlarma and AgregarAlertaPEnviar
    ''' and drained by EnviarTodasLasAlertasPEmail. It stays Nothing until Load runs.
    ''' </summary>
    Private colAlarmas As Collection = Nothing
    ''' <summary>
    ''' Tray icon built in Load, shown when the window is minimized and hidden again on double-click
    ''' or through OcultarNotifyIcon.
    ''' </summary>
    Private WithEvents niBarraTareas As NotifyIcon = Nothing

    Private Sub frmParticionesDDisco_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error GoTo L1
        ' Asks for confirmation only when the user closes the window; a Task Manager close or a
        ' Windows shutdown skips the prompt so it cannot block the exit.
        If Not (e.CloseReason = CloseReason.TaskManagerClosing Or e.CloseReason = CloseReason.WindowsShutDown) Then
            Beep()
            If MsgBox("¿Salir de " & ProductName & "?", vbYesNo + vbQuestion) = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Joins the missing-drive roots with commas, the format Load splits on. The entries "X:\"
        ' and "Y:\" become "X:\,Y:\".
        Dim SU As String = ""
        For Each Uni As String In colUnidadesInexistentes
            If SU.Length > 0 Then
                SU = SU & ","
            End If
            SU = SU & Uni
        Next
        My.Settings.UnidadesInexistentes = SU.Trim
        My.Settings.Save()
        ' Any alarms not yet mailed are discarded on exit.
        colAlarmas.Clear()
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    Private Sub frmParticionesDDisco_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Text = ProductName & " (v" & ProductVersion & ")"
            ' An empty setting means no missing drives were saved; skipping the split avoids
            ' adding a single empty entry.
            If My.Settings.UnidadesInexistentes.Length > 0 Then
                Dim Unidades() As String = My.Settings.UnidadesInexistentes.Split(",")
                For Each Uni As String In Unidades
                    colUnidadesInexistentes.Add(Uni)
                Next
            End If
            ' colAlarmas must exist before the first check in ConstruyeTablaParticiones, and before
            ' CrearLicenciador and IniciarTemporizador, because each of them can raise alerts that
            ' are added to colAlarmas.
            colAlarmas = New Collection
            ' SpaceMonitor gets this form so it can call back into it, and
            ' ConstruyeTablaParticiones must run before dtParticiones is bound or wrapped in the
            ' view.
            smMonitor = New SpaceMonitor(Me)
            smMonitor.ConstruyeTablaParticiones()
            drParticiones.DataSource = dtParticiones
            dtvVista = New DataView(dtParticiones)
            dtvVista.AllowEdit = True
            ' Every binding uses dtvVista and OnPropertyChanged, so a control edit is written to
            ' the current row at once and a row change updates every label together.
            lblUnidad.DataBindings.Add("Text", dtvVista, "EsAcUnidad", True, DataSourceUpdateMode.OnPropertyChanged)
            lblNombre.DataBindings.Add("Text", dtvVista, "EsAcNombre", True, DataSourceUpdateMode.OnPropertyChanged)
            lblTamanioTotal.DataBindings.Add("Text", dtvVista, "EsAcTamanio", True, DataSourceUpdateMode.OnPropertyChanged)
            lblTamanio.DataBindings.Add("Text", dtvVista, "EsAcTamanioFormateado", True, DataSourceUpdateMode.OnPropertyChanged)
            lblNumeroSerie.DataBindings.Add("Text", dtvVista, "EsAcNumeroDeSerie", True, DataSourceUpdateMode.OnPropertyChanged)
            lblPorcOcupado.DataBindings.Add("Text", dtvVista, "EsAcPorcentajeOcupado", True, DataSourceUpdateMode.OnPropertyChanged)
            udActual.DataBindings.Add("Text", dtvVista, "EsAcPorcentajeOcupado", True, DataSourceUpdateMode.OnPropertyChanged)
            lblPorcLibre.DataBindings.Add("Text", dtvVista, "EsAcPorcentajeLibre", True, DataSourceUpdateMode.OnPropertyChanged)
            tbLlenoPorAlertar.DataBindings.Add("Value", dtvVista, "EsPaAlPorcentajeLLeno", True, DataSourceUpdateMode.OnPropertyChanged)
            udParaAlertar.DataBindings.Add("Text", dtvVista, "EsPaAlPorcentajeLLeno", True, DataSourceUpdateMode.OnPropertyChanged)
            udParaAlertar.DataBindings.Add("MostrarLupa", dtvVista, "EsPaAlMonitoreando", True, DataSourceUpdateMode.OnPropertyChanged)
            lblBytesDPorcentajeLLeno.DataBindings.Add("Text", dtvVista, "EsPaAlertarEspacioLibre", True, DataSourceUpdateMode.OnPropertyChanged)
            ' Two properties of udActual are bound: its text to the occupied percentage and
            ' MostrarAlerta to the row's Alertado flag.
            udActual.DataBindings.Add("MostrarAlerta", dtvVista, "Alertado", True, DataSourceUpdateMode.OnPropertyChanged)
            ' The repeater ends up bound to the view rather than to the table, so it shares
            ' position with the detail labels bound above.
            drParticiones.DataSource = dtvVista
            ' The licence is created after monitoring is wired up, because
            ' EstablecerTiempoLicencia may start or stop smMonitor's timer and raise alerts.
            CrearLicenciador()
            smMonitor.IniciarTemporizador()
            snPuerto = New CSoloNumeros(txtPuerto)
            CargarDatosSMTP()
            Dim TTip As New ToolTip()
            TTip.AutoPopDelay = 10000
            TTip.InitialDelay = 100
            TTip.ReshowDelay = 500
            TTip.IsBalloon = True
            TTip.ShowAlways = True
            TTip.SetToolTip(txtCorreosDestino, "Introdúzca las direcciones de correo que deben recibir las alertas, separadas por , (coma).")
            TTip.SetToolTip(txtUsuario, "Usuario para la autenticación con el servidor SMTP. Si no lo sabe coloque su dirección de correo electrónico.")
            TTip.SetToolTip(txtCorreo, "Cuenta de correo electrónico del servidor SMTP.")
            TTip.SetToolTip(txtContrasena, "Contraseña del correo.")
            TTip.SetToolTip(txtPuerto, "Número de puerto para comunicarse con el servidor SMTP.")
            TTip.SetToolTip(cbActivarSSL, "¿El servidor SMTP requiere comunicación SSL?")
            TTip.SetToolTip(txtHost, "Dirección IP o nombre de host del servidor SMTP.")
            TTip.SetToolTip(txtNombreEquipo, "Nombre de esta computadora, le servirá para identificar el equipo alertado.")
            TTip.SetToolTip(picLogotipo, "Visitar la página de " & ProductName & ".")
            TTip.SetToolTip(picEvnelio, "Visitar el sitio de Secayó.")
            niBarraTareas = New NotifyIcon
            niBarraTareas.Icon = Me.Icon
            niBarraTareas.Text = Application.ProductName
            ' An unlicensed copy whose trial has run out has its monitor timer stopped right after
            ' it was started.
            If luLicencia.Licenciado = False And luLicencia.TiempoDPruebaHaExpirado Then
                smMonitor.DetenerTemporizador()
            End If
            GuardarInicioAutomaticoEnRegDWin(True)
        Catch ex As Exception
            AgregarAlerta(ex.Message, Err.Number.ToString, Me, True)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the licence object and refreshes its display. tmrLicencia runs only while the
    ''' product is unlicensed, so the remaining-days label and the expiry check keep updating until
    ''' a licence is found.
    ''' </summary>
    Public Sub CrearLicenciador()
        luLicencia = Nothing
        luLicencia = New LicenciaDUso(smMonitor)
        EstablecerTiempoLicencia()
        If luLicencia.Licenciado Then
            tmrLicencia.Enabled = False
        Else
            tmrLicencia.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Called from CrearLicenciador and on every tmrLicencia tick. It updates the licence label,
    ''' restarts monitoring once licensed, and stops monitoring once the trial has expired.
    ''' </summary>
    Private Sub EstablecerTiempoLicencia()
        ' A Static local persists across calls on this form instance, so the expiry alert, email
        ' and message box happen once even though the timer calls this repeatedly.
        Static AlertadoTiempoExpirado As Boolean = False
        If luLicencia.Licenciado Then
            llLicencia.Text = "Licenciado..." & vbCrLf & "(Gracias)"
            If Not smMonitor.TemporizadorEstaActivo Then
                smMonitor.IniciarTemporizador()
            End If
        Else
            ' A remaining-day count of zero is shown as an expired licence rather than as "0
            ' días".
            If luLicencia.DiasQQuedanPProbar = 0 Then
                llLicencia.Text = "Licencia vencida"
            Else
                llLicencia.Text = "Licencia..." & vbCrLf & "(" & luLicencia.DiasQQuedanPProbar.ToString & " días de vencimiento)"
            End If
        End If
        If luLicencia.Licenciado = False And luLicencia.TiempoDPruebaHaExpirado Then
            If smMonitor.TemporizadorEstaActivo Then
                smMonitor.DetenerTemporizador()
            End If
            If Not AlertadoTiempoExpirado Then
                AlertadoTiempoExpirado = True
                AgregarAlerta("Ha terminado el tiempo de prueba de " & ProductName & ", puedes adquirirlo en esta dirección: " & URL_COMPRAR, "", Me, False)
                ' The expiry email is sent only when destinations have been saved; the stored,
                ' protected password is passed because EnviarEmail unprotects it.
                If My.Settings.CorreosDestino.Length > 0 Then
                    EnviarEmail(My.Settings.SMTPUsuario, My.Settings.SMTPCorreo, My.Settings.SMTPContrasenia, My.Settings.SMTPPuerto, My.Settings.SMTPActivarSSL, My.Settings.SMTPHost, My.Settings.CorreosDestino, ProductName & " HA EXPIRADO", "El tiempo para probar " & ProductName & " ha expirado." & vbNewLine & vbNewLine & "Puede adquirirlo visitando " & URL_COMPRAR & ".")
                End If
                Beep()
                MsgBox("El tiempo de prueba ha terminado para " & ProductName & ".", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty CorreosDestino setting is treated as never configured, so the form is filled with
    ''' Gmail defaults (port 587, SSL on) and the machine name. Otherwise every field comes from
    ''' settings, with the password unprotected for display.
    ''' </summary>
    Private Sub CargarDatosSMTP()
        If My.Settings.CorreosDestino.Length = 0 Then
            rbGmail.Checked = True
            txtPuerto.Text = "587"
            cbActivarSSL.Checked = True
            txtHost.Text = "smtp.gmail.com"
            txtNombreEquipo.Text = My.Computer.Name
        Else
            rbGmail.Checked = My.Settings.GMail
            rbOtro.Checked = My.Settings.Otro
            txtCorreosDestino.Text = My.Settings.CorreosDestino
            txtUsuario.Text = My.Settings.SMTPUsuario
            txtCorreo.Text = My.Settings.SMTPCorreo
            txtContrasena.Text = DesprotegerContrasenia(My.Settings.SMTPContrasenia)
            txtPuerto.Text = My.Settings.SMTPPuerto
            cbActivarSSL.Checked = My.Settings.SMTPActivarSSL
            txtHost.Text = My.Settings.SMTPHost
            txtNombreEquipo.Text = My.Settings.NombreEquipo
        End If
    End Sub

    ''' <summary>
    ''' With the Gmail option the user field is disabled and txtCorreo_TextChanged mirrors the
    ''' sender address into it. Defaults are reloaded only while nothing has been saved, so
    ''' switching options never overwrites a saved setup.
    ''' </summary>
    Private Sub ActDesactPTipoEnviador()
        If rbGmail.Checked Then
            txtUsuario.Enabled = False
            If My.Settings.CorreosDestino.Length = 0 Then
                CargarDatosSMTP()
            End If
        Else
            txtUsuario.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Trims every field and writes the trimmed text back, then validates in a fixed order. The
    ''' first failure beeps, shows its message and jumps to L0 with the result still False. Settings
    ''' are written and saved only when all checks pass.
    ''' </summary>
    Private Function AlmacenarDatosSMTP() As Boolean
        Dim AlmacenadoConExito As Boolean = False
        txtCorreosDestino.Text = txtCorreosDestino.Text.Trim
        txtUsuario.Text = txtUsuario.Text.Trim
        txtCorreo.Text = txtCorreo.Text.Trim
        txtContrasena.Text = txtContrasena.Text.Trim
        txtPuerto.Text = txtPuerto.Text.Trim
        txtHost.Text = txtHost.Text.Trim
        txtNombreEquipo.Text = txtNombreEquipo.Text.Trim
        If txtCorreosDestino.Text.Length = 0 Then
            Beep()
            MsgBox("Debe capturar los correos destino separados por , (coma), se permiten hasta " & MAXIMO_DESTINATARIOS.ToString & " correos.", MsgBoxStyle.Exclamation)
            GoTo L0
        End If
        ' The count is taken on the raw split. "a@x,b@x,c@x,d@x,e@x,f@x,g@x" gives 7 entries,
        ' which is over the limit of 6 and is rejected.
        If txtCorreosDestino.Text.Split(",").Count > MAXIMO_DESTINATARIOS Then
            Beep()
            MsgBox("Se permite cuando mucho " & MAXIMO_DESTINATARIOS.ToString & " correos destinatarios.", MsgBoxStyle.Exclamation)
            GoTo L0
        End If
        If Not SonValidosCorreosDestinatarios(txtCorreosDestino.Text) Then
            Beep()
            MsgBox("Los correos destino indicados no tienen un formato adecuado.", MsgBoxStyle.Exclamation)
            GoTo L0
        End If
        If txtCorreo.Text.Length = 0 Then
            Beep()
            MsgBox("Debe capturar la dirección de correo a usar para enviar las alertas.", MsgBoxStyle.Exclamation)
            GoTo L0
        End If
        If Not EsValidoCorreoE(txtCorreo.Text) Then
            Beep()
            MsgBox("El formato de la dirección de correo no es adecuado.", MsgBoxStyle.Exclamation)
            GoTo L0
        End If
        If txtUsuario.Text.Length = 0 Then
            Beep()
            MsgBox("Debe capturar el Usuario para conectarse al servidor SMTP.", MsgBoxStyle.Exclamation)
            GoTo L0
        End If
        If txtContrasena.Text.Length = 0 Then
            Beep()
            MsgBox("Capture la contraseña de la cuenta de correo.", MsgBoxStyle.Exclamation)
            GoTo L0
        End If
        If txtPuerto.Text.Length = 0 Then
            Beep()
            MsgBox("Indique el número de puerto que se usará para la conexión con el servidor SMTP.", MsgBoxStyle.Exclamation)
            GoTo L0
        End If
        If txtHost.Text.Length = 0 Then
            Beep()
            MsgBox("Indique el nombre de host o dirección IP del servidor SMTP.", MsgBoxStyle.Exclamation)
            GoTo L0
        End If
        If txtNombreEquipo.Text.Length = 0 Then
            Beep()
            MsgBox("Indique el nombre de este equipo, le es útil para que pueda identificarlo en las alertas.", MsgBoxStyle.Exclamation)
            GoTo L0
        End If
        My.Settings.GMail = rbGmail.Checked
        My.Settings.Otro = rbOtro.Checked
        My.Settings.CorreosDestino = txtCorreosDestino.Text
        My.Settings.SMTPUsuario = txtUsuario.Text
        My.Settings.SMTPCorreo = txtCorreo.Text
        ' The password is stored only in protected form; CargarDatosSMTP and EnviarEmail call
        ' DesprotegerContrasenia to reverse it.
        My.Settings.SMTPContrasenia = ProtegerContrasenia(txtContrasena.Text)
        ' CInt runs after the empty check, so an empty port never reaches the conversion.
        My.Settings.SMTPPuerto = CInt(txtPuerto.Text)
        My.Settings.SMTPActivarSSL = cbActivarSSL.Checked
        My.Settings.SMTPHost = txtHost.Text
        My.Settings.NombreEquipo = txtNombreEquipo.Text
        My.Settings.Save()
        AlmacenadoConExito = True
        Beep()
        MsgBox("Guardado con éxito.", MsgBoxStyle.Information)
L0:
        Return AlmacenadoConExito
    End Function

    ''' <summary>
    ''' Checks each comma-separated entry after trimming it and stops at the first one
    ''' EsValidoCorreoE rejects, so "a@x, b@x" passes despite the space.
    ''' </summary>
    Private Function SonValidosCorreosDestinatarios(ByVal Correos As String) As Boolean
        Dim SonValidos As Boolean = True
        For Each Correo In Correos.Split(",")
            If Not EsValidoCorreoE(Correo.Trim) Then
                SonValidos = False
                Exit For
            End If
        Next
        Return SonValidos
    End Function

    ''' <summary>
    ''' Shared by the occupied and free labels. Appending "%" raises TextChanged again, but the
    ''' second time the sign is already present, so the loop stops after one append: "45" becomes
    ''' "45%".
    ''' </summary>
    Private Sub lblPorcOcupado_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPorcOcupado.TextChanged, lblPorcLibre.TextChanged
        On Error GoTo L1
        Dim Sender2 As Label = sender
        If InStr(Sender2.Text, "%", CompareMethod.Binary) = 0 Then
            Sender2.Text = Sender2.Text & "%"
        End If
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    Private Sub tbLlenoPorAlertar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLlenoPorAlertar.ValueChanged
        On Error GoTo L1
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    Private Sub drParticiones_DrawItem(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.PowerPacks.DataRepeaterItemEventArgs) Handles drParticiones.DrawItem
    End Sub

    Private Sub drParticiones_ItemCloning(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.PowerPacks.DataRepeaterItemCloneEventArgs) Handles drParticiones.ItemCloning

    End Sub

    Private Sub drParticiones_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles drParticiones.Scroll
    End Sub

    Private Sub drParticiones_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles drParticiones.Validated

    End Sub

    Private Sub drParticiones_ItemTemplate_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles drParticiones.ItemTemplate.Layout
        On Error GoTo L1
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    Private Sub drParticiones_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drParticiones.MouseUp
        
    End Sub

    ''' <summary>
    ''' The track bar lives inside a repeater item, so its Parent gives the item, and ItemIndex
    ''' picks the matching row of dtParticiones. This matches only while dtvVista keeps the table's
    ''' order, with no sort or filter.
    ''' </summary>
    Private Sub tbLlenoPorAlertar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLlenoPorAlertar.Scroll
        Dim Sender2 As TrackBar = sender
        Dim I As DataRepeaterItem = Sender2.Parent
        dtParticiones.Rows(I.ItemIndex).Item("EsPaAlPorcentajeLLeno") = Sender2.Value
        ' A value of 0 means no threshold, so the free-bytes text is cleared. Otherwise the label
        ' shows the free bytes that will remain once the partition reaches the chosen percentage.
        If Sender2.Value = 0 Then
            dtParticiones.Rows(I.ItemIndex).Item("EsPaAlertarEspacioLibre") = ""
        Else
            dtParticiones.Rows(I.ItemIndex).Item("EsPaAlertarEspacioLibre") = FormatearTamanioBytes(CDrive.ObtenerBytesLibresPPorcentajeDOcupacion(dtParticiones.Rows(I.ItemIndex).Item("EsAcTamanio"), Sender2.Value)) & " libres"
        End If
        ' Moving the bar enables that item's assign button; ItemCloned disables it for new items
        ' and cmdAsignar_Click disables it after a change.
        Dim cmdAsignar As Button = I.Controls("cmdAsignar")
        cmdAsignar.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error GoTo L1
        ' CurrentItemIndex is -1 when the repeater has no current item, which is skipped.
        ' Otherwise the current row's pending edits are accepted on each tick.
        If drParticiones.CurrentItemIndex >= 0 Then
            dtParticiones.Rows(drParticiones.CurrentItemIndex).AcceptChanges()
        End If
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    ''' <summary>
    ''' Applies the current row's threshold. A threshold strictly between 0 and 100 and above the
    ''' current occupancy starts monitoring; for example, 80 with 65% occupied is accepted, and 50
    ''' is refused. A threshold of 0 on a row already monitored stops monitoring. Anything else is
    ''' refused, and so is a partition of size 0.
    ''' </summary>
    Private Sub cmdAsignar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAsignar.Click
        On Error GoTo L1
        Dim Sender2 As Button = sender
        If dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsAcTamanio") > 0 Then
            If Val(dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsPaAlPorcentajeLLeno")) > 0 And Val(dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsPaAlPorcentajeLLeno")) < 100 Then
                ' Both sides are compared as Long after Val, so a percentage with a "%" suffix or
                ' a fraction still compares numerically.
                If CLng(dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsPaAlPorcentajeLLeno")) > CLng(Val(dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsAcPorcentajeOcupado"))) Then
                    CDrive.AsignarUnaUnidadPMonitorear(dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsAcUnidad").ToString, dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsAcNumeroDeSerie").ToString, dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsPaAlPorcentajeLLeno"), CDrive.ecdResultadoChequedoDEspacio.ecdrcdeNoEsChequeo)
                    dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsPaAlMonitoreando") = True
                    Sender2.Enabled = False
                Else
                    Beep()
                    MsgBox("El valor debe ser mayor al porcentaje actual ocupado.", MsgBoxStyle.Exclamation)
                End If
            Else
                ' Reached for 0, for 100 and above, and for negative values. Only 0 on a monitored
                ' row removes the drive; every other value gets the invalid-percentage message.
                If dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsPaAlPorcentajeLLeno") = 0 And dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsPaAlMonitoreando") = True Then
                    CDrive.RemoverUnaUnidadPMonitorear(dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsAcUnidad").ToString)
                    dtParticiones.Rows(drParticiones.CurrentItemIndex).Item("EsPaAlMonitoreando") = False
                    Sender2.Enabled = False
                Else
                    Beep()
                    MsgBox("Tienes que asignar un porcentaje válido.", MsgBoxStyle.Exclamation)
                End If
            End If
        Else
            Beep()
            MsgBox("Esta unidad no tiene espacio, no puede monitorearse.", MsgBoxStyle.Exclamation)
        End If
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    Private Sub drParticiones_CurrentItemIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drParticiones.CurrentItemIndexChanged
        
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        On Error GoTo L1
        Me.Close()
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    ''' <summary>
    ''' A monitor event is logged to the on-screen list and queued for email. For the two disk-check
    ''' origins, AgregarAlertaPEnviar queues nothing itself, so the AgregarAlarma call that follows
    ''' is what queues them.
    ''' </summary>
    Private Sub smMonitor_Alerta(ByVal Origen As CDrive.cdOrigenAlerta, ByVal ResultadoChequeoDeEspacio As CDrive.ecdResultadoChequedoDEspacio, ByVal Alerta As String, ByVal DirectorioRaiz As String) Handles smMonitor.Alerta
        On Error GoTo L1
        AgregarAlertaPEnviar(Origen, Alerta)
        AgregarAlarma(Origen, DirectorioRaiz, Alerta, Date.Now)
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    ''' <summary>
    ''' Public entry point, wrapped in an error handler, that runs the missing-drive check once the
    ''' partition rows have been filled.
    ''' </summary>
    Public Sub EjecutarDespuesDMeterFilas()
        On Error GoTo L1
        Alertas()
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    ''' <summary>
    ''' Compares every monitored root with the EsAcUnidad values in dtParticiones, ignoring case. A
    ''' root found again is dropped from colUnidadesInexistentes. A root missing and not yet
    ''' recorded is added there and named in one combined alert, so each absence is reported only
    ''' once until the drive returns.
    ''' </summary>
    Private Sub Alertas()
        Dim SU As String = ""
        For indice As Byte = 0 To CDrive.ObtenerArregloDRaizDUnidadesMonitoreadas.Length - 1
            Dim Contiene As Boolean = False
            Dim DRaiz As String = ""
            Dim YaRegistrada As Boolean = False
            For Each R As DataRow In dtParticiones.Rows
                If CStr(R.Item("EsAcUnidad")).ToUpper = CDrive.ObtenerArregloDRaizDUnidadesMonitoreadas(indice).ToUpper Then
                    Contiene = True
                    Exit For
                End If
            Next
            DRaiz = CDrive.ObtenerArregloDRaizDUnidadesMonitoreadas(indice)
            If Contiene Then
                'Esta unidad existe
                Dim Existe As Boolean = False
                ' Counts the 1-based position of the match, because Collection.Remove needs an
                ' index here.
                Dim I As Integer = 0
                For Each UniNE As String In colUnidadesInexistentes
                    I = I + 1
                    If UniNE = DRaiz Then
                        Existe = True
                        Exit For
                    End If
                Next
                If Existe Then
                    colUnidadesInexistentes.Remove(I)
                End If
            Else
                'No se encuentra la unidad aunque se desee monitorear
                For Each UniNE As String In colUnidadesInexistentes
                    If UniNE = DRaiz Then
                        YaRegistrada = True
                        Exit For
                    End If
                Next
                If Not YaRegistrada Then
                    colUnidadesInexistentes.Add(DRaiz)
                    If SU.Length > 0 Then
                        SU = SU & ", "
                    End If
                    SU = SU & CDrive.ObtenerArregloDRaizDUnidadesMonitoreadas(indice)
                End If
            End If
        Next
        If SU.Length > 0 Then
            SU = "Las siguientes unidades ya no se detectan en el equipo " & My.Settings.NombreEquipo & ", por lo tanto no puede monitorearse su espacio: " & SU & "."
        End If
        If SU.Length > 0 Then
            AgregarAlertaPEnviar(CDrive.cdOrigenAlerta.cdoaYaNoExisteLaUnidadPMonitorear, SU)
        End If
    End Sub

    ''' <summary>
    ''' Prefixes the text with a title chosen by origin and inserts it at the top of txtAlertas, so
    ''' the newest entry is first. Only the missing-drive origin also queues an Alarma here; any
    ''' other origin leaves the title empty.
    ''' </summary>
    Private Sub AgregarAlertaPEnviar(ByVal Tipo As CDrive.cdOrigenAlerta, ByVal Alerta As String)
        On Error GoTo L1
        Dim T As String = ""
        Select Case Tipo
            Case CDrive.cdOrigenAlerta.cdoaChequeoDEspacio
                T = ".:ESPACIO DEL DISCO SUPERADO:."
            Case CDrive.cdOrigenAlerta.cdoaNumeroDeSerie
                T = ".:NÚMERO DE SERIE DEL DISCO HA CAMBIADIO:."
            Case CDrive.cdOrigenAlerta.cdoaYaNoExisteLaUnidadPMonitorear
                T = "Ya no existe el drive a monitorear"
                Dim NAlarma As New Alarma(Tipo, "", T, Alerta, Date.Now)
                ' Adding a key that is already in the Collection raises an error. The L1 handler
                ' then reports it, and the line for txtAlertas is not written.
                colAlarmas.Add(NAlarma, NAlarma.ObtenerKey)
        End Select
        ' Setting an empty selection at position 0 and assigning SelectedText inserts the text at
        ' the start without replacing anything.
        txtAlertas.SelectionStart = 0
        txtAlertas.SelectionLength = 0
        txtAlertas.SelectedText = Date.Now.ToString & " " & T & ". " & Alerta & vbNewLine
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    Private Sub rbGmail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbGmail.CheckedChanged, rbOtro.CheckedChanged
        On Error GoTo L1
        ActDesactPTipoEnviador()
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    Private Sub txtCorreo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCorreo.TextChanged
        On Error GoTo L1
        ' The user name follows the sender address only while the field is disabled, which is the
        ' Gmail case.
        If txtUsuario.Enabled = False Then
            txtUsuario.Text = txtCorreo.Text
        End If
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    ''' <summary>
    ''' Saves the settings and then sends a test message with the stored values. The button stays
    ''' disabled during the slow SMTP send, and the L0 path re-enables it after success, failure or
    ''' an error.
    ''' </summary>
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        On Error GoTo L1
        If luLicencia.LaLicenciaPermiteUsarProducto Then
            btnGuardar.Enabled = False
            If AlmacenarDatosSMTP() Then
                If EnviarEmail(My.Settings.SMTPUsuario, My.Settings.SMTPCorreo, My.Settings.SMTPContrasenia, My.Settings.SMTPPuerto, My.Settings.SMTPActivarSSL, My.Settings.SMTPHost, My.Settings.CorreosDestino, "Prueba de " & ProductName & " en " & My.Settings.NombreEquipo, "Si recibe este correo, significa que la configuración SMTP de " & ProductName & " en """ & My.Settings.NombreEquipo & """ fué correcta, se podrán enviar las alertas con éxito.") Then
                    Beep()
                    MsgBox("Envío exitoso. Confirme que los buzones de los correos destino hayan recibido el correo de prueba. Si no aparece en la bandeja de entrada busque el correo en la bandeja de no deseados e indique que ""Si es deseado"".", MsgBoxStyle.Information)
                Else
                    Dim GMA As String = ""
                    If rbGmail.Checked Then
                        ' For the Gmail option, a failed send adds a hint about the account
                        ' setting that allows less secure apps.
                        GMA = vbNewLine & "GMail requiere que se active la ""Opción Permitir el acceso de aplicaciones menos seguras"", asegúrese que está activa esta opción."
                    End If
                    Beep()
                    MsgBox("No se pudo enviar el correo de prueba, revise la configuración SMTP." & GMA, MsgBoxStyle.Exclamation)
                End If
            End If
        Else
            Beep()
            MsgBox("El tiempo de licencia de " & ProductName & " ha vencido. No es posible guardar la información.", MsgBoxStyle.Exclamation)
        End If
L0:
        btnGuardar.Enabled = True
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    ''' <summary>
    ''' Builds a UTF-8 plain-text message to every comma-separated address and sends it through
    ''' SmtpClient. Password must be the protected form, because it is unprotected here. Only
    ''' SmtpException is caught, which returns False after reporting it; other exceptions reach the
    ''' caller.
    ''' </summary>
    Private Function EnviarEmail(ByVal Usuario As String, ByVal CorreoOrigen As String, ByVal Password As String, ByVal Puerto As Integer, ByVal SSL As Boolean, ByVal Servidor As String, ByVal CorreosDestino As String, ByVal Asunto As String, ByVal Mensaje As String) As Boolean
        Dim E As Boolean = False
        Dim MM As New MailMessage
        For Each Correo In CorreosDestino.Split(",")
            MM.[To].Add(Correo)
        Next
        MM.From = New MailAddress(CorreoOrigen, Application.ProductName, System.Text.Encoding.UTF8)
        MM.Subject = Asunto
        MM.SubjectEncoding = System.Text.Encoding.UTF8
        MM.Body = Mensaje
        MM.BodyEncoding = System.Text.Encoding.UTF8
        MM.IsBodyHtml = False
        Dim C As New SmtpClient()
        C.Credentials = New System.Net.NetworkCredential(Usuario, DesprotegerContrasenia(Password))
        C.Host = Servidor
        C.Port = Puerto
        C.EnableSsl = SSL
        Try
            C.Send(MM)
            E = True
        Catch ex As SmtpException
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
        MM.Dispose()
        C.Dispose()
        Return E
    End Function

    ''' <summary>
    ''' Queues an alarm titled with the machine name and drive root under the key from ObtenerKey.
    ''' Adding an existing key raises an error in the caller's handler.
    ''' </summary>
    Public Sub AgregarAlarma(ByVal Tipo As CDrive.cdOrigenAlerta, ByVal UnidadRaiz As String, ByVal Mensaje As String, ByVal Fecha As Date)
        Dim Alerta As New Alarma(Tipo, UnidadRaiz, My.Settings.NombreEquipo & " tiene una alerta en el disco " & UnidadRaiz, Mensaje, Fecha)
        colAlarmas.Add(Alerta, Alerta.ObtenerKey)
    End Sub

    ''' <summary>
    ''' The timer is disabled before sending, so ticks during a slow send cannot start another pass;
    ''' EnviarTodasLasAlertasPEmail re-enables it in Finally.
    ''' </summary>
    Private Sub tmrEnviarAlertas_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEnviarAlertas.Tick
        On Error GoTo L1
        If colAlarmas.Count > 0 Then
            tmrEnviarAlertas.Enabled = False
            EnviarTodasLasAlertasPEmail()
        End If
L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    ''' <summary>
    ''' Mails each unsent alarm while the licence allows use and marks it sent on success. Failed
    ''' sends stay queued for the next tick. When no destinations are saved, nothing is sent and the
    ''' alarms remain queued.
    ''' </summary>
    Private Sub EnviarTodasLasAlertasPEmail()
        Try
            If luLicencia.LaLicenciaPermiteUsarProducto Then
                For Each Alarma As Alarma In colAlarmas
                    If (Not Alarma.Enviada) Then
                        If My.Settings.CorreosDestino.Length > 0 Then
                            If EnviarEmail(My.Settings.SMTPUsuario, My.Settings.SMTPCorreo, My.Settings.SMTPContrasenia, My.Settings.SMTPPuerto, My.Settings.SMTPActivarSSL, My.Settings.SMTPHost, My.Settings.CorreosDestino, ProductName & ": " & Alarma.Titulo, Alarma.Mensaje & vbNewLine & vbNewLine & "Fecha y hora de la alerta: " & Alarma.Fecha.ToString) Then
                                Alarma.Enviada = True
                            Else
                                AgregarAlerta("No se pudo enviar por correo la siguiente alerta: " & Alarma.Mensaje & vbNewLine & "Revise su salida de internet", "", "", False)
                            End If
                        End If
                    End If
                Next
                ' Sent alarms are removed from the last index to the first, so removing one never
                ' shifts the positions still to be visited.
                For K As Integer = colAlarmas.Count To 1 Step -1
                    Dim Alarma As Alarma = colAlarmas.Item(K)
                    If Alarma.Enviada Then
                        colAlarmas.Remove(K)
                    End If
                Next
            End If
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        Finally
            ' Once the licence no longer allows use, the timer stays off and queued alarms wait.
            If luLicencia.LaLicenciaPermiteUsarProducto Then
                tmrEnviarAlertas.Enabled = True
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Opens the link in the default browser through Process.Start and reports any failure as an
    ''' alert instead of raising it.
    ''' </summary>
    Private Sub picEvnelio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picEvnelio.Click
        Try
            Process.Start("http://www.evnelio.example")
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
    End Sub

    Private Sub picLogotipo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLogotipo.Click
        Try
            Process.Start("http://www.evnelio.example/redirecciona?destino=sccheckspace")
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each tick refreshes the licence label and may stop monitoring once the trial expires.
    ''' </summary>
    Private Sub tmrLicencia_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLicencia.Tick
        Try
            EstablecerTiempoLicencia()
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
    End Sub

    Private Sub llLicencia_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLicencia.LinkClicked
        Try
            ' The licence form is hidden first, so a click while it is already open shows it again
            ' with this window as owner.
            frmLicencia.Hide()
            frmLicencia.Show(Me)
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
    End Sub

    Private Sub frmParticionesDDisco_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Minimizing hides the window and leaves only the tray icon, whose balloon shows for
            ' 10 000 ms. The Resize that Mono raises while the window is shown again from the tray
            ' must not send it back there.
            If Me.WindowState = FormWindowState.Minimized AndAlso Not niBarraTareas.Visible Then
                niBarraTareas.Visible = True
                niBarraTareas.ShowBalloonTip(10000, Application.ProductName, "¡Hola! aquí estoy." & vbNewLine & "Haz doble click en mi cuando quieras abrirme.", ToolTipIcon.Info)
                Me.Visible = False
            End If
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the window only when minimized, and always maximizes it rather than returning to
    ''' its earlier size; the tray icon is then hidden.
    ''' </summary>
    Private Sub niBarraTareas_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles niBarraTareas.DoubleClick
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Maximized
            niBarraTareas.Visible = False
        End If
    End Sub

    Private Sub frmParticionesDDisco_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        
    End Sub

    Private Sub drParticiones_ItemsAdded(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.PowerPacks.DataRepeaterAddRemoveItemsEventArgs) Handles drParticiones.ItemsAdded
        
    End Sub

    Private Sub drParticiones_UserAddedItems(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.PowerPacks.DataRepeaterAddRemoveItemsEventArgs) Handles drParticiones.UserAddedItems
        
    End Sub

    ''' <summary>
    ''' Each repeater item starts with its assign button disabled, so a threshold can only be
    ''' applied after the user moves that item's track bar.
    ''' </summary>
    Private Sub drParticiones_ItemCloned(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.PowerPacks.DataRepeaterItemEventArgs) Handles drParticiones.ItemCloned
        Try
            Dim I As DataRepeaterItem = e.DataRepeaterItem
            Dim cmdAsignar As Button = I.Controls("cmdAsignar")
            cmdAsignar.Enabled = False
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the tray icon without changing the window's visibility or state.
    ''' </summary>
    Public Sub OcultarNotifyIcon()
        niBarraTareas.Visible = False
    End Sub


End Class
