''' <summary>
''' Hooks KeyPress and TextChanged on the given TextBox. The handlers keep this instance alive as
''' long as the TextBox holds them.
''' </summary>
Public Class CSoloNumeros
    'Yo: Nos permite restringir a sólo números un cierto textbox
    Private txtTextboxOrigen As TextBox

    Public Sub New(ByRef TextBoxOrigen As TextBox)
        txtTextboxOrigen = TextBoxOrigen

        'Yo: Asignamos los valores necesarios
        AddHandler txtTextboxOrigen.KeyPress, AddressOf txtTextboxOrigen_KeyPress 'Evento
        AddHandler txtTextboxOrigen.TextChanged, AddressOf txtTextboxOrigen_TextChanged 'Evento

    End Sub

    'Yo: Bloquea la entrada de caracteres no numéricos mediante el evento
    Private Sub txtTextboxOrigen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        On Error GoTo L1
        'En el textbox que nos muevan no meten nada más que números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            ' Every key that IsNumeric rejects is discarded, except control characters such as
            ' Backspace and the copy, cut, paste and select-all shortcuts, so those still work.
            e.Handled = True
        End If
L0:     Exit Sub
        'Yo:Agregamos el error  a la ventana
L1:     AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

    'Yo: Limpia el texto si, a través de un 'peguete', se coloca algún caracter no numérico
    Private Sub txtTextboxOrigen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error GoTo L1
        ' Pasted text is kept whole if IsNumeric accepts it. Otherwise all of it is cleared, not
        ' just the bad characters.
        If (txtTextboxOrigen.Text.Length > 0) And Not IsNumeric(txtTextboxOrigen.Text) Then
            ' This raises TextChanged again, and the empty text then passes the length test.
            txtTextboxOrigen.Text = ""
        End If
L0:     Exit Sub
        'Yo:Agregamos el error  a la ventana
L1:     AgregarAlerta(Err.Description, Err.Number, Me, True)
        Resume L0
    End Sub

End Class
