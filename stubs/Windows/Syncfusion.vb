' Stand-in for the Syncfusion grouping grid (GridGroupingControl and the types that FrmLista and
' Lista touch). The NuGet Syncfusion packages need a paid licence key, so this plain stand-in hands
' the real work to a Windows Forms DataGridView: it shows the rows of DataSource, raises the grid's
' click, double-click and cell-style events, and keeps the row that the user picked.
Imports System.ComponentModel

Namespace Syncfusion.Windows.Forms
    Public Enum ColorStyles
        Office2016Colorful
    End Enum
    Public Enum OfficeScrollBars
        Office2016
    End Enum
    Public Enum GridVisualStyles
        Office2016Colorful
    End Enum
End Namespace

Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridShowCurrentCellBorder
        RowEmpty
    End Enum
End Namespace

Namespace Syncfusion.Grouping
    Public Enum EngineOptimizations
        Recommended
    End Enum

    Public Enum DisplayElementKind
        Record
        ColumnHeader
    End Enum

    ''' <summary>
    ''' One row of the grid. The values are those of the bound item, kept when the grid is gone.
    ''' </summary>
    Public Class Record
        Private ReadOnly myRow As DataGridViewRow
        Private ReadOnly myItem As Object

        Friend Sub New(ByVal row As DataGridViewRow)
            myRow = row
            myItem = row.DataBoundItem
        End Sub

        Public Function IsSelected() As Boolean
            Return myRow.Selected
        End Function

        Public Function GetValue(ByVal fieldName As String) As Object
            Return TypeDescriptor.GetProperties(myItem).Find(fieldName, True).GetValue(myItem)
        End Function
    End Class

    Public Class DisplayElement
        Private ReadOnly myRecord As Record

        Friend Sub New(ByVal rec As Record)
            myRecord = rec
        End Sub

        Public ReadOnly Property Kind As DisplayElementKind
            Get
                Return If(myRecord Is Nothing, DisplayElementKind.ColumnHeader, DisplayElementKind.Record)
            End Get
        End Property

        Public Function GetRecord() As Record
            Return myRecord
        End Function
    End Class

    Public Class Table
        Public Property DefaultRecordRowHeight As Integer
        ''' <summary>The row the user last clicked; Nothing until one is picked.</summary>
        Public Property CurrentRecord As Record
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Grid.Grouping
    Public Enum GridListBoxSelectionCurrentCellOptions
        AllCells
    End Enum

    Public Class GridTableOptions
        Friend Grid As DataGridView
        Public Property ColumnHeaderRowHeight As Integer
        Public Property RecordRowHeight As Integer
        Public Property SelectionBackColor As Color = SystemColors.Highlight
        Public Property SelectionTextColor As Color = SystemColors.HighlightText
        Public Property ListBoxSelectionCurrentCellOptions As GridListBoxSelectionCurrentCellOptions

        Public Property AllowSortColumns As Boolean

        Public Property ListBoxSelectionMode As SelectionMode
            Get
                Return If(Grid.MultiSelect, SelectionMode.MultiExtended, SelectionMode.One)
            End Get
            Set(ByVal value As SelectionMode)
                Grid.MultiSelect = value <> SelectionMode.One
            End Set
        End Property
    End Class

    Public Class GridTableDescriptor
        Friend Grid As DataGridView
        Public ReadOnly Property TableOptions As New GridTableOptions

        Public Property AllowNew As Boolean
            Get
                Return Grid.AllowUserToAddRows
            End Get
            Set(ByVal value As Boolean)
                Grid.AllowUserToAddRows = value
            End Set
        End Property

        Public Property AllowEdit As Boolean
            Get
                Return Not Grid.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                Grid.ReadOnly = Not value
            End Set
        End Property

        Public Property AllowRemove As Boolean
            Get
                Return Grid.AllowUserToDeleteRows
            End Get
            Set(ByVal value As Boolean)
                Grid.AllowUserToDeleteRows = value
            End Set
        End Property
    End Class

    Public Class GridTopLevelGroupOptions
        Public Property ShowCaption As Boolean
    End Class

    Public Class GridGroupDropArea
        Public Property DragColumnHeaderText As String
    End Class

    Public Class GridStyleFont
        Public Property Bold As Boolean
    End Class

    Public Class GridStyleInfo
        Public ReadOnly Property Font As New GridStyleFont
        Public Property TextColor As Color = Color.Empty
    End Class

    Public Class GridTableCellIdentity
        Public Property DisplayElement As Syncfusion.Grouping.DisplayElement
    End Class

    Public Class GridTableCellStyleInfoEventArgs
        Inherits EventArgs
        Public Property TableCellIdentity As New GridTableCellIdentity
        Public ReadOnly Property Style As New GridStyleInfo
    End Class

    Public Class GridTableControlCellClickEventArgs
        Inherits EventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
    End Class

    Public Class GridTableControlControlEventArgs
        Inherits EventArgs
    End Class

    Public Class GridGroupingControl
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly myGrid As New DataGridView With {.Dock = DockStyle.Fill, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .RowHeadersVisible = False}
        Private ReadOnly myTable As New Syncfusion.Grouping.Table

        Public Event QueryCellStyleInfo(ByVal sender As Object, ByVal e As GridTableCellStyleInfoEventArgs)
        Public Event TableControlCellClick(ByVal sender As Object, ByVal e As GridTableControlCellClickEventArgs)
        Public Event TableControlCellDoubleClick(ByVal sender As Object, ByVal e As GridTableControlCellClickEventArgs)
        ''' <summary>
        ''' This stub declares the event but never raises it, whereas Syncfusion raises it when the
        ''' current cell's control is double-clicked; handlers attached to it never run here.
        ''' </summary>
        Public Event TableControlCurrentCellControlDoubleClick(ByVal sender As Object, ByVal e As GridTableControlControlEventArgs)

        Public Sub New()
            TableDescriptor.Grid = myGrid
            TableOptions.Grid = myGrid
            Controls.Add(myGrid)
            AddHandler myGrid.CellClick, AddressOf Grid_CellClick
            AddHandler myGrid.CellDoubleClick, AddressOf Grid_CellDoubleClick
            AddHandler myGrid.CellFormatting, AddressOf Grid_CellFormatting
        End Sub

        Public ReadOnly Property TableDescriptor As New GridTableDescriptor
        Public ReadOnly Property TableOptions As New GridTableOptions
        Public ReadOnly Property TopLevelGroupOptions As New GridTopLevelGroupOptions
        Public ReadOnly Property GridGroupDropArea As New GridGroupDropArea
        Public ReadOnly Property Table As Syncfusion.Grouping.Table
            Get
                Return myTable
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return myGrid.DataSource
            End Get
            Set(ByVal value As Object)
                myGrid.DataSource = value
                myTable.CurrentRecord = Nothing
            End Set
        End Property

        ''' <summary>
        ''' These properties are only stored here; unlike Syncfusion's control, setting them does
        ''' not change the grid's look, sizing, group drop area or engine.
        ''' </summary>
        Public Property AlphaBlendSelectionColor As Color
        Public Property ColorStyles As Syncfusion.Windows.Forms.ColorStyles
        Public Property GridOfficeScrollBars As Syncfusion.Windows.Forms.OfficeScrollBars
        Public Property GridVisualStyles As Syncfusion.Windows.Forms.GridVisualStyles
        Public Property ShowCurrentCellBorderBehavior As Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder
        Public Property UseRightToLeftCompatibleTextBox As Boolean
        Public Property VersionInfo As String
        Public Property EnableAutoSize As Boolean
        Public Property AllowedOptimizations As Syncfusion.Grouping.EngineOptimizations
        Public Property ShowGroupDropArea As Boolean
        Public Property AllowProportionalColumnSizing As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Here CurrentRecord changes only when a data row is clicked or double-clicked; unlike
        ''' Syncfusion, moving the current row with the keyboard leaves it as it was.
        ''' </summary>
        Private Function Pick(ByVal e As DataGridViewCellEventArgs) As GridTableControlCellClickEventArgs
            If e.RowIndex >= 0 AndAlso Not myGrid.Rows(e.RowIndex).IsNewRow Then
                myTable.CurrentRecord = New Syncfusion.Grouping.Record(myGrid.Rows(e.RowIndex))
            End If
            Return New GridTableControlCellClickEventArgs With {.RowIndex = e.RowIndex, .ColIndex = e.ColumnIndex}
        End Function

        Private Sub Grid_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            RaiseEvent TableControlCellClick(Me, Pick(e))
        End Sub

        Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            RaiseEvent TableControlCellDoubleClick(Me, Pick(e))
        End Sub

        ''' <summary>
        ''' Unlike Syncfusion, which queries the style of every cell including headers, this stub
        ''' raises QueryCellStyleInfo only for cells of data rows, so handlers never see a
        ''' ColumnHeader element. Of the style it applies only Font.Bold and TextColor.
        ''' </summary>
        Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
            e.CellStyle.SelectionBackColor = TableOptions.SelectionBackColor
            e.CellStyle.SelectionForeColor = TableOptions.SelectionTextColor
            If e.RowIndex < 0 OrElse myGrid.Rows(e.RowIndex).IsNewRow Then Return
            Dim args As New GridTableCellStyleInfoEventArgs
            args.TableCellIdentity.DisplayElement = New Syncfusion.Grouping.DisplayElement(New Syncfusion.Grouping.Record(myGrid.Rows(e.RowIndex)))
            RaiseEvent QueryCellStyleInfo(Me, args)
            If args.Style.Font.Bold Then e.CellStyle.Font = New Font(myGrid.Font, FontStyle.Bold)
            If Not args.Style.TextColor.IsEmpty Then
                e.CellStyle.ForeColor = args.Style.TextColor
                e.CellStyle.SelectionForeColor = args.Style.TextColor
            End If
        End Sub
    End Class
End Namespace
