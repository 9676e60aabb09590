' Stand-in for the card pictures of both hosts: the catalogue site's card images (PNG, 223x311;
' 445x312 for planes and phenomena, 288x420 for schemes) and the picture host's large images
' (JPEG, 672x936), each drawn for the requested card: a black border, a frame in the card's colour,
' the name, an art box, the type line and the text.
Public Module Pictures

    ''' <summary>The catalogue image of a multiverse id (any face or language), or Nothing.</summary>
    Public Function CatalogueImage(id As String) As Byte()
        Dim lang As String = Nothing
        Dim face As Card = CardData.FindById(id, lang)
        If face Is Nothing Then Return Nothing
        Dim type As String = face.V("type")
        Dim size As New Size(223, 311)
        If RegularExpressions.Regex.IsMatch(type, "\b(Plane|Phenomenon)\b") Then size = New Size(445, 312)
        If type.Contains("Scheme") Then size = New Size(288, 420)
        Return Encode(Draw(face, lang, size), Imaging.ImageFormat.Png)
    End Function

    ''' <summary>
    ''' The large image of collector number NUMBER in set CODE; NUMBER + "a" or "b" names a face of
    ''' a double-faced card. Nothing when the set has no such card.
    ''' </summary>
    Public Function LargeImage(code As String, number As String) As Byte()
        Dim card As Card = CardApi.BySetNumber(code, number)
        Dim face As Card = card
        If card Is Nothing AndAlso (number.EndsWith("a") OrElse number.EndsWith("b")) Then
            card = CardApi.BySetNumber(code, number.Substring(0, number.Length - 1))
            If card IsNot Nothing AndAlso card.Back IsNot Nothing Then face = If(number.EndsWith("b"), card.Back, card)
        End If
        If face Is Nothing Then Return Nothing
        Return Encode(Draw(face, "en", New Size(672, 936)), Imaging.ImageFormat.Jpeg)
    End Function

    Private Function Draw(face As Card, lang As String, size As Size) As Bitmap
        Dim card As Card = face.Printing
        Dim name As String = If(lang = "en", face.V("name"), card.V(lang & ".name"))
        Dim type As String = If(lang = "en", face.V("type"), card.V(lang & ".type"))
        Dim text As String = String.Join(vbLf, If(lang = "en", face.L("text"), card.L(lang & ".text")))
        Dim w As Integer = size.Width, h As Integer = size.Height
        Dim border As Integer = CInt(w * 0.036)
        Dim unit As Single = w / 223.0F
        Dim bmp As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(bmp),
              titleFont As New Font(FontFamily.GenericSansSerif, 9 * unit, FontStyle.Bold, GraphicsUnit.Pixel),
              bodyFont As New Font(FontFamily.GenericSansSerif, 7.5F * unit, FontStyle.Regular, GraphicsUnit.Pixel)
            g.Clear(Color.Black)
            Dim frame As New Rectangle(border, border, w - 2 * border, h - 2 * border)
            Using b As New SolidBrush(FrameColor(face))
                g.FillRectangle(b, frame)
            End Using
            Dim pad As Integer = CInt(6 * unit)
            Dim line As Integer = CInt(14 * unit)
            g.DrawString(name, titleFont, Brushes.Black, New RectangleF(frame.X + pad, frame.Y + pad, frame.Width - 2 * pad, line))
            Dim art As New Rectangle(frame.X + pad, frame.Y + pad + line, frame.Width - 2 * pad, CInt(frame.Height * 0.45))
            Using b As New Drawing2D.LinearGradientBrush(art, Color.SteelBlue, Color.Khaki, 45.0F)
                g.FillRectangle(b, art)
            End Using
            g.DrawString(type, bodyFont, Brushes.Black, New RectangleF(frame.X + pad, art.Bottom + pad \ 2, frame.Width - 2 * pad, line))
            Dim box As New RectangleF(frame.X + pad, art.Bottom + pad + line, frame.Width - 2 * pad, frame.Bottom - art.Bottom - 2 * pad - line)
            g.FillRectangle(Brushes.WhiteSmoke, box)
            g.DrawString(text, bodyFont, Brushes.Black, box)
            If face.V("power") <> "" Then g.DrawString(face.V("power") & "/" & face.V("toughness"), titleFont, Brushes.Black, frame.Right - 4 * line, frame.Bottom - line)
        End Using
        Return bmp
    End Function

    ''' <summary>The frame colour: white, blue, black, red, green, gold for several, grey for none.</summary>
    Private Function FrameColor(face As Card) As Color
        Dim colors As List(Of String) = face.Colors()
        If colors.Count > 1 Then Return Color.FromArgb(214, 186, 96)
        If colors.Count = 0 Then Return Color.FromArgb(182, 172, 160)
        Select Case colors(0)
            Case "W" : Return Color.FromArgb(236, 230, 208)
            Case "U" : Return Color.FromArgb(118, 168, 220)
            Case "B" : Return Color.FromArgb(120, 112, 124)
            Case "R" : Return Color.FromArgb(216, 112, 82)
        End Select
        Return Color.FromArgb(112, 170, 112)
    End Function

    Private Function Encode(bmp As Bitmap, format As Imaging.ImageFormat) As Byte()
        Using stream As New MemoryStream
            bmp.Save(stream, format)
            bmp.Dispose()
            Return stream.ToArray()
        End Using
    End Function

End Module
