Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports Evnelio

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test on one UI thread with fresh settings, opens the program's windows as it
''' does, answers its message boxes and reaches the private members the tests drive.
''' </summary>
Module Ayudante
    ''' <summary>
    ''' Exposes the program's shared settings instance, so a value the tests set or check here is
    ''' the one the program's own code reads through My.Settings.
    ''' </summary>
    Public ReadOnly Property Configuracion As Global.Evnelio.My.MySettings
        Get
            Return Global.Evnelio.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' The program's default form instances: reading a form from here creates it on first use, or
    ''' again after it was disposed, so each test gets a fresh main form.
    ''' </summary>
    Public ReadOnly Property Formularios As Global.Evnelio.My.MyProject.MyForms
        Get
            Return Global.Evnelio.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Each test body queued by EnHiloUI waits here and runs in order, one at a time, on the single
    ''' UI thread.
    ''' </summary>
    Private ReadOnly Trabajos As New Concurrent.BlockingCollection(Of Action)
    ''' <summary>
    ''' Started when the module is first used. As a background thread it lives for the whole run
    ''' without keeping the process alive.
    ''' </summary>
    Private ReadOnly HiloUI As Thread = IniciarHiloUI()

    ' Mono's forms keep their timers working only on one thread, so every test runs on the same one.
    Private Function IniciarHiloUI() As Thread
        Dim Hilo As New Thread(Sub()
                                   ' GetConsumingEnumerable blocks while the queue is empty, so
                                   ' the thread waits between tests instead of ending.
                                   For Each Trabajo As Action In Trabajos.GetConsumingEnumerable()
                                       Trabajo()
                                   Next
                               End Sub) With {.IsBackground = True}
        ' Windows Forms and its dialogs expect a single-threaded apartment, and the state can only
        ' be set before Start.
        Hilo.SetApartmentState(ApartmentState.STA)
        Hilo.Start()
        Return Hilo
    End Function

    ' Runs the test with the settings at their defaults and without the shared state of the last one.
    Public Sub EnHiloUI(ByVal Cuerpo As Action)
        ' Written on the UI thread and read here only after Listo is signalled, so the wait orders
        ' the write before the read.
        Dim Falla As Exception = Nothing
        Using Listo As New ManualResetEventSlim()
            ' The reset, the test and the clean-up go in as one item of the queue, so no two tests
            ' interleave on the UI thread.
            Trabajos.Add(Sub()
                             Try
                                 ' Mono's Reset reloads what was saved, so each setting gets its default here.
                                 For Each Propiedad As System.Configuration.SettingsProperty In Configuracion.Properties
                                     ' A setting with no default gets the value a new instance of
                                     ' its type gives. Otherwise its invariant default string is
                                     ' converted, e.g. a Boolean default "False" becomes False.
                                     Configuracion(Propiedad.Name) = If(Propiedad.DefaultValue Is Nothing, Activator.CreateInstance(Propiedad.PropertyType),
                                         ComponentModel.TypeDescriptor.GetConverter(Propiedad.PropertyType).ConvertFromInvariantString(CStr(Propiedad.DefaultValue)))
                                 Next
                                 ' Saving makes these defaults also what a later Reload reads
                                 ' back.
                                 Configuracion.Save()
                                 ' The module's globals outlive any form, so they are cleared so
                                 ' that one test's partition table or licence can't reach the
                                 ' next.
                                 dtParticiones = Nothing
                                 luLicencia = Nothing
                                 Cuerpo()
                             Catch ex As Exception
                                 Falla = ex
                             Finally
                                 ' Copied to a list first, because disposing a form removes it
                                 ' from OpenForms while the loop walks it. This runs even after a
                                 ' failure, so the next test starts with no windows.
                                 For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     F.Dispose()
                                 Next
                                 Listo.Set()
                             End Try
                         End Sub)
            Listo.Wait()
        End Using
        ' The inner exception's full text, including its stack on the UI thread, becomes the
        ' message, so the runner shows where the test failed.
        If Falla IsNot Nothing Then Throw New Exception(Falla.ToString(), Falla)
    End Sub

    Public Sub Esperar(ByVal Milisegundos As Integer)
        Dim Fin As Date = Date.Now.AddMilliseconds(Milisegundos)
        Do
            ' Pumping messages while waiting lets timers, paints and message boxes on this thread
            ' be handled, which a bare Sleep would freeze. The loop body runs at least once, even
            ' for 0.
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Date.Now < Fin
    End Sub

    ' The window manager answers in its own time: waits up to 5 seconds for the condition.
    Public Sub EsperarQue(ByVal Condicion As Func(Of Boolean))
        Dim Fin As Date = Date.Now.AddSeconds(5)
        ' Checked after every 50 milliseconds of pumped messages. After 5 seconds it returns with
        ' the condition still false, and the caller's assert then fails.
        Do Until Condicion() OrElse Date.Now > Fin
            Esperar(50)
        Loop
    End Sub

    Public Function AbrirPrincipal() As frmParticionesDDisco
        Dim F As frmParticionesDDisco = Formularios.frmParticionesDDisco
        F.Show()
        ' Show returns at once. The 200-millisecond pump lets the form's Load and first layout run
        ' before the test touches its controls.
        Esperar(200)
        Return F
    End Function

    ''' <summary>
    ''' Runs the action, answering each message box it opens with Respuesta, and returns their texts.
    ''' </summary>
    Public Function Mensajes(ByVal Accion As Action, Optional ByVal Respuesta As DialogResult = DialogResult.OK) As List(Of String)
        Dim Textos As New List(Of String)
        ' A forms timer ticks on this thread, so it is served by the modal loop of each message
        ' box while Accion is blocked inside it.
        Dim Reloj As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Reloj.Tick, Sub()
                                   For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       ' Setting DialogResult closes a modal form. Checking for
                                       ' None keeps a box that is still closing from being counted
                                       ' twice.
                                       If F.GetType().Name = "MessageBoxForm" AndAlso F.Visible AndAlso F.DialogResult = DialogResult.None Then
                                           ' The box's text is read from Mono's private field of
                                           ' that name.
                                           Textos.Add(CStr(Privado(F, "msgbox_text")))
                                           F.DialogResult = Respuesta
                                       End If
                                   Next
                               End Sub
        Reloj.Start()
        Accion()
        ' Pumps messages for 100 more milliseconds before the timer is disposed.
        Esperar(100)
        Reloj.Dispose()
        Return Textos
    End Function

    Public Function Privado(ByVal Objeto As Object, ByVal Nombre As String) As Object
        Dim Tipo As Type = Objeto.GetType()
        Do
            ' DeclaredOnly finds a private field only on the class that declares it, so the search
            ' climbs from the object's own type through its bases.
            Dim Campo As FieldInfo = Tipo.GetField(Nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If Campo IsNot Nothing Then Return Campo.GetValue(Objeto)
            Tipo = Tipo.BaseType
        Loop
    End Function

    Public Sub Llamar(ByVal Objeto As Object, ByVal Metodo As String, ParamArray Argumentos() As Object)
        ' Finds a method by name whether it is public or not, e.g. an event handler, and calls it
        ' with the arguments given, such as (sender, e).
        Objeto.GetType().GetMethod(Metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Objeto, Argumentos)
    End Sub

    ''' <summary>
    ''' The 30-second refresh of the drives, as the monitor's timer runs it.
    ''' </summary>
    Public Sub Refrescar(ByVal F As frmParticionesDDisco)
        ' Calls the monitor's timer handler directly with no sender, so the refresh happens at
        ' once instead of after the interval.
        Llamar(Privado(F, "_smMonitor"), "tmrTemporizador_Tick", Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The item of the drive mounted at Raiz.
    ''' </summary>
    Public Function Elemento(ByVal F As frmParticionesDDisco, ByVal Raiz As String) As Control
        ' Each repeater item holds its own copy of the template's lblUnidad, whose text is the
        ' drive root. First throws when no item shows Raiz.
        Return F.drParticiones.Controls.Cast(Of Control).First(Function(I) I.Controls("lblUnidad").Text = Raiz)
    End Function

    Public Function Raiz() As String
        ' The root of the drive the program runs from, the same root LicenciaDUso takes the disk
        ' serial from.
        Return IO.Path.GetPathRoot(Application.StartupPath)
    End Function

    Public Sub Monitorear(ByVal Raiz As String, ByVal Serie As String, ByVal Porcentaje As String, Optional ByVal Estado As String = "0")
        Configuracion.UniAMonRutaRaiz = Raiz
        Configuracion.UniAMonNumeroSerie = Serie
        Configuracion.UniAMonPorcOupadoPAlertar = Porcentaje
        Configuracion.UniAMonUltEstadoMon = Estado
        ' Saved so that a form opened afterwards loads this drive as the monitored one.
        Configuracion.Save()
    End Sub
End Module

''' <summary>
''' An SMTP server on 127.0.0.1 that keeps every message it is sent.
''' </summary>
Public Class ServidorSMTP
    Implements IDisposable

    ''' <summary>
    ''' Port 0 lets the system pick a free port, read back through Puerto once Start has run, so
    ''' each server gets its own port.
    ''' </summary>
    Private ReadOnly Escucha As New TcpListener(IPAddress.Loopback, 0)
    ''' <summary>
    ''' Written by the listener thread and read by the tests. Each add is made under SyncLock on the
    ''' list.
    ''' </summary>
    Public ReadOnly Recibidos As New List(Of String)
    ' The password of the last AUTH LOGIN.
    Public Clave As String

    Public Sub New()
        Escucha.Start()
        Dim Hilo As New Thread(AddressOf Atender) With {.IsBackground = True}
        Hilo.Start()
    End Sub

    Public ReadOnly Property Puerto As Integer
        Get
            Return CType(Escucha.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Sub Atender()
        Try
            Do
                ' Only one client is served at a time: the next is accepted after this one sends
                ' QUIT or closes.
                Using Cliente As TcpClient = Escucha.AcceptTcpClient(), Flujo As NetworkStream = Cliente.GetStream(),
                      Lector As New IO.StreamReader(Flujo), Escritor As New IO.StreamWriter(Flujo) With {.AutoFlush = True, .NewLine = vbCrLf}
                    Escritor.WriteLine("220 prueba")
                    Do
                        Dim Linea As String = Lector.ReadLine()
                        ' A closed connection, which makes ReadLine return Nothing, ends the
                        ' session the same way QUIT does.
                        If Linea Is Nothing OrElse Linea.ToUpper.StartsWith("QUIT") Then Exit Do
                        Dim Respuesta As String = "250 ok"
                        If Linea.ToUpper.StartsWith("EHLO") Then
                            ' A "250-" line continues the reply. The final "250 " line advertises
                            ' AUTH LOGIN, so the client logs in.
                            Escritor.WriteLine("250-prueba")
                            Respuesta = "250 AUTH LOGIN"
                        ElseIf Linea.ToUpper.StartsWith("AUTH LOGIN") Then
                            Escritor.WriteLine("334 VXNlcm5hbWU6")
                            ' The client answers each 334 prompt with one Base64 line. The first
                            ' line is read and dropped, and the second is decoded and kept as the
                            ' password.
                            Lector.ReadLine()
                            Escritor.WriteLine("334 UGFzc3dvcmQ6")
                            Clave = Text.Encoding.UTF8.GetString(Convert.FromBase64String(Lector.ReadLine()))
                            Respuesta = "235 ok"
                        ElseIf Linea.ToUpper.StartsWith("DATA") Then
                            Escritor.WriteLine("354 fin con .")
                            Dim Mensaje As New Text.StringBuilder
                            Do
                                Linea = Lector.ReadLine()
                                ' Every line before the lone "." is taken as the message, headers
                                ' and body alike.
                                If Linea = "." Then Exit Do
                                Mensaje.AppendLine(Linea)
                            Loop
                            SyncLock Recibidos
                                Recibidos.Add(Mensaje.ToString)
                            End SyncLock
                        End If
                        ' Any command not handled above, such as MAIL FROM or RCPT TO, gets "250
                        ' ok".
                        Escritor.WriteLine(Respuesta)
                    Loop
                    Escritor.WriteLine("221 adios")
                End Using
            Loop
        Catch
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes the blocked AcceptTcpClient throw, and the empty Catch ends
        ' the thread. From then on nothing answers on Puerto.
        Escucha.Stop()
    End Sub
End Class
