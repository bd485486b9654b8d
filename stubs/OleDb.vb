' Stand-in for the Microsoft Jet OLE DB provider (System.Data.OleDb), which Mono does not
' implement. Compiled into the program as source, so the code in src/ binds to these classes.
' The .mdb files named in the connection strings are SQLite databases, reached through
' Mono.Data.Sqlite; an Excel connection (Extended Properties=Excel...) reads the workbook with
' ExcelDataReader. Only the members that src/ calls are here.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String = ""
        Friend Sqlite As SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(FuncaoVal))
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ' The value of one key of the connection string ("Data Source", "Extended Properties").
        Friend Function Propriedade(ByVal chave As String) As String
            For Each parte In ConnectionString.Split(";"c)
                Dim i = parte.IndexOf("="c)
                If i > 0 AndAlso String.Equals(parte.Substring(0, i).Trim, chave, StringComparison.OrdinalIgnoreCase) Then Return parte.Substring(i + 1).Trim
            Next
            Return ""
        End Function

        Friend ReadOnly Property Arquivo As String
            Get
                Return Propriedade("Data Source").Replace("\"c, "/"c)
            End Get
        End Property

        Friend ReadOnly Property Excel As Boolean
            Get
                Return Propriedade("Extended Properties").IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0
            End Get
        End Property

        Public Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("A conexão já está aberta.")
            ' Jet does not create a missing database file; neither does this.
            If Not IO.File.Exists(Arquivo) Then Throw New IO.FileNotFoundException("Não foi possível localizar o arquivo '" & Arquivo & "'.", Arquivo)
            If Excel Then Return
            Sqlite = New SqliteConnection("Data Source=" & Arquivo)
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
            Sqlite = Nothing
        End Sub
    End Class

    ' Jet's val(): the number at the start of a text, 0 when there is none.
    <SqliteFunction(Name:="val", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class FuncaoVal
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return Microsoft.VisualBasic.Val(If(TypeOf args(0) Is DBNull, "", Convert.ToString(args(0), Globalization.CultureInfo.InvariantCulture)))
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        ' Jet binds ? markers by position; the name is not used.
        Public Sub AddWithValue(ByVal nome As String, ByVal valor As Object)
            Add(valor)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal conexao As OleDbConnection)
            CommandText = sql
            Connection = conexao
        End Sub

        Private Function Comando() As SqliteCommand
            If Connection.State = ConnectionState.Closed Then Throw New InvalidOperationException("ExecuteReader requer uma conexão aberta. O estado atual da conexão é fechada.")
            ' Jet's "Delete * from" is SQLite's "Delete from".
            Dim sql = Regex.Replace(CommandText, "^\s*delete\s+\*\s+from", "Delete from", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "'([^']*)'", Function(m)
                                                      Dim literal = Numero(m.Groups(1).Value)
                                                      Return If(TypeOf literal Is Decimal, CDec(literal).ToString(Globalization.CultureInfo.InvariantCulture), m.Value)
                                                  End Function)
            Dim c As New SqliteCommand(sql, Connection.Sqlite)
            For Each valor In Parameters
                c.Parameters.Add(New SqliteParameter With {.Value = Numero(valor)})
            Next
            Return c
        End Function

        ' Jet stores a number written in the regional format ("2,5", "1.234,50", "R$ 28,50") as a
        ' number; SQLite would keep that text. Such texts go to SQLite as numbers.
        Private Shared Function Numero(ByVal valor As Object) As Object
            Dim texto = TryCast(valor, String), numeroLido As Decimal
            Dim regional = Globalization.CultureInfo.CurrentCulture
            If texto IsNot Nothing AndAlso (texto.Contains(regional.NumberFormat.NumberDecimalSeparator) OrElse texto.Contains(regional.NumberFormat.CurrencySymbol)) AndAlso
                Decimal.TryParse(texto, Globalization.NumberStyles.Currency, regional, numeroLido) Then Return numeroLido
            Return valor
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using c = Comando()
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader(Optional ByVal comportamento As CommandBehavior = CommandBehavior.Default) As OleDbDataReader
            Return New OleDbDataReader(Tabela(), If(comportamento = CommandBehavior.CloseConnection, Connection, Nothing))
        End Function

        ' The whole result, read at once, so that no SQLite statement stays open and holds a lock
        ' the way a Jet reader never does.
        Friend Function Tabela() As DataTable
            If Connection.Excel Then Return Planilha()
            Dim t As New DataTable
            Using c = Comando(), r = Consultar(c)
                Dim linhas As New List(Of Object())
                While r.Read()
                    Dim valores(r.FieldCount - 1) As Object
                    r.GetValues(valores)
                    ' Dates are kept as text (yyyy/MM/dd, or dd/MM/yyyy); Jet gives them as dates.
                    For i = 0 To valores.Length - 1
                        If TypeOf valores(i) Is String AndAlso Regex.IsMatch(valores(i), "^(\d{4}/\d{2}/\d{2}|\d{2}/\d{2}/\d{4})$") Then valores(i) = Date.Parse(valores(i), Globalization.CultureInfo.CurrentCulture)
                    Next
                    linhas.Add(valores)
                End While
                ' Each column takes the type its values share, as Jet's columns have one type.
                For i = 0 To r.FieldCount - 1
                    Dim nome = r.GetName(i)
                    If t.Columns.Contains(nome) Then nome &= i
                    Dim tipos = linhas.Select(Function(l) l(i)).Where(Function(v) Not TypeOf v Is DBNull).Select(Function(v) v.GetType()).Distinct().ToList()
                    t.Columns.Add(nome, If(tipos.Count = 1, tipos(0), GetType(Object)))
                Next
                For Each linha In linhas
                    t.Rows.Add(linha)
                Next
            End Using
            Return t
        End Function

        ' Jet lets a column list use a name that an earlier "x as nome" gave ("descto as desconto,
        ' qte*valor-desconto"); SQLite does not, so there the name is replaced by what it names.
        Private Shared Function Consultar(ByVal c As SqliteCommand) As SqliteDataReader
            Try
                Return c.ExecuteReader()
            Catch ex As SqliteException When Regex.IsMatch(ex.Message, "no such column: \w+")
                Dim nome = Regex.Match(ex.Message, "no such column: (\w+)").Groups(1).Value
                Dim definição = Regex.Match(c.CommandText, "([\w.]+)\s+as\s+" & nome & "\b", RegexOptions.IgnoreCase)
                If Not definição.Success Then Throw
                c.CommandText = Regex.Replace(c.CommandText, "(?<!\bas\s+)\b" & nome & "\b", definição.Groups(1).Value, RegexOptions.IgnoreCase)
                Return c.ExecuteReader()
            End Try
        End Function

        ' SELECT * FROM [Sheet$]: that sheet of the workbook, its first row as column names.
        Private Function Planilha() As DataTable
            Dim folha = Regex.Match(CommandText, "\[(.*)\$\]").Groups(1).Value
            Dim t As New DataTable(folha)
            Using arquivo = IO.File.OpenRead(Connection.Arquivo), r = ExcelDataReader.ExcelReaderFactory.CreateReader(arquivo)
                Do
                    If Not String.Equals(r.Name, folha, StringComparison.OrdinalIgnoreCase) Then Continue Do
                    While r.Read()
                        Dim valores = Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetValue(i)).ToArray()
                        If t.Columns.Count = 0 Then
                            For i = 0 To valores.Length - 1
                                t.Columns.Add(Convert.ToString(valores(i)), GetType(Object))
                            Next
                        Else
                            t.Rows.Add(valores)
                        End If
                    End While
                    Return t
                Loop While r.NextResult()
            End Using
            Throw New InvalidOperationException("'" & folha & "$' não é um nome válido.")
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Linhas As DataTable
        Private ReadOnly ConexaoParaFechar As OleDbConnection
        Private Atual As Integer = -1

        Friend Sub New(ByVal linhas As DataTable, ByVal conexaoParaFechar As OleDbConnection)
            Me.Linhas = linhas
            Me.ConexaoParaFechar = conexaoParaFechar
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Linhas.Rows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            Atual += 1
            Return Atual < Linhas.Rows.Count
        End Function

        ' By name (any case, as Jet) or by position.
        Default Public ReadOnly Property Item(ByVal coluna As Object) As Object
            Get
                If TypeOf coluna Is String AndAlso Not Linhas.Columns.Contains(coluna) Then Throw New IndexOutOfRangeException(coluna)
                Return Linhas.Rows(Atual)(coluna)
            End Get
        End Property

        Public Sub Close()
            If ConexaoParaFechar IsNot Nothing Then ConexaoParaFechar.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(ByVal sql As String, ByVal conexao As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, conexao)
        End Sub

        Public Function Fill(ByVal tabela As DataTable) As Integer
            tabela.Load(Consulta().CreateDataReader())
            Return tabela.Rows.Count
        End Function

        Public Function Fill(ByVal dados As DataSet, ByVal nome As String) As Integer
            Dim t = Consulta()
            t.TableName = nome
            dados.Tables.Add(t)
            Return t.Rows.Count
        End Function

        ' Like Jet's adapter, it opens a closed connection for the query and closes it after.
        Private Function Consulta() As DataTable
            Dim fechada = SelectCommand.Connection.State = ConnectionState.Closed
            If fechada Then SelectCommand.Connection.Open()
            Try
                Return SelectCommand.Tabela()
            Finally
                If fechada Then SelectCommand.Connection.Close()
            End Try
        End Function
    End Class

End Namespace
