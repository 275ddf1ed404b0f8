<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPregunta = New System.Windows.Forms.Label
        Me.txtRespuesta = New System.Windows.Forms.TextBox
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdStop = New System.Windows.Forms.Button
        Me.lblResultado = New System.Windows.Forms.Label
        Me.lstVerbos = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'lblPregunta
        '
        Me.lblPregunta.AutoSize = True
        Me.lblPregunta.Location = New System.Drawing.Point(18, 14)
        Me.lblPregunta.Name = "lblPregunta"
        Me.lblPregunta.Size = New System.Drawing.Size(0, 13)
        Me.lblPregunta.TabIndex = 0
        '
        'txtRespuesta
        '
        Me.txtRespuesta.Location = New System.Drawing.Point(19, 50)
        Me.txtRespuesta.Name = "txtRespuesta"
        Me.txtRespuesta.Size = New System.Drawing.Size(241, 20)
        Me.txtRespuesta.TabIndex = 1
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(27, 96)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(112, 29)
        Me.cmdNext.TabIndex = 2
        Me.cmdNext.Text = "&Próximo"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdStop
        '
        Me.cmdStop.Location = New System.Drawing.Point(153, 94)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(107, 30)
        Me.cmdStop.TabIndex = 3
        Me.cmdStop.Text = "&Basta ya"
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'lblResultado
        '
        Me.lblResultado.AutoSize = True
        Me.lblResultado.Location = New System.Drawing.Point(48, 133)
        Me.lblResultado.Name = "lblResultado"
        Me.lblResultado.Size = New System.Drawing.Size(0, 13)
        Me.lblResultado.TabIndex = 4
        '
        'lstVerbos
        '
        Me.lstVerbos.FormattingEnabled = True
        Me.lstVerbos.Items.AddRange(New Object() {"batir", "beber", "buscar", "cenar", "coger", "comer", "comprender", "creer", "decidir", "desayunar", "dirigir", "escribir", "escuchar", "esperar", "ganar", "hablar", "leer", "llegar", "percibir", "preparar", "quedar", "recibir", "romper", "saludar", "subir", "tomar", "trabajar", "vender", "vivir"})
        Me.lstVerbos.Location = New System.Drawing.Point(31, 149)
        Me.lstVerbos.Name = "lstVerbos"
        Me.lstVerbos.Size = New System.Drawing.Size(229, 95)
        Me.lstVerbos.Sorted = True
        Me.lstVerbos.TabIndex = 5
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.lblResultado)
        Me.Controls.Add(Me.lstVerbos)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.txtRespuesta)
        Me.Controls.Add(Me.lblPregunta)
        Me.Name = "Form1"
        Me.Text = "Conjugaciones 1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPregunta As System.Windows.Forms.Label
    Friend WithEvents txtRespuesta As System.Windows.Forms.TextBox
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents lblResultado As System.Windows.Forms.Label
    Friend WithEvents lstVerbos As System.Windows.Forms.ListBox

End Class
