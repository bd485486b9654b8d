' Per-state tax data: ICMS rates, FCP, margin, transport value and update date.
Namespace Model
Public Class Estados
    Public Sigla, Estado, SitTributária As String
    Public Icms, AliqInterna, FCP, Margem As Decimal
    Public atualização As Date
    Public Transporte As Double
    Public IEST As String
End Class
End Namespace
