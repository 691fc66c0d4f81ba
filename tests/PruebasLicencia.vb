Imports Evnelio

''' <summary>
''' The 30-day trial on the main window and the licence window.
''' </summary>
Public Class PruebasLicencia
    ''' <summary>
    ''' Opening the form the first time starts the trial at today, with 30 days shown and the space
    ''' monitor's timer running. Once the install date is moved past the trial, reopening must warn,
    ''' stop that timer, refuse saving and log a notice.
    ''' </summary>
    <Fact>
    Public Sub LaPruebaCorreYAlVencerDetieneElMonitor()
        EnHiloUI(Sub()
                     Dim F = AbrirPrincipal()
                     Assert.Equal("Licencia..." & vbCrLf & "(30 días de vencimiento)", F.llLicencia.Text)
                     Assert.Equal(Date.Today, Configuracion.FechaInstalacion)
                     Assert.True(CType(Privado(F, "_smMonitor"), SpaceMonitor).TemporizadorEstaActivo)
                     ' Closing asks for confirmation, so Yes is given as the answer to let this
                     ' form close before the next one opens.
                     Mensajes(Sub() F.Close(), DialogResult.Yes)

                     Dim Registro = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Evnelio", "alertas.log")
                     ' Only the log text written past this offset is checked at the end, so lines
                     ' left by earlier runs can't satisfy the assert. The 0 covers a log that
                     ' doesn't exist yet.
                     Dim Inicio = If(IO.File.Exists(Registro), IO.File.ReadAllText(Registro).Length, 0)
                     ' 31 days back is one day past the 30-day trial.
                     Configuracion.FechaInstalacion = Date.Today.AddDays(-31)
                     Configuracion.Save()
                     Assert.Equal({"El tiempo de prueba ha terminado para Evnelio."}, Mensajes(Sub() F = AbrirPrincipal()))
                     Assert.Equal("Licencia vencida", F.llLicencia.Text)
                     Assert.False(CType(Privado(F, "_smMonitor"), SpaceMonitor).TemporizadorEstaActivo)
                     Assert.Equal({"El tiempo de licencia de Evnelio ha vencido. No es posible guardar la información."}, Mensajes(Sub() F.btnGuardar.PerformClick()))
                     Assert.Contains("Aviso" & vbTab & "frmParticionesDDisco" & vbTab & vbTab & "Ha terminado el tiempo de prueba de Evnelio", IO.File.ReadAllText(Registro).Substring(Inicio))
                 End Sub)
    End Sub

    <Fact>
    Public Sub LaVentanaDeLicenciaRechazaLosNumeros()
        EnHiloUI(Sub()
                     Dim F = AbrirPrincipal()
                     Llamar(F, "llLicencia_LinkClicked", Nothing, Nothing)
                     Dim L = Formularios.frmLicencia
                     Assert.True(L.Visible)
                     Assert.Equal(EncriptarCadena(ObtenerNumeroDSerieDDisco(Raiz)), L.txtCodigoUso.Text)
                     Assert.EndsWith("Días probados: 0, Días disponibles: 30", L.lblDatosPrueba.Text)
                     ' Each case pairs the typed number with the only message expected. A lone
                     ' space counts as blank, plain words fail the format, and a well-formed
                     ' encrypted value is still the wrong licence.
                     For Each Caso In {({" ", "Debe introducir el número de licencia que le fué entregado."}),
                                       ({"no es un número", "Debe introducir un número de licencia adecuado."}),
                                       ({EncriptarCadena("ABCD-1234"), "Número de licencia incorrecto."})}
                         L.txtNumeroLicencia.Text = Caso(0)
                         Assert.Equal({Caso(1)}, Mensajes(Sub() L.btnAplicar.PerformClick()))
                     Next
                     ' None of the refused numbers may license the product or be stored.
                     Assert.False(luLicencia.Licenciado)
                     Assert.Equal("", Configuracion.NumeroLicencia)
                 End Sub)
    End Sub
End Class
