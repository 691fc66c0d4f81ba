<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UDisco
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.lblPorcentaje = New System.Windows.Forms.Label()
        Me.lblSimboloPorcentaje = New System.Windows.Forms.Label()
        Me.picDisco = New System.Windows.Forms.PictureBox()
        CType(Me.picDisco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPorcentaje
        '
        Me.lblPorcentaje.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPorcentaje.BackColor = System.Drawing.Color.Transparent
        Me.lblPorcentaje.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPorcentaje.ForeColor = System.Drawing.Color.White
        Me.lblPorcentaje.Location = New System.Drawing.Point(1, 49)
        Me.lblPorcentaje.Name = "lblPorcentaje"
        Me.lblPorcentaje.Size = New System.Drawing.Size(90, 32)
        Me.lblPorcentaje.TabIndex = 7
        Me.lblPorcentaje.Text = "0"
        Me.lblPorcentaje.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSimboloPorcentaje
        '
        Me.lblSimboloPorcentaje.BackColor = System.Drawing.Color.Transparent
        Me.lblSimboloPorcentaje.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSimboloPorcentaje.ForeColor = System.Drawing.Color.White
        Me.lblSimboloPorcentaje.Location = New System.Drawing.Point(0, 10)
        Me.lblSimboloPorcentaje.Name = "lblSimboloPorcentaje"
        Me.lblSimboloPorcentaje.Size = New System.Drawing.Size(90, 32)
        Me.lblSimboloPorcentaje.TabIndex = 8
        Me.lblSimboloPorcentaje.Text = "%"
        Me.lblSimboloPorcentaje.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picDisco
        '
        Me.picDisco.Location = New System.Drawing.Point(0, 0)
        Me.picDisco.Name = "picDisco"
        Me.picDisco.Size = New System.Drawing.Size(96, 96)
        Me.picDisco.TabIndex = 5
        Me.picDisco.TabStop = False
        '
        'UDisco
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblSimboloPorcentaje)
        Me.Controls.Add(Me.lblPorcentaje)
        Me.Controls.Add(Me.picDisco)
        Me.Name = "UDisco"
        Me.Size = New System.Drawing.Size(90, 90)
        CType(Me.picDisco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picDisco As System.Windows.Forms.PictureBox
    Friend WithEvents lblPorcentaje As System.Windows.Forms.Label
    Friend WithEvents lblSimboloPorcentaje As System.Windows.Forms.Label


End Class
