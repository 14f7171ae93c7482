' Font resolver for PDFsharp 6, compiled into the program. Off Windows PDFsharp finds no fonts by
' itself, so every family the PDF printing asks for ("Courier New", the print-style fonts ...) is
' served from the DejaVu TrueType files in the usual font folders: monospaced families get DejaVu
' Sans Mono, serif families DejaVu Serif, all others DejaVu Sans, in the bold/italic face asked for.
' It is set once when the program starts:  PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfFontResolver()
Public Class PdfFontResolver
    Implements PdfSharp.Fonts.IFontResolver

    Private Shared ReadOnly FontFiles As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Shared Sub New()
        Dim home As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        For Each folder As String In {Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts", "/usr/local/share/fonts",
                                      System.IO.Path.Combine(home, ".fonts"), System.IO.Path.Combine(home, ".local/share/fonts")}
            If folder <> "" AndAlso System.IO.Directory.Exists(folder) Then
                For Each file As String In System.IO.Directory.GetFiles(folder, "*.ttf", System.IO.SearchOption.AllDirectories)
                    Dim face As String = System.IO.Path.GetFileNameWithoutExtension(file)
                    If Not FontFiles.ContainsKey(face) Then FontFiles.Add(face, file)
                Next
            End If
        Next
    End Sub

    Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
        Dim name As String = familyName.ToLowerInvariant()
        Dim family As String = "DejaVuSans", slant As String = "Oblique"
        If name.Contains("mono") OrElse name.Contains("courier") OrElse name.Contains("consola") OrElse name.Contains("console") OrElse name.Contains("fixed") Then
            family = "DejaVuSansMono"
        ElseIf (name.Contains("serif") AndAlso Not name.Contains("sans")) OrElse name.Contains("times") OrElse name.Contains("georgia") OrElse name.Contains("cambria") OrElse name.Contains("garamond") OrElse name.Contains("book antiqua") Then
            family = "DejaVuSerif" : slant = "Italic"
        End If
        Dim style As String = If(bold AndAlso italic, "-Bold" & slant, If(bold, "-Bold", If(italic, "-" & slant, "")))
        ' A face missing from the folders is drawn from the regular one, with bold/italic simulated.
        If FontFiles.ContainsKey(family & style) Then Return New PdfSharp.Fonts.FontResolverInfo(family & style)
        Return New PdfSharp.Fonts.FontResolverInfo(family, bold, italic)
    End Function

    Public Function GetFont(faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
        Return System.IO.File.ReadAllBytes(FontFiles(faceName))
    End Function
End Class
