Imports Evnelio

''' <summary>
''' The rules the jobs rest on: the lists of monitored drives in the settings, the trial's days, and
''' the sizes, addresses, codes and serials the window shows and checks.
''' </summary>
Public Class PruebasReglas
    ''' <summary>
    ''' Returns the four comma-joined settings lists in one order (roots, serials, alert
    ''' percentages, last states), so one assert checks that a drive keeps the same position in all
    ''' of them.
    ''' </summary>
    Private Function Listas() As String()
        Return {Configuracion.UniAMonRutaRaiz, Configuracion.UniAMonNumeroSerie, Configuracion.UniAMonPorcOupadoPAlertar, Configuracion.UniAMonUltEstadoMon}
    End Function

    <Fact>
    Public Sub LasListasDeUnidadesMonitoreadasQuedanAlineadas()
        EnHiloUI(Sub()
                     CDrive.GenerarArreglosDUnidadesMonitoreadas(True)
                     CDrive.AsignarUnaUnidadPMonitorear("/a/", "S1", 10)
                     CDrive.AsignarUnaUnidadPMonitorear("/b/", "S2", 20)
                     ' Drives are appended in call order, and each one given without a state
                     ' starts at 0.
                     Assert.Equal({"/a/,/b/", "S1,S2", "10,20", "0,0"}, Listas())

                     ' Regenerating keeps the stored drives. Assigning an existing root replaces
                     ' its serial and percentage in place, ecdrcdeTodoBien is stored as 2 and
                     ' ecdrcdeFaltaEspacio as 1, and a root not in the lists, such as /c/, changes
                     ' nothing.
                     CDrive.GenerarArreglosDUnidadesMonitoreadas(True)
                     CDrive.AsignarUnaUnidadPMonitorear("/a/", "S9", 30, CDrive.ecdResultadoChequedoDEspacio.ecdrcdeTodoBien)
                     CDrive.ActualizarUltimoEstadoDMon("/b/", CDrive.ecdResultadoChequedoDEspacio.ecdrcdeFaltaEspacio)
                     CDrive.ActualizarUltimoEstadoDMon("/c/", CDrive.ecdResultadoChequedoDEspacio.ecdrcdeTodoBien)
                     Assert.Equal({"/a/,/b/", "S9,S2", "30,20", "2,1"}, Listas())

                     ' A drive added after the lists were read is kept by the updates that follow.
                     CDrive.AsignarUnaUnidadPMonitorear("/c/", "S3", 40)
                     CDrive.ActualizarUltimoEstadoDMon("/b/", CDrive.ecdResultadoChequedoDEspacio.ecdrcdeTodoBien)
                     CDrive.AsignarUnaUnidadPMonitorear("/a/", "S8", 35, CDrive.ecdResultadoChequedoDEspacio.ecdrcdeTodoBien)
                     Assert.Equal({"/a/,/b/,/c/", "S8,S2,S3", "35,20,40", "2,2,0"}, Listas())

                     CDrive.RemoverUnaUnidadPMonitorear("/a/")
                     Assert.Equal({"/b/,/c/", "S2,S3", "20,40", "2,0"}, Listas())
                     ' Reading the settings back gives the same lists, so the removal was saved
                     ' and not only held in memory.
                     Configuracion.Reload()
                     Assert.Equal({"/b/,/c/", "S2,S3", "20,40", "2,0"}, Listas())
                 End Sub)
    End Sub

    <Fact>
    Public Sub LaPruebaDuraTreintaDias()
        EnHiloUI(Sub()
                     ' Each case is days since install, days tried and days left. Days left is 30
                     ' minus days tried with a floor of 0, so 45 days gives 0, not -15, and use is
                     ' allowed only while a day remains.
                     For Each Caso In {({0, 0, 30}), ({29, 29, 1}), ({30, 30, 0}), ({45, 45, 0})}
                         Configuracion.FechaInstalacion = Date.Today.AddDays(-Caso(0))
                         Dim Licencia As New LicenciaDUso(Nothing)
                         Assert.Equal(Caso(1), Licencia.DiasProbados)
                         Assert.Equal(Caso(2), Licencia.DiasQQuedanPProbar)
                         Assert.Equal(Caso(2) = 0, Licencia.TiempoDPruebaHaExpirado)
                         Assert.Equal(Caso(2) > 0, Licencia.LaLicenciaPermiteUsarProducto)
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub TamaniosCorreosCodigosYSeries()
        Assert.Equal("0 bytes", FormatearTamanioBytes(0))
        ' 524288 is 512 × 1024, and 500107862016 / 1024³ ≈ 465.76, so the units step by 1024 and
        ' show two decimals. The expected text uses ToString, so its decimal separator follows the
        ' current culture.
        Assert.Equal("512 KB", FormatearTamanioBytes(524288))
        Assert.Equal(465.76.ToString & " GB", FormatearTamanioBytes(500107862016))

        Assert.True(EsValidoCorreoE("alertas@prueba.example"))
        For Each Correo In {"alertas@prueba", "alertas prueba@prueba.example", "@prueba.example", ""}
            Assert.False(EsValidoCorreoE(Correo), Correo)
        Next

        Assert.Equal("85086459E0244704", DesencriptarCadena(EncriptarCadena("85086459E0244704")))
        ' Text that isn't an encrypted string throws FormatException instead of decoding to
        ' something.
        Assert.Throws(Of FormatException)(Function() DesencriptarCadena("no es un código"))

        Assert.NotEqual("", ObtenerNumeroDSerieDDisco(Raiz))
        ' A path that is no drive gives an empty serial rather than an exception.
        Assert.Equal("", ObtenerNumeroDSerieDDisco("/no/existe/"))
    End Sub
End Class
