Imports System.IO
Imports PdfSharp.Fonts

''' <summary>
''' Gives PDFsharp the DejaVu serif fonts for every family ("Times" and the others), bold where
''' bold is asked for; italic is simulated.
''' </summary>
Public Class PdfFontResolver
    Implements IFontResolver

    Private Const FontFolder As String = "/usr/share/fonts/truetype/dejavu"

    Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
        Return New FontResolverInfo(If(isBold, "DejaVuSerif-Bold", "DejaVuSerif"), False, isItalic)
    End Function

    Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
        Return File.ReadAllBytes(Path.Combine(FontFolder, faceName & ".ttf"))
    End Function

End Class
