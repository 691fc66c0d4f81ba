<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicencia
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLicencia))
        Me.lblDatosPrueba = New System.Windows.Forms.Label()
        Me.lblCodigoUso = New System.Windows.Forms.Label()
        Me.txtCodigoUso = New System.Windows.Forms.TextBox()
        Me.cmdCopiar = New System.Windows.Forms.Button()
        Me.lblNumeroDLicencia = New System.Windows.Forms.Label()
        Me.btnAplicar = New System.Windows.Forms.Button()
        Me.txtNumeroLicencia = New System.Windows.Forms.TextBox()
        Me.llComprar = New System.Windows.Forms.LinkLabel()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDatosPrueba
        '
        Me.lblDatosPrueba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatosPrueba.Location = New System.Drawing.Point(12, 15)
        Me.lblDatosPrueba.Name = "lblDatosPrueba"
        Me.lblDatosPrueba.Size = New System.Drawing.Size(577, 32)
        Me.lblDatosPrueba.TabIndex = 23
        Me.lblDatosPrueba.Text = "Datos de prueba"
        '
        'lblCodigoUso
        '
        Me.lblCodigoUso.AutoSize = True
        Me.lblCodigoUso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigoUso.Location = New System.Drawing.Point(12, 55)
        Me.lblCodigoUso.Name = "lblCodigoUso"
        Me.lblCodigoUso.Size = New System.Drawing.Size(78, 13)
        Me.lblCodigoUso.TabIndex = 26
        Me.lblCodigoUso.Text = "Código de uso:"
        '
        'txtCodigoUso
        '
        Me.txtCodigoUso.Location = New System.Drawing.Point(120, 55)
        Me.txtCodigoUso.Name = "txtCodigoUso"
        Me.txtCodigoUso.ReadOnly = True
        Me.txtCodigoUso.Size = New System.Drawing.Size(369, 20)
        Me.txtCodigoUso.TabIndex = 27
        Me.txtCodigoUso.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdCopiar
        '
        Me.cmdCopiar.BackColor = System.Drawing.Color.DodgerBlue
        Me.cmdCopiar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCopiar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCopiar.ForeColor = System.Drawing.Color.White
        Me.cmdCopiar.Location = New System.Drawing.Point(495, 48)
        Me.cmdCopiar.Name = "cmdCopiar"
        Me.cmdCopiar.Size = New System.Drawing.Size(95, 30)
        Me.cmdCopiar.TabIndex = 31
        Me.cmdCopiar.Text = "Copiar..."
        Me.cmdCopiar.UseVisualStyleBackColor = False
        '
        'lblNumeroDLicencia
        '
        Me.lblNumeroDLicencia.AutoSize = True
        Me.lblNumeroDLicencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroDLicencia.Location = New System.Drawing.Point(12, 97)
        Me.lblNumeroDLicencia.Name = "lblNumeroDLicencia"
        Me.lblNumeroDLicencia.Size = New System.Drawing.Size(101, 13)
        Me.lblNumeroDLicencia.TabIndex = 32
        Me.lblNumeroDLicencia.Text = "Número de licencia:"
        '
        'btnAplicar
        '
        Me.btnAplicar.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnAplicar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAplicar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAplicar.ForeColor = System.Drawing.Color.White
        Me.btnAplicar.Location = New System.Drawing.Point(494, 87)
        Me.btnAplicar.Name = "btnAplicar"
        Me.btnAplicar.Size = New System.Drawing.Size(95, 30)
        Me.btnAplicar.TabIndex = 34
        Me.btnAplicar.Text = "Aplicar..."
        Me.btnAplicar.UseVisualStyleBackColor = False
        '
        'txtNumeroLicencia
        '
        Me.txtNumeroLicencia.Location = New System.Drawing.Point(119, 94)
        Me.txtNumeroLicencia.Name = "txtNumeroLicencia"
        Me.txtNumeroLicencia.Size = New System.Drawing.Size(369, 20)
        Me.txtNumeroLicencia.TabIndex = 33
        Me.txtNumeroLicencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'llComprar
        '
        Me.llComprar.AutoSize = True
        Me.llComprar.Location = New System.Drawing.Point(117, 127)
        Me.llComprar.Name = "llComprar"
        Me.llComprar.Size = New System.Drawing.Size(170, 13)
        Me.llComprar.TabIndex = 35
        Me.llComprar.TabStop = True
        Me.llComprar.Text = "Conseguir un número de licencia..."
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.ForeColor = System.Drawing.Color.White
        Me.btnCerrar.Location = New System.Drawing.Point(220, 171)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(152, 33)
        Me.btnCerrar.TabIndex = 36
        Me.btnCerrar.Text = "&Cerrar"
        Me.btnCerrar.UseVisualStyleBackColor = False
        '
        'frmLicencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.ClientSize = New System.Drawing.Size(601, 216)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.llComprar)
        Me.Controls.Add(Me.btnAplicar)
        Me.Controls.Add(Me.txtNumeroLicencia)
        Me.Controls.Add(Me.lblNumeroDLicencia)
        Me.Controls.Add(Me.cmdCopiar)
        Me.Controls.Add(Me.txtCodigoUso)
        Me.Controls.Add(Me.lblCodigoUso)
        Me.Controls.Add(Me.lblDatosPrueba)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicencia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Licenciamiento"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDatosPrueba As System.Windows.Forms.Label
    Friend WithEvents lblCodigoUso As System.Windows.Forms.Label
    Friend WithEvents txtCodigoUso As System.Windows.Forms.TextBox
    Friend WithEvents cmdCopiar As System.Windows.Forms.Button
    Friend WithEvents lblNumeroDLicencia As System.Windows.Forms.Label
    Friend WithEvents btnAplicar As System.Windows.Forms.Button
    Friend WithEvents txtNumeroLicencia As System.Windows.Forms.TextBox
    Friend WithEvents llComprar As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
End Class
