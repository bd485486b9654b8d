' Header of a quote: number, customer, date, object details, conditions and notes, with Valor1
' held as text and the other values and freight as Decimal.
Namespace Model
Public Class Orçamentos

    Public número, cliente As Double
    Public Data As Date
    Public objeto, marca, modêlo, côr, série, ano, obs, vendedor, flag, prazo, condições, Anotação1, Anotação2, Anotação3, Anotação4, Anotação5, Anotação6, Label14, Label15, Label22, Valor1 As String
    Public valor2, Valor3, Valor4, Valor5, Valor6, Frete As Decimal

End Class
End Namespace
