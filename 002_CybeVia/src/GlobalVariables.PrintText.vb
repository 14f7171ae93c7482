Partial Module GlobalVariables

    ''' <summary>
    ''' The box a label's text is drawn in on a printed page (cheques, item labels). Under Mono a printer's page places
    ''' text in points (72 to the inch) while its boxes, bars and images are in hundredths of an inch, so there the box is
    ''' given in points and the text lands in the label's box; a preview, and Windows, take the box as it is.
    ''' </summary>
    Public Function PrintTextBox(ByVal G As Graphics, ByVal Box As Rectangle, ByVal Preview As Boolean) As RectangleF
        If Not MonoPrinterPage(G, Preview) Then Return Box
        Return New RectangleF(Box.X * 0.72F, Box.Y * 0.72F, Box.Width * 0.72F, Box.Height * 0.72F)
    End Function

    ''' <summary>
    ''' The font a voucher's text is drawn in on a printed page. Under Mono a printer's page sizes a font given in points
    ''' as pixels of the screen (96 to the inch) laid out in points, a third too large, and a font given in pixels as points;
    ''' there the font is given in pixels, so the text has its size in points; a preview, and Windows, take the font as it is.
    ''' </summary>
    Public Function PrintTextFont(ByVal G As Graphics, ByVal F As Font, ByVal Preview As Boolean) As Font
        If Not MonoPrinterPage(G, Preview) Then Return F
        Return New Font(F.FontFamily, F.SizeInPoints, F.Style, GraphicsUnit.Pixel)
    End Function

    ''' <summary>A printer's page under Mono (not a preview, not an image): where its text needs the two mends above.</summary>
    Private Function MonoPrinterPage(ByVal G As Graphics, ByVal Preview As Boolean) As Boolean
        Return Type.GetType("Mono.Runtime") IsNot Nothing And Not Preview And G.PageUnit = GraphicsUnit.Display
    End Function
End Module
