' Packaging and shipping data for an order: volume count and range, dimensions, weights, freight,
' status, invoice and its value.
Namespace Model
Public Class PedidosVolume

    Public número As Double
    Public volumes As Long
    Public VolumeInicio As String
    Public VolumeFim As String
    Public largura, Altura, Profundidade, PesoProduto, PesoEmbalagem, PesoTotal, ValorFrete As Decimal
    Public Status, NotaFiscal As String
    Public ValorNfe As Decimal

End Class
End Namespace
