' A read-only selection list built on a Syncfusion grouping grid, centred on the primary screen
' when it loads. Lista_Act sets the look and behaviour of ListaGrid: sorting, grouping by drag,
' and single-record selection. QueryCellStyleInfo draws the selected record in bold white on the
' orange selection colour. A double click on a cell, or on the current cell's control, sets
' DialogResult to OK.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Grouping

''' <summary>
''' Selection list window. The caller fills ListaGrid, and a double click ends it with DialogResult OK.
''' </summary>
Public Class FrmLista
    Private Rec As Record

    Public ReadOnly Property Retorno() As Record
        Get
            Return Rec
        End Get
    End Property


    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Turning off edit, add and remove makes the grid a pick list only. The function always
    ''' returns True.
    ''' </summary>
    Public Function Lista_Act() As Boolean
        With ListaGrid
            .GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2016Colorful
            .EnableAutoSize = True
            .AllowedOptimizations = Syncfusion.Grouping.EngineOptimizations.Recommended
            .ShowGroupDropArea = True
            .TableOptions.AllowSortColumns = True
            .Table.DefaultRecordRowHeight = 20
            ' With AllCells, a click on any cell selects the whole record, so the orange highlight
            ' and the bold white text cover the full row.
            .TableOptions.ListBoxSelectionMode = SelectionMode.One
            .TableOptions.SelectionBackColor = Color.Orange

            .TableDescriptor.AllowEdit = False
            .TableDescriptor.AllowNew = False
            .TableDescriptor.AllowRemove = False
            .TopLevelGroupOptions.ShowCaption = False
            .GridGroupDropArea.DragColumnHeaderText = "Arraste para aqui para ordenar..."

            .AllowProportionalColumnSizing = False
            .TableOptions.ListBoxSelectionCurrentCellOptions = Syncfusion.Windows.Forms.Grid.Grouping.GridListBoxSelectionCurrentCellOptions.AllCells

            ' The grid area around the rows takes the form's background colour.
            .BackColor = Me.BackColor
        End With

        Return True
    End Function

    Private Sub Grid_TableControlCellDoubleClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.Grouping.GridTableControlCellClickEventArgs)
        Me.Hide()
    End Sub


    Private Sub Lista_frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'objetivo: Efectuar o centramento do formulário perante o ecrã 

        Dim iTop As Integer
        Dim iLeft As Integer


        ' The "/" gives a Double that is rounded when stored in the Integer. For example, a work
        ' area 1920 wide and a form 801 wide give 1119 / 2 = 559.5, which rounds to 560.
        iLeft = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        iTop = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        Me.Left = iLeft
        Me.Top = iTop
    End Sub

    Private Sub ListaGrid_QueryCellStyleInfo(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.Grouping.GridTableCellStyleInfoEventArgs) Handles ListaGrid.QueryCellStyleInfo
        ' The grid raises this for every cell it draws, so the Kind check limits the restyling to
        ' record rows and leaves headers and captions alone.
        If (e.TableCellIdentity.DisplayElement.Kind = DisplayElementKind.Record) Then
            Dim rc As Record = e.TableCellIdentity.DisplayElement.GetRecord()
            If (rc.IsSelected()) Then
                e.Style.Font.Bold = True
                e.Style.TextColor = Color.White
            End If
        End If
    End Sub

    Private Sub ListaGrid_TableControlCellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.Grouping.GridTableControlCellClickEventArgs) Handles ListaGrid.TableControlCellClick
    End Sub

    ''' <summary>
    ''' DialogResult OK marks the pick and hides the modal form rather than closing it, so the form
    ''' and its grid are not disposed and the caller can still use them.
    ''' </summary>
    Private Sub ListaGrid_TableControlCellDoubleClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.Grouping.GridTableControlCellClickEventArgs) Handles ListaGrid.TableControlCellDoubleClick
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' This covers a double click inside the current cell's control, which does not raise the cell
    ''' double-click event above.
    ''' </summary>
    Private Sub ListaGrid_TableControlCurrentCellControlDoubleClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.Grouping.GridTableControlControlEventArgs) Handles ListaGrid.TableControlCurrentCellControlDoubleClick
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
