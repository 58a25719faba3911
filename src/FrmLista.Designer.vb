<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLista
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
        Me.ListaGrid = New Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl()
        CType(Me.ListaGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListaGrid
        '
        Me.ListaGrid.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ListaGrid.BackColor = System.Drawing.SystemColors.Window
        Me.ListaGrid.ColorStyles = Syncfusion.Windows.Forms.ColorStyles.Office2016Colorful
        Me.ListaGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListaGrid.GridOfficeScrollBars = Syncfusion.Windows.Forms.OfficeScrollBars.Office2016
        Me.ListaGrid.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2016Colorful
        Me.ListaGrid.Location = New System.Drawing.Point(0, 0)
        Me.ListaGrid.Name = "ListaGrid"
        Me.ListaGrid.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.RowEmpty
        Me.ListaGrid.Size = New System.Drawing.Size(800, 450)
        Me.ListaGrid.TabIndex = 0
        Me.ListaGrid.TableDescriptor.AllowNew = False
        Me.ListaGrid.TableDescriptor.TableOptions.ColumnHeaderRowHeight = 28
        Me.ListaGrid.TableDescriptor.TableOptions.RecordRowHeight = 28
        Me.ListaGrid.TableOptions.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ListaGrid.TableOptions.SelectionTextColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.ListaGrid.Text = "GridGroupingControl1"
        Me.ListaGrid.UseRightToLeftCompatibleTextBox = True
        Me.ListaGrid.VersionInfo = "16.4460.0.42"
        '
        'FrmLista
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.ListaGrid)
        Me.Name = "FrmLista"
        Me.Text = "FrmLista"
        CType(Me.ListaGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ListaGrid As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl
End Class
