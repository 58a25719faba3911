<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Visu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.crVisu = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.SuspendLayout()
        '
        'crVisu
        '
        Me.crVisu.ActiveViewIndex = -1
        Me.crVisu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crVisu.Cursor = System.Windows.Forms.Cursors.Default
        Me.crVisu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crVisu.Location = New System.Drawing.Point(0, 0)
        Me.crVisu.Name = "crVisu"
        Me.crVisu.ReuseParameterValuesOnRefresh = True
        Me.crVisu.ShowCloseButton = False
        Me.crVisu.ShowCopyButton = False
        Me.crVisu.ShowGroupTreeButton = False
        Me.crVisu.ShowLogo = False
        Me.crVisu.ShowParameterPanelButton = False
        Me.crVisu.ShowRefreshButton = False
        Me.crVisu.Size = New System.Drawing.Size(800, 450)
        Me.crVisu.TabIndex = 0
        Me.crVisu.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'Visu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.crVisu)
        Me.Name = "Visu"
        Me.Text = "Visu"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents crVisu As CrystalDecisions.Windows.Forms.CrystalReportViewer
End Class
