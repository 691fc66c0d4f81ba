Imports Evnelio

Public Class PruebasArranque
    <Fact>
    Public Sub AbreLaVentanaPrincipal()
        EnHiloUI(Sub()
                     Dim F = Global.Evnelio.My.MyProject.Forms.frmParticionesDDisco
                     F.Show()
                     Esperar(500)
                     Assert.StartsWith("Evnelio (v", F.Text)
                     Console.WriteLine(F.Text & " " & F.drParticiones.Controls.Count)
                     F.Dispose()
                 End Sub)
    End Sub
End Class
