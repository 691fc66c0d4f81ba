Imports Evnelio

''' <summary>
''' The SMTP configuration and the alerts sent by e-mail, against a server on 127.0.0.1.
''' </summary>
Public Class PruebasCorreo
    ' Fills the SMTP boxes as a user does for a server of their own.
    Private Sub Llenar(ByVal F As frmParticionesDDisco, ByVal Puerto As Integer)
        F.rbOtro.Checked = True
        F.txtCorreosDestino.Text = "uno@prueba.example, dos@prueba.example"
        F.txtUsuario.Text = "usuario"
        F.txtCorreo.Text = "alertas@prueba.example"
        F.txtContrasena.Text = "clave"
        F.txtPuerto.Text = Puerto.ToString
        ' SSL is off because the test server speaks plain SMTP.
        F.cbActivarSSL.Checked = False
        F.txtHost.Text = "127.0.0.1"
        F.txtNombreEquipo.Text = "equipo1"
    End Sub

    <Fact>
    Public Sub GuardarYEnviarPrueba()
        EnHiloUI(Sub()
                     Using Servidor As New ServidorSMTP
                         Dim F = AbrirPrincipal()
                         Llenar(F, Servidor.Puerto)
                         ' A valid configuration shows two boxes in order: first the save, then
                         ' the result of the test mail.
                         Dim Textos = Mensajes(Sub() F.btnGuardar.PerformClick())
                         Assert.Equal("Guardado con éxito.", Textos(0))
                         Assert.StartsWith("Envío exitoso.", Textos(1))
                         ' The test mail arrives as one message, even though it has two
                         ' destination addresses.
                         Assert.Single(Servidor.Recibidos)
                         Assert.Contains("uno@prueba.example", Servidor.Recibidos(0))
                         ' The password is sent as typed, and not kept in plain text in the settings.
                         Assert.Equal("clave", Servidor.Clave)
                         ' The stored value is the protected form of the password, yet the
                         ' reloaded form below shows the typed text again.
                         Assert.NotEqual("clave", Configuracion.SMTPContrasenia)
                         ' Closing the form opens a box, which is answered Yes so the form goes.
                         Mensajes(Sub() F.Close(), DialogResult.Yes)

                         ' Reload reads back what was saved, so the second form shows the stored
                         ' values and not ones left in memory.
                         Configuracion.Reload()
                         F = AbrirPrincipal()
                         Assert.True(F.rbOtro.Checked)
                         Assert.False(F.cbActivarSSL.Checked)
                         Assert.Equal({"uno@prueba.example, dos@prueba.example", "usuario", "alertas@prueba.example", "clave", Servidor.Puerto.ToString, "127.0.0.1", "equipo1"},
                                      {F.txtCorreosDestino.Text, F.txtUsuario.Text, F.txtCorreo.Text, F.txtContrasena.Text, F.txtPuerto.Text, F.txtHost.Text, F.txtNombreEquipo.Text})
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub UnaAlertaEncoladaSeEnviaYSaleDeLaCola()
        EnHiloUI(Sub()
                     Using Servidor As New ServidorSMTP
                         Dim F = AbrirPrincipal()
                         Llenar(F, Servidor.Puerto)
                         Mensajes(Sub() F.btnGuardar.PerformClick())
                         ' Kept by reference, so its count can be read after each tick.
                         Dim Alarmas = CType(Privado(F, "colAlarmas"), Collection)
                         F.AgregarAlarma(CDrive.cdOrigenAlerta.cdoaChequeoDEspacio, Raiz, "El disco está lleno.", Date.Now)
                         ' The send timer's handler is called directly. The count of 2 is the test
                         ' mail from the save plus this alert, and an alert that was sent leaves
                         ' the queue.
                         Llamar(F, "tmrEnviarAlertas_Tick", Nothing, EventArgs.Empty)
                         Assert.Equal(0, Alarmas.Count)
                         Assert.Equal(2, Servidor.Recibidos.Count)

                         ' With the listener stopped the send fails and the alert stays queued for
                         ' a later tick.
                         Servidor.Dispose()
                         F.AgregarAlarma(CDrive.cdOrigenAlerta.cdoaChequeoDEspacio, Raiz, "El disco está lleno.", Date.Now)
                         Llamar(F, "tmrEnviarAlertas_Tick", Nothing, EventArgs.Empty)
                         Assert.Equal(1, Alarmas.Count)
                     End Using
                 End Sub)
    End Sub

    <Fact>
    Public Sub LaConfiguracionIncompletaSeRechaza()
        EnHiloUI(Sub()
                     Dim F = AbrirPrincipal()
                     ' Each case is a box, the text it gets and the only message expected. Seven
                     ' addresses exceed the limit of six, "alertas@prueba" has no dot after the @,
                     ' and a lone space counts as blank.
                     Dim Casos As New List(Of Tuple(Of TextBox, String, String)) From {
                         Tuple.Create(F.txtCorreosDestino, "", "Debe capturar los correos destino separados por , (coma), se permiten hasta 6 correos."),
                         Tuple.Create(F.txtCorreosDestino, "a@b.mx,c@d.mx,e@f.mx,g@h.mx,i@j.mx,k@l.mx,m@n.mx", "Se permite cuando mucho 6 correos destinatarios."),
                         Tuple.Create(F.txtCorreosDestino, "a@b.mx, sin-arroba", "Los correos destino indicados no tienen un formato adecuado."),
                         Tuple.Create(F.txtCorreo, " ", "Debe capturar la dirección de correo a usar para enviar las alertas."),
                         Tuple.Create(F.txtCorreo, "alertas@prueba", "El formato de la dirección de correo no es adecuado."),
                         Tuple.Create(F.txtUsuario, "", "Debe capturar el Usuario para conectarse al servidor SMTP."),
                         Tuple.Create(F.txtContrasena, "", "Capture la contraseña de la cuenta de correo."),
                         Tuple.Create(F.txtPuerto, "", "Indique el número de puerto que se usará para la conexión con el servidor SMTP."),
                         Tuple.Create(F.txtHost, "", "Indique el nombre de host o dirección IP del servidor SMTP."),
                         Tuple.Create(F.txtNombreEquipo, "", "Indique el nombre de este equipo, le es útil para que pueda identificarlo en las alertas.")}
                     For Each Caso In Casos
                         Llenar(F, 25)
                         ' Every case starts from a valid configuration and breaks a single box,
                         ' so exactly one box, with that case's text, must appear.
                         Caso.Item1.Text = Caso.Item2
                         Assert.Equal({Caso.Item3}, Mensajes(Sub() F.btnGuardar.PerformClick()))
                     Next
                     ' None of the rejected saves reached the settings.
                     Assert.Equal("", Configuracion.CorreosDestino)

                     ' Nothing listens on the port of a closed server: saved, but the test mail fails.
                     Dim Puerto As Integer
                     Using Servidor As New ServidorSMTP
                         ' Disposing at once leaves a free port with nothing listening on it.
                         Puerto = Servidor.Puerto
                     End Using
                     Llenar(F, Puerto)
                     ' The settings are saved before the test mail is tried, so the save is
                     ' confirmed even though the send then fails.
                     Assert.Equal({"Guardado con éxito.", "No se pudo enviar el correo de prueba, revise la configuración SMTP."}, Mensajes(Sub() F.btnGuardar.PerformClick()))
                 End Sub)
    End Sub
End Class
