Imports System.IO
Imports Evnelio

''' <summary>
''' The jobs of the drive list: start, the items, setting and removing a threshold, and the three
''' alerts of the periodic check.
''' </summary>
Public Class PruebasUnidades
    <Fact>
    Public Sub ArrancaConUnElementoPorUnidad()
        EnHiloUI(Sub()
                     Dim F = AbrirPrincipal()
                     Assert.StartsWith("Evnelio (v", F.Text)
                     ' Roots are taken in DriveInfo.GetDrives order with duplicates removed, and
                     ' each item's lblUnidad must match them one for one, in the same order.
                     Dim Raices = DriveInfo.GetDrives().Select(Function(D) D.RootDirectory.ToString).Distinct.ToList
                     Assert.Equal(Raices, F.drParticiones.Controls.Cast(Of Control).Select(Function(I) I.Controls("lblUnidad").Text).ToList)
                 End Sub)
    End Sub

    <Fact>
    Public Sub CadaElementoMuestraSuUnidad()
        EnHiloUI(Sub()
                     Dim F = AbrirPrincipal()
                     Dim D As New DriveInfo(Raiz)
                     Dim I = Elemento(F, Raiz)
                     ' The used share is rounded to a whole percent. For example, 200 GB used of
                     ' 500 GB gives 40, so the item must show 40% used, 60% free and a gauge at
                     ' 40.
                     Dim Ocupado = Math.Round((D.TotalSize - D.TotalFreeSpace) / D.TotalSize * 100)
                     Assert.Equal(D.VolumeLabel, I.Controls("lblNombre").Text)
                     Assert.Equal(FormatearTamanioBytes(D.TotalSize), I.Controls("lblTamanio").Text)
                     Assert.Equal(Ocupado & "%", I.Controls("lblPorcOcupado").Text)
                     Assert.Equal(100 - Ocupado & "%", I.Controls("lblPorcLibre").Text)
                     Assert.Equal(CSng(Ocupado), CType(I.Controls("udActual"), UDisco).PorcentajeLLeno)
                 End Sub)
    End Sub

    ' Moves the item's slider as the user does and presses its Asignar; returns the messages shown.
    ' The bound controls show the row's new values once the form's 2-second timer has committed it.
    Private Function Asignar(ByVal I As Control, ByVal Valor As Integer) As List(Of String)
        Dim Barra = CType(I.Controls("tbLlenoPorAlertar"), TrackBar)
        Barra.Value = Valor
        ' Setting Value in code doesn't raise Scroll, so OnScroll is invoked to run the handler
        ' that a drag of the slider would run.
        Llamar(Barra, "OnScroll", EventArgs.Empty)
        Dim Boton = CType(I.Controls("cmdAsignar"), Button)
        ' Focus moves to the button before the click, as it does when the user clicks it.
        Boton.Focus()
        Return Mensajes(Sub() Boton.PerformClick())
    End Function

    <Fact>
    Public Sub AsignarUnPorcentajeMonitoreaLaUnidad()
        EnHiloUI(Sub()
                     Dim F = AbrirPrincipal()
                     Dim I = Elemento(F, Raiz)
                     Dim Ocupado = CInt(Val(I.Controls("lblPorcOcupado").Text))
                     ' A threshold equal to the current use is refused, and so is 0 on a drive
                     ' that isn't monitored; neither stores a drive.
                     Assert.Equal({"El valor debe ser mayor al porcentaje actual ocupado."}, Asignar(I, Ocupado))
                     Assert.Equal({"Tienes que asignar un porcentaje válido."}, Asignar(I, 0))
                     Assert.Equal("", Configuracion.UniAMonRutaRaiz)

                     Assert.Empty(Asignar(I, Ocupado + 1))
                     ' 2100 ms is just past the 2-second commit timer, so the bound labels and
                     ' settings are read after the row is committed.
                     Esperar(2100)
                     Assert.Equal(FormatearTamanioBytes(CDrive.ObtenerBytesLibresPPorcentajeDOcupacion(New DriveInfo(Raiz).TotalSize, Ocupado + 1)) & " libres", I.Controls("lblBytesDPorcentajeLLeno").Text)
                     ' The drive is stored as the only entry: root, serial, threshold as text and
                     ' a last state of 0.
                     Assert.Equal({Raiz, ObtenerNumeroDSerieDDisco(Raiz), CStr(Ocupado + 1), "0"},
                                  {Configuracion.UniAMonRutaRaiz, Configuracion.UniAMonNumeroSerie, Configuracion.UniAMonPorcOupadoPAlertar, Configuracion.UniAMonUltEstadoMon})
                     Assert.True(CType(I.Controls("udParaAlertar"), UDisco).MostrarLupa)
                     ' After a successful assignment the button is left disabled.
                     Assert.False(I.Controls("cmdAsignar").Enabled)
                 End Sub)
    End Sub

    ' A second drive's row, added as the refresh adds one; its item must show the row's changes.
    <Fact>
    Public Sub UnElementoQueNoEsElPrimeroMuestraSuFila()
        EnHiloUI(Sub()
                     Dim F = AbrirPrincipal()
                     ' The new row copies row 0 under another root, and AcceptChanges marks it
                     ' unchanged. The item built for it must write to this row, not to row 0.
                     Dim Fila = dtParticiones.NewRow()
                     Fila.ItemArray = dtParticiones.Rows(0).ItemArray
                     Fila("EsAcUnidad") = "/segunda/"
                     dtParticiones.Rows.Add(Fila)
                     dtParticiones.AcceptChanges()
                     Dim I = Elemento(F, "/segunda/")
                     Dim Valor = CInt(Val(I.Controls("lblPorcOcupado").Text)) + 1

                     Assert.Empty(Asignar(I, Valor))
                     Esperar(2100)
                     ' EsAcTamanio was copied from row 0, so the expected free bytes use that size
                     ' with the new threshold.
                     Assert.Equal(FormatearTamanioBytes(CDrive.ObtenerBytesLibresPPorcentajeDOcupacion(Fila("EsAcTamanio"), Valor)) & " libres", I.Controls("lblBytesDPorcentajeLLeno").Text)
                     Assert.Equal("/segunda/", Configuracion.UniAMonRutaRaiz)
                     Assert.True(CType(I.Controls("udParaAlertar"), UDisco).MostrarLupa)
                 End Sub)
    End Sub

    <Fact>
    Public Sub CeroEnUnaUnidadMonitoreadaLaQuita()
        EnHiloUI(Sub()
                     ' The drive starts monitored at 99% with last state 2.
                     Monitorear(Raiz, ObtenerNumeroDSerieDDisco(Raiz), "99", "2")
                     Dim F = AbrirPrincipal()
                     ' 0 on a monitored drive is accepted with no message and removes it, unlike 0
                     ' on an unmonitored one.
                     Assert.Empty(Asignar(Elemento(F, Raiz), 0))
                     Esperar(2100)
                     ' It was the only drive, so all four lists end empty.
                     Assert.Equal({"", "", "", ""}, {Configuracion.UniAMonRutaRaiz, Configuracion.UniAMonNumeroSerie, Configuracion.UniAMonPorcOupadoPAlertar, Configuracion.UniAMonUltEstadoMon})
                     Assert.False(CType(Elemento(F, Raiz).Controls("udParaAlertar"), UDisco).MostrarLupa)
                 End Sub)
    End Sub

    <Fact>
    Public Sub UnaUnidadLlenaAlertaUnaVez()
        EnHiloUI(Sub()
                     ' A 1% threshold is below the drive's use, so the check made on opening
                     ' reports it full, stores state 1 and adds exactly one alarm.
                     Monitorear(Raiz, ObtenerNumeroDSerieDDisco(Raiz), "1")
                     Dim F = AbrirPrincipal()
                     Dim Alarmas = CType(Privado(F, "colAlarmas"), Collection)
                     Assert.Contains("El disco " & Raiz & " está lleno.", F.txtAlertas.Text)
                     Assert.Equal(1, Alarmas.Count)
                     Assert.Equal("1", Configuracion.UniAMonUltEstadoMon)
                     Assert.True(CType(Elemento(F, Raiz).Controls("udActual"), UDisco).MostrarAlerta)

                     Dim Texto = F.txtAlertas.Text
                     ' A second check with the state already 1 adds neither text nor alarm, since
                     ' the alert is raised on the change of state, not on every check.
                     Refrescar(F)
                     Assert.Equal(Texto, F.txtAlertas.Text)
                     Assert.Equal(1, Alarmas.Count)

                     ' Raising the threshold to 99 brings the state back to 2 and clears the
                     ' gauge's alert.
                     Configuracion.UniAMonPorcOupadoPAlertar = "99"
                     Refrescar(F)
                     Assert.Equal("2", Configuracion.UniAMonUltEstadoMon)
                     Assert.False(CType(Elemento(F, Raiz).Controls("udActual"), UDisco).MostrarAlerta)
                 End Sub)
    End Sub

    <Fact>
    Public Sub UnCambioDeSerieAlerta()
        EnHiloUI(Sub()
                     ' The stored serial "0" differs from the real one, so opening reports both
                     ' serials in one alert and one alarm.
                     Monitorear(Raiz, "0", "99")
                     Dim F = AbrirPrincipal()
                     Assert.Contains("El número de serie de la unidad " & Raiz & " ha cambiado, el original era 0 y el actual es " & ObtenerNumeroDSerieDDisco(Raiz) & ".", F.txtAlertas.Text)
                     Assert.Equal(1, CType(Privado(F, "colAlarmas"), Collection).Count)
                 End Sub)
    End Sub

    <Fact>
    Public Sub UnaUnidadQueYaNoEstaAlertaUnaVez()
        EnHiloUI(Sub()
                     ' A monitored root that no longer exists is listed once, and a refresh
                     ' doesn't repeat it. Closing stores it in UnidadesInexistentes, and the next
                     ' opening raises no alert for it.
                     Monitorear("/no/existe/", "1A", "50")
                     Dim F = AbrirPrincipal()
                     Assert.Contains("Las siguientes unidades ya no se detectan en el equipo", F.txtAlertas.Text)
                     Assert.Contains("/no/existe/", F.txtAlertas.Text)
                     Dim Texto = F.txtAlertas.Text
                     Refrescar(F)
                     Assert.Equal(Texto, F.txtAlertas.Text)
                     Mensajes(Sub() F.Close(), DialogResult.Yes)
                     Assert.Equal("/no/existe/", Configuracion.UnidadesInexistentes)

                     F = AbrirPrincipal()
                     Assert.Equal("", F.txtAlertas.Text)
                 End Sub)
    End Sub
End Class
