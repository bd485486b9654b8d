''' <summary>
''' The program's log: each call appends one line to the given file (LOGConferência.dat).
''' </summary>
Public Module MeuLog

    Public Sub log(ByVal texto As String, ByVal arquivo As String)
        IO.File.AppendAllText(arquivo, texto & vbCrLf)
    End Sub

End Module
