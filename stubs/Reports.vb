' Stand-in for the Report.NET PDF library (Root.Reports), which no package registry serves. It has
' the classes and members that the A4 reports of frmTelaPedidos call and draws them with PDFsharp.
' Positions and sizes are millimetres from the top left corner of an A4 page. The fonts are the
' Liberation TrueType files of Debian's fonts-liberation package.
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports File = System.IO.File
Imports Path = System.IO.Path

Namespace Global.Root.Reports

    Public Class PdfFormatter
    End Class

    Public Class Report
        Friend ReadOnly Paginas As New List(Of Page)

        Public Sub New(ByVal formatter As PdfFormatter)
            ' GlobalFontSettings.FontResolver is process-wide in PDFsharp, so the first Report
            ' installs the Liberation resolver and every later one keeps it; the formatter
            ' argument is not used.
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New FontesLiberation
        End Sub

        Public Sub Save(ByVal arquivo As String)
            Using documento As New PdfDocument
                For Each pagina In Paginas
                    Dim p = documento.AddPage()
                    p.Size = PdfSharp.PageSize.A4
                    Using g = XGraphics.FromPdfPage(p)
                        For Each desenho In pagina.Desenhos
                            desenho(g)
                        Next
                    End Using
                Next
                documento.Save(arquivo.Replace("\"c, Path.DirectorySeparatorChar))
            End Using
        End Sub
    End Class

    ' Arial, Times and Courier served by Liberation Sans, Serif and Mono.
    Friend Class FontesLiberation
        Implements IFontResolver

        Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            ' Only bold is honoured: isItalic is ignored, and any family that does not start with
            ' Times or Courier, Arial included, falls to Liberation Sans.
            Dim familia = If(familyName.StartsWith("Times"), "Serif", If(familyName.StartsWith("Courier"), "Mono", "Sans"))
            Return New FontResolverInfo("Liberation" & familia & If(isBold, "-Bold", "-Regular"))
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes("/usr/share/fonts/truetype/liberation/" & faceName & ".ttf")
        End Function
    End Class

    Public Class FontDef
        Public Enum StandardFont
            Courier
            TimesRoman
        End Enum

        Friend ReadOnly Familia As String

        Public Sub New(ByVal report As Report, ByVal familia As String)
            ' The report argument is not used; only the family name is kept.
            Me.Familia = familia
        End Sub

        Public Sub New(ByVal report As Report, ByVal fonte As StandardFont)
            Familia = If(fonte = StandardFont.Courier, "Courier New", "Times New Roman")
        End Sub
    End Class

    Public Class FontProp
        Friend ReadOnly Fonte As FontDef
        Friend ReadOnly AlturaMM As Double
        Public bBold As Boolean

        Public Sub New(ByVal fonte As FontDef, ByVal alturaMM As Double)
            Me.Fonte = fonte
            Me.AlturaMM = alturaMM
        End Sub

        Friend Function XFonte() As XFont
            Return New XFont(Fonte.Familia, Pontos(AlturaMM), If(bBold, XFontStyleEx.Bold, XFontStyleEx.Regular))
        End Function
    End Class

    Public Class FontPropMM
        Inherits FontProp

        Public Sub New(ByVal fonte As FontDef, ByVal alturaMM As Double)
            MyBase.New(fonte, alturaMM)
        End Sub
    End Class

    Public Class PenPropMM
        Friend ReadOnly Caneta As XPen

        Public Sub New(ByVal report As Report, ByVal larguraMM As Double, ByVal cor As Color)
            Caneta = New XPen(XColor.FromArgb(cor.A, cor.R, cor.G, cor.B), Pontos(larguraMM))
        End Sub
    End Class

    ' Something placed on a page: it draws itself with the given alignment point at (x, y) in
    ' points.
    Public MustInherit Class RepObj
        Friend MustOverride Sub Desenhar(ByVal g As XGraphics, ByVal x As Double, ByVal y As Double, ByVal alinhamento As XStringFormat)
    End Class

    Public Class RepString
        Inherits RepObj
        Private ReadOnly Fonte As FontProp
        Private ReadOnly Texto As String

        Public Sub New(ByVal fonte As FontProp, ByVal texto As String)
            Me.Fonte = fonte
            Me.Texto = texto
        End Sub

        Friend Overrides Sub Desenhar(ByVal g As XGraphics, ByVal x As Double, ByVal y As Double, ByVal alinhamento As XStringFormat)
            g.DrawString(If(Texto, ""), Fonte.XFonte(), XBrushes.Black, x, y, alinhamento)
        End Sub
    End Class

    Public Class RepLineMM
        Inherits RepObj
        Private ReadOnly Caneta As PenPropMM
        Private ReadOnly Dx, Dy As Double

        Public Sub New(ByVal caneta As PenPropMM, ByVal dxMM As Double, ByVal dyMM As Double)
            Me.Caneta = caneta
            Dx = Pontos(dxMM)
            Dy = Pontos(dyMM)
        End Sub

        Friend Overrides Sub Desenhar(ByVal g As XGraphics, ByVal x As Double, ByVal y As Double, ByVal alinhamento As XStringFormat)
            g.DrawLine(Caneta.Caneta, x, y, x + Dx, y + Dy)
        End Sub
    End Class

    Public Class RepImageMM
        Inherits RepObj
        Private ReadOnly Arquivo As String
        Private ReadOnly Largura, Altura As Double

        Public Sub New(ByVal arquivo As String, ByVal larguraMM As Double, ByVal alturaMM As Double)
            Me.Arquivo = arquivo.Replace("\"c, Path.DirectorySeparatorChar)
            Largura = Pontos(larguraMM)
            Altura = Pontos(alturaMM)
        End Sub

        ' Placed by its bottom centre (Page.AddCB_MM).
        Friend Overrides Sub Desenhar(ByVal g As XGraphics, ByVal x As Double, ByVal y As Double, ByVal alinhamento As XStringFormat)
            Using imagem = XImage.FromFile(Arquivo)
                g.DrawImage(imagem, x - Largura / 2, y - Altura, Largura, Altura)
            End Using
        End Sub
    End Class

    Public Class Page
        Friend ReadOnly Desenhos As New List(Of Action(Of XGraphics))

        Public Sub New(ByVal report As Report)
            report.Paginas.Add(Me)
        End Sub

        Private Sub Adicionar(ByVal xMM As Double, ByVal yMM As Double, ByVal objeto As RepObj, ByVal alinhamento As XStringFormat)
            Desenhos.Add(Sub(g) objeto.Desenhar(g, Pontos(xMM), Pontos(yMM), alinhamento))
        End Sub

        ''' <summary>Left top corner at (x, y).</summary>
        Public Sub AddLT_MM(ByVal xMM As Double, ByVal yMM As Double, ByVal objeto As RepObj)
            Adicionar(xMM, yMM, objeto, XStringFormats.TopLeft)
        End Sub

        ''' <summary>Right top corner at (x, y).</summary>
        Public Sub AddRT_MM(ByVal xMM As Double, ByVal yMM As Double, ByVal objeto As RepObj)
            Adicionar(xMM, yMM, objeto, XStringFormats.TopRight)
        End Sub

        ''' <summary>Right end of the base line at (x, y).</summary>
        Public Sub AddRightMM(ByVal xMM As Double, ByVal yMM As Double, ByVal objeto As RepObj)
            Adicionar(xMM, yMM, objeto, XStringFormats.BaseLineRight)
        End Sub

        ''' <summary>Centre of the bottom at (x, y).</summary>
        Public Sub AddCB_MM(ByVal xMM As Double, ByVal yMM As Double, ByVal objeto As RepObj)
            Adicionar(xMM, yMM, objeto, XStringFormats.BottomCenter)
        End Sub

        ''' <summary>Centred across the page, bottom at y.</summary>
        Public Sub AddCB_MM(ByVal yMM As Double, ByVal objeto As RepObj)
            AddCB_MM(210 / 2, yMM, objeto)
        End Sub
    End Class

    Friend Module Medidas
        Friend Function Pontos(ByVal mm As Double) As Double
            ' For example, 210 mm, the A4 width, gives 210 × 72 / 25.4 ≈ 595.3 points.
            Return mm * 72 / 25.4
        End Function
    End Module

End Namespace
