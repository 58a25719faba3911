<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Indicador
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.painel = New System.Windows.Forms.Panel()
        Me.Titulo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.painel.SuspendLayout()
        Me.SuspendLayout()
        '
        'painel
        '
        Me.painel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.painel.Controls.Add(Me.Label1)
        Me.painel.Controls.Add(Me.Titulo)
        Me.painel.Location = New System.Drawing.Point(3, 3)
        Me.painel.Name = "painel"
        Me.painel.Size = New System.Drawing.Size(143, 100)
        Me.painel.TabIndex = 0
        '
        'Titulo
        '
        Me.Titulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.Titulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Titulo.ForeColor = System.Drawing.Color.White
        Me.Titulo.Location = New System.Drawing.Point(0, 0)
        Me.Titulo.Name = "Titulo"
        Me.Titulo.Size = New System.Drawing.Size(143, 21)
        Me.Titulo.TabIndex = 0
        Me.Titulo.Text = "Titulo"
        Me.Titulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Valor"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Indicador
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.painel)
        Me.Name = "Indicador"
        Me.Size = New System.Drawing.Size(150, 108)
        Me.painel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents painel As Panel
    Friend WithEvents Titulo As Label
    Friend WithEvents Label1 As Label
End Class
