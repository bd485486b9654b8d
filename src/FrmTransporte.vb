' Loads a user-chosen file into the dgvDados grid, by the type picked in ComboTipoArquivo. For
' "Excel", the sheet "Tabela TNT" is read through OLE DB into dt, which then becomes the grid's
' data source. For "Texto", the file is read twice. The first pass counts its non-empty lines into
' QuantidadeLinhas, which then sets the grid's column count. The second pass adds each non-empty
' line as a row holding the whole line in its first cell. On either path, any exception is shown
' in a message box instead of being raised.
Imports System.Data.OleDb
Imports System.Drawing.Color
Imports System.Drawing.Text

Public Class FrmTransporte
    ''' <summary>
    ''' Count of non-empty lines from the last text load, used as the grid's column count; for
    ''' example, three non-empty lines give three columns and three rows.
    ''' </summary>
    Dim QuantidadeLinhas As Integer
    Private Sub FrmTransporte_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any combo text other than "Excel" or "Texto" makes the click do nothing.
        Select Case ComboTipoArquivo.Text
            Case "Excel"
                Try
                    'Abrir o dialogo para localização do arquivo
                    Dim novo As New OpenFileDialog
                    novo.Filter = "Arquivos Excel |*.xls;*.xlsx"
                    Dim caminho As String
                    ' Cancelling leaves without touching the grid.
                    If novo.ShowDialog = DialogResult.OK Then
                        caminho = novo.FileName
                    Else
                        Exit Sub
                    End If


                    ' The file path goes straight into the connection string; the ACE provider
                    ' reads the sheet through OLE DB, in the format of the file's extension.
                    Dim cnexcel As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source =" & caminho & ";Extended Properties=" & If(caminho.ToLower.EndsWith(".xlsx"), "Excel 12.0 Xml", "Excel 8.0") & ";"

                    Dim CN_Excel = New System.Data.OleDb.OleDbConnection
                    CN_Excel.ConnectionString = cnexcel
                    Dim Da_Excel As OleDbDataAdapter
                    CN_Excel.Open()
                    'Aqui, lembre-se que o nome da PLANILHA contém um "$" ao final
                    Da_Excel = New OleDbDataAdapter("SELECT * FROM [Tabela TNT$]", CN_Excel)
                    ' A new table on each load, so rows from a previous file are not kept.
                    dt = New DataTable
                    Da_Excel.Fill(dt)
                    CN_Excel.Close()
                    dgvDados.DataSource = dt
                    dgvDados.Refresh()

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            Case "Texto"
                Try
                    Dim open As New OpenFileDialog
                    open.Filter = "Arquivos Texto |*.txt"
                    Dim arquivo As String
                    If open.ShowDialog = DialogResult.OK Then
                        arquivo = open.FileName
                    Else
                        Exit Sub
                    End If

                    ' The count must come first, because configuraDataGridView and
                    ' PreencherDataGrid both read QuantidadeLinhas.
                    QuantidadeLinhas = ContarLinhasTexto(arquivo)
                    configuraDataGridView()
                    PreencherDataGrid(arquivo)

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' The grid is unbound before Rows.Clear and before ColumnCount is set, because a data-bound
    ''' DataGridView throws on either call. This matters when an Excel load has bound dt to the grid
    ''' earlier.
    ''' </summary>
    Private Sub configuraDataGridView()
        Me.Controls.Add(dgvDados) '"Adiciona m DataGridView ao form
        dgvDados.DataSource = Nothing
        dgvDados.Rows.Clear()

        dgvDados.ColumnCount = QuantidadeLinhas '"Configura a quantidade de colunas a serem geradas

        With dgvDados.ColumnHeadersDefaultCellStyle
            .BackColor = Tomato
            .ForeColor = White
            .Font = New System.Drawing.Font(dgvDados.Font, FontStyle.Bold)
        End With
    End Sub
    ''' <summary>
    ''' Do...Loop While runs the body before the test, so the final ReadLine returns Nothing. In VB,
    ''' Nothing compares equal to "", so that last read is not counted, and neither are blank lines.
    ''' Lines "a", "", "b" give 2, and an empty file gives 0.
    ''' </summary>
    Private Function ContarLinhasTexto(ByVal arquivo)
        Dim linha As String
        Dim contador As Integer
        Dim freader As System.IO.StreamReader
        freader = System.IO.File.OpenText(arquivo)

        Do
            linha = freader.ReadLine
            If linha <> "" Then
                contador += 1
            End If
        Loop While Not linha Is Nothing
        freader.Close()
        Return contador
    End Function
    ''' <summary>
    ''' The column count is set again from QuantidadeLinhas. Each non-empty line fills only the
    ''' first cell of its row. A file with only blank lines gives zero columns and adds no rows.
    ''' </summary>
    Private Sub PreencherDataGrid(ByVal arquivo)

        Dim linha As String
        Dim freader As System.IO.StreamReader
        dgvDados.ColumnCount = QuantidadeLinhas
        freader = System.IO.File.OpenText(arquivo)

        '\Lê o arquivo, linha a linha
        Do
            linha = freader.ReadLine
            If linha <> "" Then
                With dgvDados.Rows
                    .Add(New Object() {linha})
                End With
            End If
        Loop While Not linha Is Nothing
        freader.Close()
        '\Mostra o nome das colunas
        With dgvDados
            ' Each index is guarded by ColumnCount, so a grid with fewer than three columns does
            ' not throw.
            If .ColumnCount > 0 Then .Columns(0).DisplayIndex = 0
            If .ColumnCount > 1 Then .Columns(1).DisplayIndex = 1
            If .ColumnCount > 2 Then .Columns(2).DisplayIndex = 2
        End With

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub
End Class
