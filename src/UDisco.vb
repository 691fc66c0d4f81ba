' Shows a disk icon filled to a percentage, with an optional magnifier and error mark. Setting
' PorcentajeLLeno, Text, MostrarLupa or MostrarAlerta stores the value and calls PintarDisco.
' PintarDisco rebuilds the picDisco image from the base disk picture, then draws the fill picture
' shifted down by the empty part and adds the chosen overlays. The two labels are moved into
' picDisco when the control loads.
Imports System.ComponentModel

Public Class UDisco


    Private Sub UDisco_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo L1
        ' Making picDisco the labels' parent places and draws them inside the picture box.
        Me.lblSimboloPorcentaje.Parent = Me.picDisco
        Me.lblPorcentaje.Parent = Me.picDisco

        PintarDisco()

L0:
        Exit Sub
L1:
        AgregarAlerta(Err.Description, Err.Number.ToString, Me, True)
        Resume L0
    End Sub


    Private Sub UDisco_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    Private sngPorcentajeLLeno As Single = 0.0F
    Public Property PorcentajeLLeno As Single
        Get
            Return sngPorcentajeLLeno
        End Get
        Set(value As Single)
            ' Clamps to 0..100, so 120 becomes 100 and -5 becomes 0.
            If (value < 0.0F) Then value = 0
            If (value > 100.0F) Then value = 100

            sngPorcentajeLLeno = value
            PintarDisco()
        End Set
    End Property

    ''' <summary>
    ''' Text is tied to the percentage. Val reads the leading number, so "42.5%" gives 42.5 and text
    ''' without a number gives 0.
    ''' </summary>
    Public Overrides Property Text As String
        Get
            Return PorcentajeLLeno.ToString
        End Get
        Set(value As String)
            PorcentajeLLeno = Val(value)
        End Set
    End Property


    Private bolMostrarLupa As Boolean = False
    Public Property MostrarLupa As Boolean
        Get
            Return bolMostrarLupa
        End Get
        Set(value As Boolean)
            bolMostrarLupa = value
            PintarDisco()
        End Set
    End Property


    Private bolMostrarAlerta As Boolean = False
    Public Property MostrarAlerta As Boolean
        Get
            Return bolMostrarAlerta
        End Get
        Set(value As Boolean)
            bolMostrarAlerta = value
            PintarDisco()
        End Set
    End Property


    Private Sub PintarDisco()
        Dim intAltura As Integer = 0

        If (sngPorcentajeLLeno = 0) Then
            ' At 0% the offset equals the control's height, which pushes the fill picture below
            ' the visible area.
            intAltura = Me.Height
            lblSimboloPorcentaje.Visible = False
            lblPorcentaje.Text = ""
        Else
            ' Example with Height 90 at 25%: 90 / 100 * 25 = 22.5, which is stored as the Integer
            ' 22. The next line gives 90 - 22 = 68, so the fill picture starts at y = 68 and only
            ' the bottom part shows.
            intAltura = Me.Height / 100 * sngPorcentajeLLeno
            intAltura = Me.Height - intAltura
            lblSimboloPorcentaje.Visible = True
            lblPorcentaje.Text = sngPorcentajeLLeno.ToString
            lblSimboloPorcentaje.Width = Me.Width
        End If

        With Me.picDisco
            Dim ImagenAnterior As Image = .Image
            .Image = My.Resources.Disco_90x90_fw
            ' The old image is disposed only after the new one is assigned, so picDisco never
            ' holds a disposed image.
            If ImagenAnterior IsNot Nothing Then ImagenAnterior.Dispose()
            Dim grD As Graphics = Graphics.FromImage(picDisco.Image)
            grD.DrawImage(My.Resources.lleno_de_disco_90x90_fw, New Point(0, intAltura))
            grD.Dispose()

            If (MostrarLupa) Then
                Dim grL As Graphics = Graphics.FromImage(.Image)
                ' The magnifier is drawn at the left and scaled into a 69x45 box. Its top is set
                ' from the height of the Lupa resource, not from 45.
                grL.DrawImage(My.Resources.Lupa, New Rectangle(New Point(0, Me.Height - My.Resources.Lupa.Height), New Size(69, 45)))
                grL.Dispose()
            End If

            If (MostrarAlerta) Then
                Dim grA As Graphics = Graphics.FromImage(picDisco.Image)
                ' The error icon goes in the top-left corner, over the fill and the magnifier.
                grA.DrawImage(My.Resources.Error2_24x24_fw, New Point(0, 0))
                grA.Dispose()
            End If

        End With

    End Sub

    Private Sub picDisco_Click(sender As Object, e As EventArgs) Handles picDisco.Click

    End Sub
End Class
