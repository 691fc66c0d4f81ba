<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParticionesDDisco
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParticionesDDisco))
        Me.drParticiones = New Microsoft.VisualBasic.PowerPacks.DataRepeater
        Me.cmdAsignar = New System.Windows.Forms.Button
        Me.lblBytesDPorcentajeLLeno = New System.Windows.Forms.Label
        Me.tbLlenoPorAlertar = New System.Windows.Forms.TrackBar
        Me.lblNumeroSerie = New System.Windows.Forms.Label
        Me.lblTamanioTotal = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPorcLibre = New System.Windows.Forms.Label
        Me.lblPorcOcupado = New System.Windows.Forms.Label
        Me.lblTamanio = New System.Windows.Forms.Label
        Me.lblNombre = New System.Windows.Forms.Label
        Me.lblUnidad = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.udActual = New Evnelio.UDisco
        Me.udParaAlertar = New Evnelio.UDisco
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtAlertas = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtNombreEquipo = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnGuardar = New System.Windows.Forms.Button
        Me.txtUsuario = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPuerto = New System.Windows.Forms.TextBox
        Me.cbActivarSSL = New System.Windows.Forms.CheckBox
        Me.txtHost = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtContrasena = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCorreo = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCorreosDestino = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.rbOtro = New System.Windows.Forms.RadioButton
        Me.rbGmail = New System.Windows.Forms.RadioButton
        Me.tmrEnviarAlertas = New System.Windows.Forms.Timer(Me.components)
        Me.picLogotipo = New System.Windows.Forms.PictureBox
        Me.picEvnelio = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.llLicencia = New System.Windows.Forms.LinkLabel
        Me.tmrLicencia = New System.Windows.Forms.Timer(Me.components)
        Me.drParticiones.ItemTemplate.SuspendLayout()
        Me.drParticiones.SuspendLayout()
        CType(Me.tbLlenoPorAlertar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.picLogotipo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEvnelio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'drParticiones
        '
        Me.drParticiones.AllowUserToAddItems = False
        Me.drParticiones.AllowUserToDeleteItems = False
        Me.drParticiones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.drParticiones.ItemHeaderVisible = False
        '
        'drParticiones.ItemTemplate
        '
        Me.drParticiones.ItemTemplate.Controls.Add(Me.cmdAsignar)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.lblBytesDPorcentajeLLeno)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.tbLlenoPorAlertar)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.lblNumeroSerie)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.lblTamanioTotal)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.Label13)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.Label1)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.lblPorcLibre)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.lblPorcOcupado)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.lblTamanio)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.lblNombre)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.lblUnidad)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.Label7)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.Label6)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.Label5)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.Label4)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.Label3)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.Label2)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.udActual)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.udParaAlertar)
        Me.drParticiones.ItemTemplate.Controls.Add(Me.ShapeContainer1)
        Me.drParticiones.ItemTemplate.Size = New System.Drawing.Size(563, 151)
        Me.drParticiones.Location = New System.Drawing.Point(12, 12)
        Me.drParticiones.Name = "drParticiones"
        Me.drParticiones.Size = New System.Drawing.Size(571, 589)
        Me.drParticiones.TabIndex = 0
        Me.drParticiones.Text = "Particiones"
        '
        'cmdAsignar
        '
        Me.cmdAsignar.BackColor = System.Drawing.Color.DodgerBlue
        Me.cmdAsignar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAsignar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAsignar.ForeColor = System.Drawing.Color.White
        Me.cmdAsignar.Location = New System.Drawing.Point(428, 107)
        Me.cmdAsignar.Name = "cmdAsignar"
        Me.cmdAsignar.Size = New System.Drawing.Size(95, 30)
        Me.cmdAsignar.TabIndex = 30
        Me.cmdAsignar.Text = "Asignar"
        Me.cmdAsignar.UseVisualStyleBackColor = False
        '
        'lblBytesDPorcentajeLLeno
        '
        Me.lblBytesDPorcentajeLLeno.AutoSize = True
        Me.lblBytesDPorcentajeLLeno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBytesDPorcentajeLLeno.ForeColor = System.Drawing.Color.White
        Me.lblBytesDPorcentajeLLeno.Location = New System.Drawing.Point(422, 84)
        Me.lblBytesDPorcentajeLLeno.Name = "lblBytesDPorcentajeLLeno"
        Me.lblBytesDPorcentajeLLeno.Size = New System.Drawing.Size(51, 16)
        Me.lblBytesDPorcentajeLLeno.TabIndex = 26
        Me.lblBytesDPorcentajeLLeno.Text = "0 bytes"
        '
        'tbLlenoPorAlertar
        '
        Me.tbLlenoPorAlertar.LargeChange = 10
        Me.tbLlenoPorAlertar.Location = New System.Drawing.Point(410, 58)
        Me.tbLlenoPorAlertar.Maximum = 100
        Me.tbLlenoPorAlertar.Name = "tbLlenoPorAlertar"
        Me.tbLlenoPorAlertar.Size = New System.Drawing.Size(134, 45)
        Me.tbLlenoPorAlertar.TabIndex = 29
        Me.tbLlenoPorAlertar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblNumeroSerie
        '
        Me.lblNumeroSerie.AutoSize = True
        Me.lblNumeroSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroSerie.ForeColor = System.Drawing.Color.White
        Me.lblNumeroSerie.Location = New System.Drawing.Point(13, 19)
        Me.lblNumeroSerie.Name = "lblNumeroSerie"
        Me.lblNumeroSerie.Size = New System.Drawing.Size(15, 16)
        Me.lblNumeroSerie.TabIndex = 28
        Me.lblNumeroSerie.Text = "0"
        Me.lblNumeroSerie.Visible = False
        '
        'lblTamanioTotal
        '
        Me.lblTamanioTotal.AutoSize = True
        Me.lblTamanioTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTamanioTotal.ForeColor = System.Drawing.Color.White
        Me.lblTamanioTotal.Location = New System.Drawing.Point(13, 6)
        Me.lblTamanioTotal.Name = "lblTamanioTotal"
        Me.lblTamanioTotal.Size = New System.Drawing.Size(15, 16)
        Me.lblTamanioTotal.TabIndex = 27
        Me.lblTamanioTotal.Text = "0"
        Me.lblTamanioTotal.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(422, 39)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 16)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "% LLeno:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(330, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 16)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Estado para alertar"
        '
        'lblPorcLibre
        '
        Me.lblPorcLibre.AutoSize = True
        Me.lblPorcLibre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPorcLibre.ForeColor = System.Drawing.Color.White
        Me.lblPorcLibre.Location = New System.Drawing.Point(192, 114)
        Me.lblPorcLibre.Name = "lblPorcLibre"
        Me.lblPorcLibre.Size = New System.Drawing.Size(27, 16)
        Me.lblPorcLibre.TabIndex = 20
        Me.lblPorcLibre.Text = "0%"
        '
        'lblPorcOcupado
        '
        Me.lblPorcOcupado.AutoSize = True
        Me.lblPorcOcupado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPorcOcupado.ForeColor = System.Drawing.Color.White
        Me.lblPorcOcupado.Location = New System.Drawing.Point(192, 98)
        Me.lblPorcOcupado.Name = "lblPorcOcupado"
        Me.lblPorcOcupado.Size = New System.Drawing.Size(27, 16)
        Me.lblPorcOcupado.TabIndex = 19
        Me.lblPorcOcupado.Text = "0%"
        '
        'lblTamanio
        '
        Me.lblTamanio.AutoSize = True
        Me.lblTamanio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTamanio.ForeColor = System.Drawing.Color.White
        Me.lblTamanio.Location = New System.Drawing.Point(192, 77)
        Me.lblTamanio.Name = "lblTamanio"
        Me.lblTamanio.Size = New System.Drawing.Size(37, 16)
        Me.lblTamanio.TabIndex = 18
        Me.lblTamanio.Text = "0 GB"
        '
        'lblNombre
        '
        Me.lblNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombre.ForeColor = System.Drawing.Color.White
        Me.lblNombre.Location = New System.Drawing.Point(192, 56)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(90, 16)
        Me.lblNombre.TabIndex = 17
        Me.lblNombre.Text = "<Nombre>"
        '
        'lblUnidad
        '
        Me.lblUnidad.AutoSize = True
        Me.lblUnidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnidad.ForeColor = System.Drawing.Color.White
        Me.lblUnidad.Location = New System.Drawing.Point(192, 35)
        Me.lblUnidad.Name = "lblUnidad"
        Me.lblUnidad.Size = New System.Drawing.Size(66, 16)
        Me.lblUnidad.TabIndex = 16
        Me.lblUnidad.Text = "<Unidad>"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(118, 117)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 16)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Libre:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(118, 98)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Ocupado:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(118, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 16)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Tamaño:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(118, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Nombre:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(118, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Unidad:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(92, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Estado actual"
        '
        'udActual
        '
        Me.udActual.Location = New System.Drawing.Point(16, 39)
        Me.udActual.Margin = New System.Windows.Forms.Padding(4)
        Me.udActual.MostrarAlerta = False
        Me.udActual.MostrarLupa = False
        Me.udActual.Name = "udActual"
        Me.udActual.PorcentajeLLeno = 0.0!
        Me.udActual.Size = New System.Drawing.Size(90, 90)
        Me.udActual.TabIndex = 8
        '
        'udParaAlertar
        '
        Me.udParaAlertar.Location = New System.Drawing.Point(313, 39)
        Me.udParaAlertar.Margin = New System.Windows.Forms.Padding(4)
        Me.udParaAlertar.MostrarAlerta = False
        Me.udParaAlertar.MostrarLupa = False
        Me.udParaAlertar.Name = "udParaAlertar"
        Me.udParaAlertar.PorcentajeLLeno = 0.0!
        Me.udParaAlertar.Size = New System.Drawing.Size(90, 90)
        Me.udParaAlertar.TabIndex = 22
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(559, 146)
        Me.ShapeContainer1.TabIndex = 9
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 288
        Me.LineShape1.X2 = 288
        Me.LineShape1.Y1 = 3
        Me.LineShape1.Y2 = 141
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 2000
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.White
        Me.btnCancelar.Location = New System.Drawing.Point(597, 568)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(152, 33)
        Me.btnCancelar.TabIndex = 30
        Me.btnCancelar.Text = "&Cerrar"
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtAlertas)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(597, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(462, 200)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "       Alertas"
        '
        'txtAlertas
        '
        Me.txtAlertas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlertas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlertas.Location = New System.Drawing.Point(9, 19)
        Me.txtAlertas.Multiline = True
        Me.txtAlertas.Name = "txtAlertas"
        Me.txtAlertas.ReadOnly = True
        Me.txtAlertas.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAlertas.Size = New System.Drawing.Size(446, 175)
        Me.txtAlertas.TabIndex = 33
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtNombreEquipo)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.btnGuardar)
        Me.GroupBox2.Controls.Add(Me.txtUsuario)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtPuerto)
        Me.GroupBox2.Controls.Add(Me.cbActivarSSL)
        Me.GroupBox2.Controls.Add(Me.txtHost)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtContrasena)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtCorreo)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtCorreosDestino)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.rbOtro)
        Me.GroupBox2.Controls.Add(Me.rbGmail)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(597, 219)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(462, 271)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Configuración de SMTP para envío de alertas"
        '
        'txtNombreEquipo
        '
        Me.txtNombreEquipo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombreEquipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombreEquipo.Location = New System.Drawing.Point(111, 177)
        Me.txtNombreEquipo.MaxLength = 32
        Me.txtNombreEquipo.Name = "txtNombreEquipo"
        Me.txtNombreEquipo.Size = New System.Drawing.Size(346, 20)
        Me.txtNombreEquipo.TabIndex = 33
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 180)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 13)
        Me.Label15.TabIndex = 32
        Me.Label15.Text = "Nombre de equipo:"
        '
        'btnGuardar
        '
        Me.btnGuardar.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.ForeColor = System.Drawing.Color.White
        Me.btnGuardar.Location = New System.Drawing.Point(111, 221)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(206, 30)
        Me.btnGuardar.TabIndex = 31
        Me.btnGuardar.Text = "&Guardar y enviar prueba"
        Me.btnGuardar.UseVisualStyleBackColor = False
        '
        'txtUsuario
        '
        Me.txtUsuario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsuario.Location = New System.Drawing.Point(110, 46)
        Me.txtUsuario.MaxLength = 128
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(346, 20)
        Me.txtUsuario.TabIndex = 23
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "Usuario:"
        '
        'txtPuerto
        '
        Me.txtPuerto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPuerto.Location = New System.Drawing.Point(111, 124)
        Me.txtPuerto.MaxLength = 5
        Me.txtPuerto.Name = "txtPuerto"
        Me.txtPuerto.Size = New System.Drawing.Size(101, 20)
        Me.txtPuerto.TabIndex = 21
        Me.txtPuerto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbActivarSSL
        '
        Me.cbActivarSSL.AutoSize = True
        Me.cbActivarSSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbActivarSSL.Location = New System.Drawing.Point(218, 126)
        Me.cbActivarSSL.Name = "cbActivarSSL"
        Me.cbActivarSSL.Size = New System.Drawing.Size(82, 17)
        Me.cbActivarSSL.TabIndex = 20
        Me.cbActivarSSL.Text = "Activar SSL"
        Me.cbActivarSSL.UseVisualStyleBackColor = True
        '
        'txtHost
        '
        Me.txtHost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHost.Location = New System.Drawing.Point(110, 151)
        Me.txtHost.MaxLength = 128
        Me.txtHost.Name = "txtHost"
        Me.txtHost.Size = New System.Drawing.Size(346, 20)
        Me.txtHost.TabIndex = 19
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 154)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Servidor SMTP:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 126)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Puerto:"
        '
        'txtContrasena
        '
        Me.txtContrasena.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtContrasena.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContrasena.Location = New System.Drawing.Point(110, 98)
        Me.txtContrasena.MaxLength = 128
        Me.txtContrasena.Name = "txtContrasena"
        Me.txtContrasena.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.txtContrasena.Size = New System.Drawing.Size(346, 20)
        Me.txtContrasena.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 101)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Contraseña:"
        '
        'txtCorreo
        '
        Me.txtCorreo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCorreo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCorreo.Location = New System.Drawing.Point(110, 72)
        Me.txtCorreo.MaxLength = 128
        Me.txtCorreo.Name = "txtCorreo"
        Me.txtCorreo.Size = New System.Drawing.Size(346, 20)
        Me.txtCorreo.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Dirección de correo:"
        '
        'txtCorreosDestino
        '
        Me.txtCorreosDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCorreosDestino.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCorreosDestino.Location = New System.Drawing.Point(217, 20)
        Me.txtCorreosDestino.MaxLength = 640
        Me.txtCorreosDestino.Name = "txtCorreosDestino"
        Me.txtCorreosDestino.Size = New System.Drawing.Size(238, 20)
        Me.txtCorreosDestino.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(135, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Correos destino:"
        '
        'rbOtro
        '
        Me.rbOtro.AutoSize = True
        Me.rbOtro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOtro.Location = New System.Drawing.Point(65, 20)
        Me.rbOtro.Name = "rbOtro"
        Me.rbOtro.Size = New System.Drawing.Size(45, 17)
        Me.rbOtro.TabIndex = 1
        Me.rbOtro.Text = "Otro"
        Me.rbOtro.UseVisualStyleBackColor = True
        '
        'rbGmail
        '
        Me.rbGmail.AutoSize = True
        Me.rbGmail.Checked = True
        Me.rbGmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbGmail.Location = New System.Drawing.Point(7, 20)
        Me.rbGmail.Name = "rbGmail"
        Me.rbGmail.Size = New System.Drawing.Size(52, 17)
        Me.rbGmail.TabIndex = 0
        Me.rbGmail.TabStop = True
        Me.rbGmail.Text = "GMail"
        Me.rbGmail.UseVisualStyleBackColor = True
        '
        'tmrEnviarAlertas
        '
        Me.tmrEnviarAlertas.Enabled = True
        Me.tmrEnviarAlertas.Interval = 3500
        '
        'picLogotipo
        '
        Me.picLogotipo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLogotipo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLogotipo.Image = CType(resources.GetObject("picLogotipo.Image"), System.Drawing.Image)
        Me.picLogotipo.Location = New System.Drawing.Point(761, 507)
        Me.picLogotipo.Name = "picLogotipo"
        Me.picLogotipo.Size = New System.Drawing.Size(114, 94)
        Me.picLogotipo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLogotipo.TabIndex = 40
        Me.picLogotipo.TabStop = False
        '
        'picEvnelio
        '
        Me.picEvnelio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picEvnelio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picEvnelio.Image = My.Resources.Resources.logotipo_evnelio_fw
        Me.picEvnelio.Location = New System.Drawing.Point(880, 507)
        Me.picEvnelio.Name = "picEvnelio"
        Me.picEvnelio.Size = New System.Drawing.Size(179, 94)
        Me.picEvnelio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picEvnelio.TabIndex = 39
        Me.picEvnelio.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(609, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 36
        Me.PictureBox1.TabStop = False
        '
        'llLicencia
        '
        Me.llLicencia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llLicencia.AutoSize = True
        Me.llLicencia.Location = New System.Drawing.Point(596, 522)
        Me.llLicencia.Name = "llLicencia"
        Me.llLicencia.Size = New System.Drawing.Size(53, 13)
        Me.llLicencia.TabIndex = 41
        Me.llLicencia.TabStop = True
        Me.llLicencia.Text = "Licencia.."
        '
        'tmrLicencia
        '
        Me.tmrLicencia.Interval = 3600000
        '
        'frmParticionesDDisco
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(1071, 613)
        Me.Controls.Add(Me.llLicencia)
        Me.Controls.Add(Me.picLogotipo)
        Me.Controls.Add(Me.picEvnelio)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.drParticiones)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmParticionesDDisco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración de alertas por espacio en disco"
        Me.drParticiones.ItemTemplate.ResumeLayout(False)
        Me.drParticiones.ItemTemplate.PerformLayout()
        Me.drParticiones.ResumeLayout(False)
        CType(Me.tbLlenoPorAlertar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.picLogotipo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEvnelio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents drParticiones As Microsoft.VisualBasic.PowerPacks.DataRepeater
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents udActual As Evnelio.UDisco
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPorcLibre As System.Windows.Forms.Label
    Friend WithEvents lblPorcOcupado As System.Windows.Forms.Label
    Friend WithEvents lblTamanio As System.Windows.Forms.Label
    Friend WithEvents lblNombre As System.Windows.Forms.Label
    Friend WithEvents lblUnidad As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents udParaAlertar As Evnelio.UDisco
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblBytesDPorcentajeLLeno As System.Windows.Forms.Label
    Friend WithEvents lblTamanioTotal As System.Windows.Forms.Label
    Friend WithEvents lblNumeroSerie As System.Windows.Forms.Label
    Friend WithEvents tbLlenoPorAlertar As System.Windows.Forms.TrackBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdAsignar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAlertas As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbOtro As System.Windows.Forms.RadioButton
    Friend WithEvents rbGmail As System.Windows.Forms.RadioButton
    Friend WithEvents txtCorreosDestino As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPuerto As System.Windows.Forms.TextBox
    Friend WithEvents cbActivarSSL As System.Windows.Forms.CheckBox
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtContrasena As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCorreo As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents txtNombreEquipo As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents tmrEnviarAlertas As System.Windows.Forms.Timer
    Friend WithEvents picEvnelio As System.Windows.Forms.PictureBox
    Friend WithEvents picLogotipo As System.Windows.Forms.PictureBox
    Friend WithEvents llLicencia As System.Windows.Forms.LinkLabel
    Friend WithEvents tmrLicencia As System.Windows.Forms.Timer

End Class
