Imports System.Reflection

Public Class ListaTests

    ''' <summary>
    ''' Three rows with text columns CODIGO and NOME, listed in code order.
    ''' </summary>
    Private Shared Function Armazens() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("CODIGO")
        dt.Columns.Add("NOME")
        dt.Rows.Add("A1", "Armazém 1")
        dt.Rows.Add("A2", "Armazém 2")
        dt.Rows.Add("A3", "Armazém 3")
        Return dt
    End Function

    ''' <summary>
    ''' Prepares the list and, once its window is shown, runs acao on the window and its grid.
    ''' </summary>
    Private Shared Function Mostra(ByVal acao As Action(Of Form, DataGridView)) As Syncfusion.Grouping.Record
        Dim oLista As New Lista With {.Titulo = "Armazéns", .LarguraDaJanela = 500}
        Assert.True(oLista.Lista_Prepara(Armazens()))
        Dim frm As Form = oLista.Grelha.FindForm()
        ' The grid must hold exactly one DataGridView, or Single fails the test.
        Dim dgv As DataGridView = oLista.Grelha.Controls.OfType(Of DataGridView)().Single()
        ' Lista_Mostra returns only after the window closes, so acao is queued with BeginInvoke
        ' from Shown and runs while that call waits.
        AddHandler frm.Shown, Sub() frm.BeginInvoke(Sub() acao(frm, dgv))
        Return oLista.Lista_Mostra()
    End Function

    <Fact>
    Public Sub DoubleClickedRowComesBack()
        Dim registo = Mostra(Sub(frm, dgv)
                                 Assert.Equal("Armazéns", frm.Text)
                                 Assert.Equal(500, frm.Width)
                                 ' OnCellDoubleClick is protected, so it is raised through
                                 ' reflection, and cell (1, 1) is the NOME column of the second
                                 ' row, which gives A2 below.
                                 GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(1, 1)})
                             End Sub)
        Assert.Equal("A2", registo.GetValue("CODIGO"))
        Assert.Equal("Armazém 2", registo.GetValue("NOME"))
    End Sub

    <Fact>
    Public Sub ClosedWithoutAPickGivesNothing()
        Assert.Null(Mostra(Sub(frm, dgv)
                               ' A single click does not pick a row, so closing the window makes
                               ' Lista_Mostra return Nothing.
                               GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(1, 1)})
                               frm.Close()
                           End Sub))
    End Sub

End Class
