' Runs when a second copy of the application is launched, bringing the already loaded partitions
' form back into view and hiding its tray icon. Any exception is reported as an alert rather than
' propagated.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Try
                ' Checked first because reading My.Forms would otherwise create a new form
                ' instance when none is loaded.
                If Evnelio.MGlobal.FormularioEstaCargado("frmParticionesDDisco") Then
                    My.Forms.frmParticionesDDisco.Visible = True
                    My.Forms.frmParticionesDDisco.WindowState = FormWindowState.Normal
                    My.Forms.frmParticionesDDisco.OcultarNotifyIcon()
                End If
            Catch ex As Exception
                Evnelio.MGlobal.AgregarAlerta(ex.Message, Err.Number.ToString, Me, True)
            End Try
        End Sub

    End Class

End Namespace
