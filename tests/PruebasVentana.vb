Imports System.Collections.ObjectModel
Imports Evnelio
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32

''' <summary>
''' The main window's own jobs: the port box, the tray icon and a second start, the start at login
''' and closing.
''' </summary>
Public Class PruebasVentana
    <Fact>
    Public Sub ElPuertoSoloAceptaNumeros()
        EnHiloUI(Sub()
                     Dim F = AbrirPrincipal()
                     ' A handled key is one the box drops: letters are dropped, while digits and
                     ' Ctrl+V pass through.
                     Dim Tecla As New KeyPressEventArgs("a"c)
                     Llamar(F.txtPuerto, "OnKeyPress", Tecla)
                     Assert.True(Tecla.Handled)
                     ' 22 is Ctrl+V, paste.
                     For Each Caracter In {"5"c, ChrW(22)}
                         Tecla = New KeyPressEventArgs(Caracter)
                         Llamar(F.txtPuerto, "OnKeyPress", Tecla)
                         Assert.False(Tecla.Handled)
                     Next
                     ' Text set in code skips the key filter. A value with a non-digit clears the
                     ' box entirely instead of losing only the letter, while 2525 is kept.
                     F.txtPuerto.Text = "25a"
                     Assert.Equal("", F.txtPuerto.Text)
                     F.txtPuerto.Text = "2525"
                     Assert.Equal("2525", F.txtPuerto.Text)
                 End Sub)
    End Sub

    ' Minimizing needs a window manager: the README's test command starts one.
    <Fact>
    Public Sub MinimizarVaALaBandejaYOtroArranqueLaMuestra()
        EnHiloUI(Sub()
                     Dim F = AbrirPrincipal()
                     Dim Icono = CType(Privado(F, "_niBarraTareas"), NotifyIcon)
                     ' Minimizing hides the form and shows the tray icon; EsperarQue waits for the
                     ' window manager's state change before the asserts.
                     F.WindowState = FormWindowState.Minimized
                     EsperarQue(Function() Not F.Visible)
                     Assert.False(F.Visible)
                     Assert.True(Icono.Visible)
                     ' Double-clicking the icon restores the form and hides the icon again, and
                     ' the 300 ms wait lets the form be shown.
                     Llamar(F, "niBarraTareas_DoubleClick", Icono, EventArgs.Empty)
                     Esperar(300)
                     Assert.True(F.Visible)
                     Assert.False(Icono.Visible)

                     F.WindowState = FormWindowState.Minimized
                     EsperarQue(Function() Icono.Visible)
                     ' The handler that a second start raises is called with an empty command
                     ' line. It must bring the minimized form back to Normal and hide the icon.
                     Llamar(Global.Evnelio.My.MyProject.Application, "MyApplication_StartupNextInstance", Nothing, New StartupNextInstanceEventArgs(New ReadOnlyCollection(Of String)({}), True))
                     EsperarQue(Function() F.WindowState = FormWindowState.Normal)
                     Assert.True(F.Visible)
                     Assert.Equal(FormWindowState.Normal, F.WindowState)
                     Assert.False(Icono.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ArrancarLoRegistraParaIniciarConWindows()
        EnHiloUI(Sub()
                     Dim Ruta = "Software\Microsoft\Windows\CurrentVersion\Run"
                     ' DeleteValue with False doesn't throw when the value is absent, so the test
                     ' starts without the Run entry, and opening alone must write the executable
                     ' path.
                     Registry.CurrentUser.CreateSubKey(Ruta).DeleteValue("Evnelio", False)
                     AbrirPrincipal()
                     Assert.Equal(Application.ExecutablePath, Registry.CurrentUser.OpenSubKey(Ruta).GetValue("Evnelio"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub CerrarPideConfirmacion()
        EnHiloUI(Sub()
                     Configuracion.UnidadesInexistentes = "/uno/,/dos/"
                     Dim F = AbrirPrincipal()
                     ' The list read on opening is cleared in the settings, yet after a confirmed
                     ' close it starts with both roots again, so closing writes back what the form
                     ' holds.
                     Configuracion.UnidadesInexistentes = ""
                     ' Answering No keeps the form open; answering Yes lets it close and be
                     ' disposed.
                     Assert.Equal({"¿Salir de Evnelio?"}, Mensajes(Sub() F.Close(), DialogResult.No))
                     Assert.True(F.Visible)
                     Assert.Equal({"¿Salir de Evnelio?"}, Mensajes(Sub() F.Close(), DialogResult.Yes))
                     Assert.True(F.IsDisposed)
                     Assert.StartsWith("/uno/,/dos/", Configuracion.UnidadesInexistentes)
                 End Sub)
    End Sub
End Class
