''' <summary>
''' Lets the user view and apply a product licence through the shared luLicencia object. On load it
''' shows an encrypted form of the disk serial as a usage code, the stored licence number and either
''' a licensed notice or the trial figures. Applying a licence first checks that the entered text
''' can be decrypted, then calls Licenciar, then calls frmParticionesDDisco.CrearLicenciador, and
''' only after that re-reads Licenciado to decide between success and failure.
''' </summary>
Public Class frmLicencia
    Private Sub frmLicencia_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            'Mostrar datos necesarios para licencias.
            txtCodigoUso.Text = EncriptarCadena(luLicencia.NumeroSerieDisco)
            txtNumeroLicencia.Text = luLicencia.NumeroLicencia
            ' MostrarDatos runs after the text boxes are filled, so the licensed branch can lock
            ' the licence box holding the stored number.
            MostrarDatos()
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
    End Sub

    Private Sub MostrarDatos()
        ' When licensed, the apply button, the licence box and the purchase link are turned off so
        ' no further licence can be entered. Otherwise the install date, days used and days left
        ' are shown.
        If luLicencia.Licenciado Then
            'Licenciado.
            lblDatosPrueba.Text = "Producto licenciado, gracias por adquirir la licencia."

            'Quitar posibilidad de aplicar mas licencias.
            btnAplicar.Enabled = False
            txtNumeroLicencia.ReadOnly = True
            llComprar.Visible = False
        Else
            'Límite de prueba.
            lblDatosPrueba.Text = "Fecha de instalación: " & luLicencia.FechaInstalacion.ToString() & ", Días probados: " & luLicencia.DiasProbados.ToString() & ", Días disponibles: " & luLicencia.DiasQQuedanPProbar.ToString()
        End If
    End Sub

    Private Sub btnCerrar_Click(sender As System.Object, e As System.EventArgs) Handles btnCerrar.Click
        Try
            Me.Close()
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
    End Sub

    Private Sub cmdCopiar_Click(sender As System.Object, e As System.EventArgs) Handles cmdCopiar.Click
        Try
            ' Copies the encrypted code shown in the box, not the raw disk serial.
            My.Computer.Clipboard.SetText(txtCodigoUso.Text)
            Beep()
            MsgBox("Se ha copiado al portapapeles.", vbInformation)
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
    End Sub

    Private Sub llComprar_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llComprar.LinkClicked
        Try
            Process.Start(URL_COMPRAR)
        Catch ex As Exception
            AgregarAlerta(ex.Message, "", Me, True)
        End Try
    End Sub

    Private Sub btnAplicar_Click(sender As System.Object, e As System.EventArgs) Handles btnAplicar.Click
        Try
            Dim sCodigoDisco = ""
            Dim bEsNumero = True

            ' The trimmed text is written back, so both the decrypt check and Licenciar get the
            ' value without surrounding spaces.
            txtNumeroLicencia.Text = txtNumeroLicencia.Text.Trim()
            If txtNumeroLicencia.Text.Length = 0 Then
                Beep()
                MsgBox("Debe introducir el número de licencia que le fué entregado.", vbExclamation)
                Exit Sub
            End If

            ' Decryption serves as a format check. If it throws, the input is rejected with the
            ' "adecuado" message.
            Try
                'Conversion del número de licencia.
                sCodigoDisco = DesencriptarCadena(txtNumeroLicencia.Text)
            Catch ex As Exception
                bEsNumero = False
            End Try

            If bEsNumero Then

                ' Licenciar receives the entered text itself, not its decrypted form, together
                ' with the disk serial.
                If luLicencia.Licenciar(txtNumeroLicencia.Text, luLicencia.NumeroSerieDisco) Then
                    frmParticionesDDisco.CrearLicenciador()

                    ' A True result from Licenciar is not enough. Success is decided by Licenciado
                    ' after CrearLicenciador runs.
                    If luLicencia.Licenciado Then
                        MostrarDatos()

                        Beep()
                        MsgBox("Licencia aplicada con éxito", vbInformation)
                    Else
                        Beep()
                        MsgBox("Número de licencia inválido.", vbExclamation)
                    End If
                Else
                    Beep()
                    MsgBox("Número de licencia incorrecto.", vbExclamation)
                End If
            Else
                Beep()
                MsgBox("Debe introducir un número de licencia adecuado.", vbExclamation)
            End If
        Catch ex As Exception
            ' Any other failure while applying shows a generic message instead of the alert used
            ' elsewhere.
            Beep()
            MsgBox("Debe introducir un número de licencia correcto.", vbExclamation)
        End Try
    End Sub
End Class
