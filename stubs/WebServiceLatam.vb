' Stand-in for the LATAM cargo quotation web service (Pedidos.WebServiceLatam), which cannot be
' reached from here. It has the request and response classes that CalcularFrete.Button5_Click
' uses; displayQuotationByClient answers from the request it is given, without network and
' without a price (no price table is invented).
Namespace WebServiceLatam

    Public Class WebserviceLatamWrapper
        Public Function displayQuotationByClient(ByVal request As DisplayQuotationByClientRQ) As DisplayQuotationByClientRS
            Dim volumes = 0
            For Each pacote In request.Cargo.PackingList
                volumes += CInt(pacote.Pieces.quatity)
            Next
            Return New DisplayQuotationByClientRS With {
                .origin = request.Document.Location.StationIata.origin,
                .destination = request.Document.Location.StationIata.destination,
                .comercialProduct = request.Document.comercialProduct,
                .client = request.Client.LegalPerson.identification.description,
                .pieces = volumes,
                .collectPostalCode = request.Cargo.Collect.postalCode,
                .deliveryPostalCode = request.Cargo.Delivery.postalCode}
        End Function
    End Class

    Public Class DisplayQuotationByClientRS
        Public origin, destination, comercialProduct, client, collectPostalCode, deliveryPostalCode As String
        Public pieces As Integer

        ''' <summary>
        ''' A generated web-service response class keeps Object's ToString, which gives only the
        ''' type name. This one instead builds a readable summary from the fields the request
        ''' filled.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "Cotação LATAM (serviço local de substituição, sem valor de frete)" & vbCrLf &
                "Cliente: " & client & vbCrLf &
                "Origem: " & origin & " (CEP " & collectPostalCode & ")  Destino: " & destination & " (CEP " & deliveryPostalCode & ")" & vbCrLf &
                "Produto: " & comercialProduct & "  Volumes: " & pieces
        End Function
    End Class

    Public Class DisplayQuotationByClientRQ
        Public Client As DisplayQuotationByClientRQClient
        Public Document As DisplayQuotationByClientRQDocument
        Public Cargo As DisplayQuotationByClientRQCargo
    End Class

    Public Class DisplayQuotationByClientRQClient
        Public Type As Integer
        Public isPayer As Boolean
        Public LegalPerson As DisplayQuotationByClientRQClientLegalPerson
    End Class

    Public Class DisplayQuotationByClientRQClientLegalPerson
        Public identification As CargoIdentificationType
    End Class

    Public Class CargoIdentificationType
        Public id, code, description As String
    End Class

    Public Class DisplayQuotationByClientRQDocument
        Public Insurance As DisplayQuotationByClientRQDocumentInsurance
        Public Location As DisplayQuotationByClientRQDocumentLocation
        Public comercialProduct As String
    End Class

    Public Class DisplayQuotationByClientRQDocumentInsurance
        Public type As String
    End Class

    Public Class DisplayQuotationByClientRQDocumentLocation
        Public StationIata As DisplayQuotationByClientRQDocumentLocationStationIata
    End Class

    Public Class DisplayQuotationByClientRQDocumentLocationStationIata
        Public origin, destination As String
    End Class

    Public Class DisplayQuotationByClientRQCargo
        Public Collect As DisplayQuotationByClientRQCargoCollect
        Public Delivery As DisplayQuotationByClientRQCargoDelivery
        Public Commodity As CargoCommodityType
        Public PackingList As DisplayQuotationByClientRQCargoPacking()
    End Class

    Public Class DisplayQuotationByClientRQCargoCollect
        Public code, postalCode As String
    End Class

    Public Class DisplayQuotationByClientRQCargoDelivery
        Public code, postalCode As String
    End Class

    Public Class CargoCommodityType
        Public code, name, groupCode, groupName As String
    End Class

    Public Class DisplayQuotationByClientRQCargoPacking
        Public Package As CargoPackingType
        Public Pieces As DisplayQuotationByClientRQCargoPackingPieces
    End Class

    Public Class CargoPackingType
        Public Identificator As CargoPackingTypeIdentificator
        Public Dimensions As CargoPackingTypeDimensions
    End Class

    Public Class CargoPackingTypeIdentificator
        Public code, description As String
    End Class

    Public Class CargoPackingTypeDimensions
        Public height As CargoPackingTypeDimensionsHeight
        Public length As CargoPackingTypeDimensionsLength
        Public width As CargoPackingTypeDimensionsWidth
    End Class

    Public Class CargoPackingTypeDimensionsHeight
        Public unitDimentionCode As String
    End Class

    Public Class CargoPackingTypeDimensionsLength
        Public unitDimentionCode As String
    End Class

    Public Class CargoPackingTypeDimensionsWidth
        Public unitDimentionCode As String
    End Class

    Public Class DisplayQuotationByClientRQCargoPackingPieces
        Public quatity As String
        Public weight As CargoDocumentPiecesTypeWeight
        Public isParcial As Boolean
    End Class

    Public Class CargoDocumentPiecesTypeWeight
        Public unitWeightCode As String
    End Class

End Namespace
