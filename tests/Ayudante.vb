Imports System.Reflection
Imports System.Threading
Imports Evnelio

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on a thread of its own, with fresh settings, and answers the message boxes the
''' program opens.
''' </summary>
Module Ayudante
    Public Sub EnHiloUI(ByVal Cuerpo As Action)
        Dim Falla As Exception = Nothing
        Dim Hilo As New Thread(Sub()
                                   Try
                                       Cuerpo()
                                   Catch ex As Exception
                                       Falla = ex
                                   End Try
                               End Sub)
        Hilo.SetApartmentState(ApartmentState.STA)
        Hilo.Start()
        Hilo.Join()
        If Falla IsNot Nothing Then Throw New Exception(Falla.Message, Falla)
    End Sub

    Public Sub Esperar(ByVal Milisegundos As Integer)
        Dim Fin As Date = Date.Now.AddMilliseconds(Milisegundos)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Date.Now < Fin
    End Sub
End Module
