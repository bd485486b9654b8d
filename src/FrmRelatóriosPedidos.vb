Imports System.Data.OleDb

''' <summary>
''' Filters of the orders report (frmTelaPedidos.ImprimindoRelatórioPedidoA4 reads them): client,
''' product, seller, region, carrier, type and status, and a period or a range of numbers.
''' </summary>
Public Class FrmRelatóriosPedidos

    Private Sub FrmRelatóriosPedidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Carregar(ComboVendedor, "select código, nome from vendedores order by nome")
        Carregar(ComboRegião, "select codigo, descricao from regiao order by descricao")
        Carregar(ComboTransportadora, "select código, empresa from transportadora order by empresa")
        Carregar(ComboTipo, "select codigo, tipo from tipopedido order by tipo")
        Carregar(ComboStatus, "select codigo, Status from statuspedido order by Status")
    End Sub

    ' The combo lists the second column and gives the first (the code) as SelectedValue; it starts
    ' with nothing chosen, so no filter is applied until one is picked.
    Private Sub Carregar(ByVal combo As ComboBox, ByVal consulta As String)
        Dim tabela As New DataTable
        Dim adaptador As New OleDbDataAdapter(consulta, New OleDbConnection(ConnectionString))
        adaptador.Fill(tabela)
        combo.DataSource = tabela
        combo.DisplayMember = tabela.Columns(1).ColumnName
        combo.ValueMember = tabela.Columns(0).ColumnName
        combo.SelectedIndex = -1
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        frmTelaPedidos.ImprimindoRelatórioPedidoA4()
    End Sub

End Class
