' The README's example: reads a customer, then lets the user pick a warehouse from the pick-list.
' Its argument is the connection string.
Imports lanleLix

Module Program
    Sub Main(ByVal args As String())
        Dim oCliente As New Clientes100C(args(0))
        If oCliente.Ler("C001") Then Console.WriteLine("Customer C001: " & oCliente.NOME)

        Dim oLista As New Lista With {.Titulo = "Armazéns", .LarguraDaJanela = 400}
        oLista.Lista_Prepara(New Sage100C_Listas(args(0)).Obter(Sage100C_Listas.tv.Armazens))
        Dim oRegisto = oLista.Lista_Mostra()
        Console.WriteLine(If(oRegisto Is Nothing, "No warehouse picked", "Warehouse picked: " & oRegisto.GetValue("CODIGO")))
    End Sub
End Module
