Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' Runs the program once for all tests, as its start does: My.Application on a thread of its own,
''' with frmTelaPedidos as its main form. Tests act inside that thread (Executar). Message boxes
''' and other modal windows are answered by a timer: each message's text goes to Mensagens, the
''' answer comes from Respostas (No when none is queued), other dialogs get the next action of
''' Dialogos (or are closed).
''' </summary>
Public Module Programa
    Public ReadOnly Mensagens As New List(Of String)
    Public ReadOnly Respostas As New Queue(Of DialogResult)
    Public ReadOnly Dialogos As New Queue(Of Action(Of Form))
    Private Aplicacao As Pedidos.My.MyApplication
    Private ReadOnly Trava As New Object

    Public ReadOnly Property Pasta As String
        Get
            Return PastaSistema
        End Get
    End Property

    ''' <summary>Runs acao in the program's thread; its exceptions come back here.</summary>
    Public Sub Executar(ByVal acao As Action)
        Dim principal = Iniciar()
        Dim r = principal.BeginInvoke(acao)
        If Not r.AsyncWaitHandle.WaitOne(120000) Then Throw New TimeoutException("A tela não respondeu.")
        principal.EndInvoke(r)
        If Erro IsNot Nothing Then
            Dim e = Erro
            Erro = Nothing
            Throw New Exception("Erro não tratado na tela: " & e.Message, e)
        End If
    End Sub

    ' An exception that escaped an event of the program (Application.ThreadException).
    Private Erro As Exception

    Private Function Iniciar() As Form
        SyncLock Trava
            If Tela Is Nothing Then
                NovoBanco()
                Dim t As New Thread(Sub()
                                        Aplicacao = Pedidos.My.MyProject.Application
                                        AddHandler Application.Idle, AddressOf Pronto
                                        Aplicacao.Run(New String() {})
                                    End Sub)
                t.SetApartmentState(ApartmentState.STA)
                t.IsBackground = True
                t.Start()
                Do Until Tela IsNot Nothing
                    Thread.Sleep(100)
                Loop
            End If
            Return Tela
        End SyncLock
    End Function

    ' The first idle moment of the program's thread: the main window is loaded and shown.
    Private Sub Pronto(sender As Object, e As EventArgs)
        RemoveHandler Application.Idle, AddressOf Pronto
        AddHandler Application.ThreadException, Sub(o, ev) Erro = ev.Exception
        Principal = Aplicacao.ApplicationContext.MainForm
        Dim relogio As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler relogio.Tick, AddressOf Vigiar
        relogio.Start()
        Tela = Pedidos.My.MyProject.Forms.frmTelaPedidos
    End Sub

    ''' <summary>The main form of My.Application.</summary>
    Public Principal As Form
    Private Tela As Form

    Private ReadOnly Vistos As New HashSet(Of Form)

    ' A dialog's action runs after this tick (BeginInvoke), so that the message boxes it raises
    ' are seen by the next ticks.
    Private Sub Vigiar(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Not f.IsHandleCreated OrElse Not Vistos.Add(f) Then Continue For
            ' A window shown again (a default instance) is answered again.
            RemoveHandler f.VisibleChanged, AddressOf Escondido
            AddHandler f.VisibleChanged, AddressOf Escondido
            If f.GetType().Name = "MessageBoxForm" Then
                Mensagens.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(Respostas.Count > 0, Respostas.Dequeue(), DialogResult.No)
            ElseIf Dialogos.Count > 0 Then
                Dim acao = Dialogos.Dequeue()
                f.BeginInvoke(New Action(Sub()
                                             Try
                                                 acao(f)
                                             Catch ex As Exception
                                                 Erro = ex
                                                 f.Close()
                                             End Try
                                         End Sub))
            Else
                Mensagens.Add(f.Text)
                f.BeginInvoke(New Action(AddressOf f.Close))
            End If
        Next
    End Sub

    Private Sub Escondido(sender As Object, e As EventArgs)
        If Not DirectCast(sender, Form).Visible Then Vistos.Remove(DirectCast(sender, Form))
    End Sub

    ''' <summary>A key pressed on a control (its KeyDown, as the keyboard raises it).</summary>
    Public Sub Tecla(ByVal controle As Control, ByVal tecla As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(controle, {New KeyEventArgs(tecla)})
    End Sub

    Private Function Conexao(ByVal banco As String) As SqliteConnection
        Dim c As New SqliteConnection("Data Source=" & IO.Path.Combine(Pasta, banco & ".mdb"))
        c.Open()
        Return c
    End Function

    Public Sub Gravar(ByVal banco As String, ByVal comando As String)
        Using c = Conexao(banco), cmd As New SqliteCommand(comando, c)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Ler(ByVal banco As String, ByVal consulta As String) As Object
        Using c = Conexao(banco), cmd As New SqliteCommand(consulta, c)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public ReadOnly Property Log As String
        Get
            Dim arquivo = App_Path() & "LOGConferência.dat"
            Return If(IO.File.Exists(arquivo), IO.File.ReadAllText(arquivo), "")
        End Get
    End Property

    ''' <summary>
    ''' Empty databases (made from the schema files when missing) with the data most tests share:
    ''' sellers, statuses, the company, client 45 in São Paulo, products 100, 200 and 300, and
    ''' order 1000 (status 0) with 10 of product 100 at 2.50 and 5 of product 200 at 4.00 (a line
    ''' inserted without desconto, which reads 0).
    ''' </summary>
    Public Sub NovoBanco()
        For Each banco In {"Pedidos", "WPED01", "Transporte"}
            Dim arquivo = IO.Path.Combine(Pasta, banco & ".mdb")
            If Not IO.File.Exists(arquivo) Then
                Gravar(banco, IO.File.ReadAllText(IO.Path.Combine(Pasta, banco & ".sql")))
            End If
            Using c = Conexao(banco), cmd As New SqliteCommand("select name from sqlite_master where type = 'table'", c)
                Dim tabelas As New List(Of String)
                Using r = cmd.ExecuteReader()
                    While r.Read() : tabelas.Add(r.GetString(0)) : End While
                End Using
                For Each t In tabelas
                    Using apaga As New SqliteCommand("delete from [" & t & "]", c)
                        apaga.ExecuteNonQuery()
                    End Using
                Next
            End Using
        Next
        IO.File.Delete(App_Path() & "LOGConferência.dat")
        Mensagens.Clear()
        Respostas.Clear()
        Dialogos.Clear()
        Gravar("Pedidos", "insert into vendedores values (2, 'BRUNO'); insert into vendedores values (1, 'ANA');
            insert into statuspedido values ('1', 'Aberto'); insert into statuspedido values ('5', 'Conferido');
            insert into empresa (código, Empresa, Endereço, Numero, Bairro, Cidade, Estado, Cep, Fone, EndEntrega) values (1, 'LOJA MODELO', 'RUA DAS FLORES', '10', 'CENTRO', 'SÃO PAULO', 'SP', '01001-000', '(11) 3333-4444', 'loja@exemplo.com');
            insert into classificação values (3, 'OURO');
            insert into clientes (CodigoCliente, RazaoSocial, CgcCpf, Rg_inscr, Email, classificação, Regiao) values (45, 'CLIENTE MODELO LTDA', '11.222.333/0001-81', '123.456.789', 'cliente@exemplo.com', '3', 2);
            insert into enderecos (CodCli, Codigo, Rua, Numero, Complemento, Bairro, Cidade, CEP, Estado) values (45, 1, 'AV PAULISTA', '1000', 'SALA 5', 'BELA VISTA', 'SÃO PAULO', '01310-100', 'SP');
            insert into telefones (CodCli, Codigo, Telefone, Contato) values (45, 1, '(11) 5555-6666', 'MARIA');
            insert into estados (Sigla, Estado, Icms) values ('SP', 'SÃO PAULO', 12);
            insert into produtos (estoque_codigo, estoque_descrição, estoque_local, NCM, Cubagem, estoque_pesoliq) values ('100', 'PARAFUSO', '1', '7318', 0.02, 0.1);
            insert into produtos (estoque_codigo, estoque_descrição, estoque_local, NCM, Cubagem, estoque_pesoliq) values ('200', 'PORCA', '1', '7318', 0.01, 0.05);
            insert into produtos (estoque_codigo, estoque_descrição, estoque_local, NCM, Cubagem, estoque_pesoliq) values ('300', 'ARRUELA', '1', '7318', 0.01, 0.02);
            insert into pedidos (número, lançamento, cliente, vendedor, valor, desconto, data, status, StatusPedido, tabela, TipoPedido, Representante, Descrição) values (1000, 0, 45, 1, 45, 0, '2026/12/10', '0', '1', '1', 'V', 2, '');
            insert into pedidos (número, lançamento, cliente, vendedor, produto, qte, valor, desconto, data, status, Descrição, Faturar) values (1000, 1, 45, 1, '100', 10, 2.5, 0, '2026/12/10', '0', '', 10);
            insert into pedidos (número, lançamento, cliente, vendedor, produto, qte, valor, data, status, Descrição, Faturar) values (1000, 2, 45, 1, '200', 5, 4, '2026/12/10', '0', '', 5);")
    End Sub

End Module
