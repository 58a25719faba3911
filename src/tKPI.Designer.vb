<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class tKPI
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
        Me.Titulo = New System.Windows.Forms.Label()
        Me.Valor = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Titulo
        '
        Me.Titulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.Titulo.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Titulo.ForeColor = System.Drawing.Color.White
        Me.Titulo.Location = New System.Drawing.Point(0, 0)
        Me.Titulo.Name = "Titulo"
        Me.Titulo.Size = New System.Drawing.Size(216, 55)
        Me.Titulo.TabIndex = 1
        Me.Titulo.Text = "Label1"
        '
        'Valor
        '
        Me.Valor.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Valor.Font = New System.Drawing.Font("Calibri", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Valor.ForeColor = System.Drawing.Color.White
        Me.Valor.Location = New System.Drawing.Point(0, 153)
        Me.Valor.Name = "Valor"
        Me.Valor.Size = New System.Drawing.Size(216, 39)
        Me.Valor.TabIndex = 2
        Me.Valor.Text = "Valor"
        Me.Valor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tKPI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Controls.Add(Me.Valor)
        Me.Controls.Add(Me.Titulo)
        Me.Name = "tKPI"
        Me.Size = New System.Drawing.Size(216, 192)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents Titulo As Label
    Public WithEvents Valor As Label
End Class
