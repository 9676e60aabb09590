' Loads the picture for one card row of the card table, reshapes it to the chosen scan type and
' shows it in PictureBoxCarte. AffichageImage_Gatherer first builds an image URL. For any language
' other than the first one in LangueDispo_Abr, it scans the card's languages page and uses
' RecupIDForeign to take the translated id. It then picks a crop helper from the scan type and
' from flags set by the set name (plane or scheme). The helpers copy fixed pixel rectangles from a
' reference-sized source. Layout and visibility changes go through Invoke. The outcome is left in
' _status (1 shown, 0 failed), and _source_changed decides whether a fallback message is logged at
' the end.
Partial Public Class FenetrePrincipale
    Inherits Form

    ''' <summary>
    ''' The ii argument is a row index into the card table; the same row supplies the id, set,
    ''' set_code and name used throughout.
    ''' </summary>
    Private Sub AffichageImage_Gatherer(ii As Integer)
        Dim url As String = ""
        Dim texte, debutBalise, finBalise As String
        Dim estPlane As Boolean
        Dim estScheme As Boolean = False
        estPlane = False
        texte = ""
        ' Starts True and is reset to False on each path that gets the requested language, so it
        ' stays True only when the loop below falls back to the card's own id; the check at the
        ' end of the method relies on this.
        _source_changed = True
        Dim debut, fin As Integer
        Dim source, ligne, longueur As String
        Dim image1 As BitmapFast
        Dim bitmap1 As Bitmap
        Dim image2 As BitmapFast
        Dim codeEdition, dateEdition As String
        Dim codes As String()
        Dim indexEdition As Integer
        Dim imageSource As BitmapFast
        Dim imageFinale As BitmapFast
        Dim bitmapFinal As Bitmap
        Dim decalage As Integer
        Dim imageRedim As Image

        ' The three plane set names set estPlane and the single scheme set name sets estScheme; a
        ' row matching neither gets the regular card crops below. Or does not short-circuit, so
        ' every comparison is evaluated.
        If MasterBaseDataSet.Tables("card").Rows(ii)("set") = "Planechase ""Planes""" Or MasterBaseDataSet.Tables("card").Rows(ii)("set") = "Planechase 2012 Edition ""Planes"" and ""Phenomena""" Or MasterBaseDataSet.Tables("card").Rows(ii)("set") = "Planechase Anthology ""Planes"" and ""Phenomena""" Then
            estPlane = True
        ElseIf MasterBaseDataSet.Tables("card").Rows(ii)("set") = "Archenemy ""Schemes""" Then
            estScheme = True
        End If

        ' When the selected language is the first entry of LangueDispo_Abr, the card's own id is
        ' used directly and no languages page is fetched.
        If Global_Variables.Options_Scan_Language.Value = Global_Variables.LangueDispo_Abr(0) Then
            url = CStr(Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + MasterBaseDataSet.Tables("card").Rows(ii)("id") + "&type=card")
            _source_changed = False
        Else
            source = CodeSourceDirect(CStr(Global_Variables.URL_gatherer + "/Pages/Card/Languages.aspx?multiverseid=" + MasterBaseDataSet.Tables("card").Rows(ii)("id")))
            ' Removing double spaces, line feeds, carriage returns and tabs puts each table row on
            ' one line, so the row and link markers can be found by plain substring search.
            source = Replace(Replace(Replace(Replace(source, "  ", ""), vbLf, ""), vbCr, ""), vbTab, "")
            ' Each pass reads the first row after the current start of source and tests it against
            ' the selected language. The loop ends only on a language match or when no closing
            ' "</tr>" is found after the computed start.
            Do While True
                debutBalise = "<tr class=""cardItem"
                finBalise = "</tr>"
                debut = InStr(1, source, debutBalise, CompareMethod.Text) + Len(debutBalise)
                fin = InStr(debut, source, finBalise, CompareMethod.Text)
                ' Holds the row length as text and is turned back into a number by CInt below; a
                ' row marker ending at position 120 followed by "</tr>" at 180 gives debut 120 and
                ' a 60-character row.
                longueur = CStr(fin - debut)
                ' With no closing tag left, the card's own id is used and _source_changed stays
                ' True, so the language fallback gets logged.
                If fin <= 0 Then
                    url = CStr(Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + MasterBaseDataSet.Tables("card").Rows(ii)("id") + "&type=card")
                    Exit Do
                End If
                ligne = Mid(source, debut, CInt(longueur))
                ' Each test pairs a language label in the row with one two-letter option value.
                ' Because every test needs a different option value, at most one label is looked
                ' for, and the first row containing it wins. The two Chinese labels are told apart
                ' by their full names.
                If InStr(ligne, "English") > 0 And Global_Variables.Options_Scan_Language.Value = "EN" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                If InStr(ligne, "Chinese Simplified") > 0 And Global_Variables.Options_Scan_Language.Value = "CN" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                If InStr(ligne, "French") > 0 And Global_Variables.Options_Scan_Language.Value = "FR" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                If InStr(ligne, "German") > 0 And Global_Variables.Options_Scan_Language.Value = "DE" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                If InStr(ligne, "Italian") > 0 And Global_Variables.Options_Scan_Language.Value = "IT" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                If InStr(ligne, "Japanese") > 0 And Global_Variables.Options_Scan_Language.Value = "JP" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                If InStr(ligne, "Portuguese") > 0 And Global_Variables.Options_Scan_Language.Value = "PT" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                If InStr(ligne, "Russian") > 0 And Global_Variables.Options_Scan_Language.Value = "RU" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                If InStr(ligne, "Spanish") > 0 And Global_Variables.Options_Scan_Language.Value = "ES" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                If InStr(ligne, "Chinese Traditional") > 0 And Global_Variables.Options_Scan_Language.Value = "TW" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                If InStr(ligne, "Korean") > 0 And Global_Variables.Options_Scan_Language.Value = "KO" Then
                    url = Global_Variables.URL_gatherer + "/Handlers/Image.ashx?multiverseid=" + RecupIDForeign(ligne) + "&type=card"
                    _source_changed = False
                    Exit Do
                End If
                ' Keeping text from fin on drops the row just read, so the next search for the row
                ' marker finds the following row.
                source = Mid(source, fin)
            Loop
        End If

        ' Every scan-type branch works in the same order. It places the picture box through
        ' Invoke, downloads the image and transforms it. Brightness and contrast are applied only
        ' when their option is nonzero. It then sets PictureBoxCarte.Image, makes the box visible
        ' through Invoke and sets _status to 1. Any exception in that sequence sets _status to 0
        ' instead.
        If Global_Variables.Options_Scan_Type.Value = "Original" Then
            ' deleg9 passes x, y, width and height to Set_PictureBoxCarte_LocationSize: a 223 by
            ' 311 box at 7, 20 for the unmodified image.
            Me.Invoke(New deleg9(AddressOf Set_PictureBoxCarte_LocationSize), New Object() {7, 20, 223, 311})
            Try
                If estPlane Then
                    image1 = CodeSourceSpecialPicture(url, "")
                    If Global_Variables.Options_scan_Brightness.Value <> 0 Then image1.ModifierBrightness(Global_Variables.Options_scan_Brightness.Value)
                    If Global_Variables.Options_scan_Contrast.Value <> 0 Then image1.ModifierContrast(Global_Variables.Options_scan_Contrast.Value)
                    PictureBoxCarte.WaitOnLoad = True
                    bitmap1 = image1.Get_Bitmap()
                    ' The rotation is done on the finished Bitmap, after brightness and contrast,
                    ' so those adjustments work on the unrotated pixels.
                    bitmap1.RotateFlip(RotateFlipType.Rotate270FlipNone)
                    PictureBoxCarte.Image = bitmap1
                    Me.Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), New Object() {True})
                    _status = 1
                Else
                    image2 = CodeSourceSpecialPicture(url, "")
                    If Global_Variables.Options_scan_Brightness.Value <> 0 Then image2.ModifierBrightness(Global_Variables.Options_scan_Brightness.Value)
                    If Global_Variables.Options_scan_Contrast.Value <> 0 Then image2.ModifierContrast(Global_Variables.Options_scan_Contrast.Value)
                    PictureBoxCarte.WaitOnLoad = True
                    PictureBoxCarte.Image = image2.Get_Bitmap()
                    Me.Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), New Object() {True})
                    _status = 1
                End If
            Catch ex As Exception
                _status = 0
            End Try
        ElseIf Global_Variables.Options_Scan_Type.Value = "Fullscan" Or Global_Variables.Options_Scan_Type.Value = "Border cropped" Then
            ' Full and border-cropped scans share a 199 by 285 box at 19, 32.
            Me.Invoke(New deleg9(AddressOf Set_PictureBoxCarte_LocationSize), New Object() {19, 32, 199, 285})
            ' The card's set code is looked up in the set table's code column, and the found
            ' position is used as a row index into that table, so the array has to keep row order.
            ' An unknown code leaves dateEdition empty for OriginalToFull.
            codeEdition = CStr(MasterBaseDataSet.Tables("card").Rows(ii)("set_code"))
            codes = Global_Functions.DataColumnToArray(MasterBaseDataSet.Tables("set"), "code")
            indexEdition = Array.IndexOf(codes, codeEdition)
            If indexEdition > -1 Then
                dateEdition = CStr(MasterBaseDataSet.Tables("set").Rows(indexEdition)("date"))
            Else
                dateEdition = ""
            End If
            Try
                If estScheme Then
                    imageSource = CodeSourceSpecialPicture(url, "")
                    ' OriginalToFullScheme has no fallback size, so a source that is too small
                    ' raises an exception here and _status becomes 0.
                    imageFinale = OriginalToFullScheme(imageSource)
                    If Global_Variables.Options_scan_Brightness.Value <> 0 Then imageFinale.ModifierBrightness(Global_Variables.Options_scan_Brightness.Value)
                    If Global_Variables.Options_scan_Contrast.Value <> 0 Then imageFinale.ModifierContrast(Global_Variables.Options_scan_Contrast.Value)
                    PictureBoxCarte.WaitOnLoad = True
                    PictureBoxCarte.Image = imageFinale.Get_Bitmap()
                    Me.Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), New Object() {True})
                    _status = 1
                ElseIf estPlane Then
                    imageSource = CodeSourceSpecialPicture(url, "")
                    imageFinale = OriginalToFullPlane(imageSource)
                    If Global_Variables.Options_scan_Brightness.Value <> 0 Then imageFinale.ModifierBrightness(Global_Variables.Options_scan_Brightness.Value)
                    If Global_Variables.Options_scan_Contrast.Value <> 0 Then imageFinale.ModifierContrast(Global_Variables.Options_scan_Contrast.Value)
                    PictureBoxCarte.WaitOnLoad = True
                    bitmapFinal = imageFinale.Get_Bitmap()
                    ' As in the unmodified plane case, the rotation comes after the pixel
                    ' adjustments.
                    bitmapFinal.RotateFlip(RotateFlipType.Rotate270FlipNone)
                    PictureBoxCarte.Image = bitmapFinal
                    Me.Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), New Object() {True})
                    _status = 1
                Else
                    imageSource = CodeSourceSpecialPicture(url, "")
                    decalage = 0
                    ' For border cropped, Gatherer_offset_BorderCrop enlarges the crop rectangle
                    ' on every side; full scans use zero.
                    If Global_Variables.Options_Scan_Type.Value = "Border cropped" Then decalage = Global_Variables.Gatherer_offset_BorderCrop
                    imageFinale = OriginalToFull(imageSource, dateEdition, decalage)
                    If Global_Variables.Options_Scan_Type.Value = "Border cropped" Then
                        imageRedim = imageFinale.Get_Bitmap()
                        ' Border-cropped results are rescaled to 480 by 680 regardless of which
                        ' crop size OriginalToFull picked, then wrapped again so brightness and
                        ' contrast can work on a BitmapFast.
                        imageRedim = Global_Functions.ResizeImage(imageRedim, New Size(480, 680), False)
                        imageFinale = New BitmapFast(imageRedim)
                    End If
                    If Global_Variables.Options_scan_Brightness.Value <> 0 Then imageFinale.ModifierBrightness(Global_Variables.Options_scan_Brightness.Value)
                    If Global_Variables.Options_scan_Contrast.Value <> 0 Then imageFinale.ModifierContrast(Global_Variables.Options_scan_Contrast.Value)
                    PictureBoxCarte.WaitOnLoad = True
                    PictureBoxCarte.Image = imageFinale.Get_Bitmap()
                    Me.Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), New Object() {True})
                    _status = 1
                End If
            Catch ex As Exception
                _status = 0
            End Try
        ElseIf Global_Variables.Options_Scan_Type.Value = "Art cropped" Then
            ' Art-cropped images use a 169 by 128 box at 34, 110, and plane art is not rotated in
            ' this branch.
            Me.Invoke(New deleg9(AddressOf Set_PictureBoxCarte_LocationSize), New Object() {34, 110, 169, 128})
            Try
                If estScheme Then
                    imageSource = CodeSourceSpecialPicture(url, "")
                    imageFinale = OriginalToCroppedScheme(imageSource)
                    If Global_Variables.Options_scan_Brightness.Value <> 0 Then imageFinale.ModifierBrightness(Global_Variables.Options_scan_Brightness.Value)
                    If Global_Variables.Options_scan_Contrast.Value <> 0 Then imageFinale.ModifierContrast(Global_Variables.Options_scan_Contrast.Value)
                    PictureBoxCarte.WaitOnLoad = True
                    PictureBoxCarte.Image = imageFinale.Get_Bitmap()
                    Me.Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), New Object() {True})
                    _status = 1
                ElseIf estPlane Then
                    imageSource = CodeSourceSpecialPicture(url, "")
                    imageFinale = OriginalToCroppedPlane(imageSource)
                    If Global_Variables.Options_scan_Brightness.Value <> 0 Then imageFinale.ModifierBrightness(Global_Variables.Options_scan_Brightness.Value)
                    If Global_Variables.Options_scan_Contrast.Value <> 0 Then imageFinale.ModifierContrast(Global_Variables.Options_scan_Contrast.Value)
                    PictureBoxCarte.WaitOnLoad = True
                    PictureBoxCarte.Image = imageFinale.Get_Bitmap()
                    Me.Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), New Object() {True})
                    _status = 1
                Else
                    imageSource = CodeSourceSpecialPicture(url, "")
                    imageFinale = OriginalToCropped(imageSource)
                    If Global_Variables.Options_scan_Brightness.Value <> 0 Then imageFinale.ModifierBrightness(Global_Variables.Options_scan_Brightness.Value)
                    If Global_Variables.Options_scan_Contrast.Value <> 0 Then imageFinale.ModifierContrast(Global_Variables.Options_scan_Contrast.Value)
                    PictureBoxCarte.WaitOnLoad = True
                    PictureBoxCarte.Image = imageFinale.Get_Bitmap()
                    Me.Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), New Object() {True})
                    _status = 1
                End If
            Catch ex As Exception
                _status = 0
            End Try
        End If

        ' The message is built from Lbl_LT(4, 13), the set code and card name, the requested
        ' language name, Lbl_LT(4, 15) and the default language name. Each language name is found
        ' by the position of its abbreviation in LangueDispo_Abr. It is written through
        ' TraitementIOStreamReader on the form's thread.
        If _source_changed Then
            Me.Invoke(New deleg2(AddressOf TraitementIOStreamReader), New Object() {Global_Variables.Lbl_LT(4, 13) + " [" + MasterBaseDataSet.Tables("card").Rows(ii)("set_code") + "] " + MasterBaseDataSet.Tables("card").Rows(ii)("name") + " : " + Global_Variables.LangueDispo_name(Array.IndexOf(Global_Variables.LangueDispo_Abr, Global_Variables.Options_Scan_Language.Value)) + " " + Global_Variables.Lbl_LT(4, 15) + Global_Variables.LangueDispo_name(Array.IndexOf(Global_Variables.LangueDispo_Abr, Global_Variables.Options_Scan_Language.DefaultValue))})
        End If
    End Sub

    ''' <summary>
    ''' Returns the text between "Details.aspx?multiverseid=" and the next quote-and-bracket: in a
    ''' row containing Details.aspx?multiverseid=12345"&gt; it returns 12345. The search starts
    ''' after the first link marker in the row, so only the first link counts.
    ''' </summary>
    Private Function RecupIDForeign(Logs As String) As String
        Dim debutBalise As String = "Details.aspx?multiverseid="
        Dim finBalise As String = """>"
        Dim debut As Integer = InStr(1, Logs, debutBalise, CompareMethod.Text) + Len(debutBalise)
        Dim fin As Integer = InStr(debut, Logs, finBalise, CompareMethod.Text)
        Dim longueur As Integer = fin - debut
        Return Mid(Logs, debut, longueur)
    End Function

    ''' <summary>
    ''' Called through Invoke with deleg9, so the control is moved and resized on the thread that
    ''' owns the form.
    ''' </summary>
    Private Sub Set_PictureBoxCarte_LocationSize(loc_x As Integer, loc_y As Integer, size_x As Integer, size_y As Integer)
        PictureBoxCarte.Location = New Point(loc_x, loc_y)
        PictureBoxCarte.Size = New Size(size_x, size_y)
    End Sub

    ''' <summary>
    ''' Called through Invoke with deleg6 after each image is assigned.
    ''' </summary>
    Private Sub Set_PictureBoxCarte_Visible(boo As Boolean)
        PictureBoxCarte.Visible = boo
    End Sub

    ''' <summary>
    ''' Crops the card frame out of an image scaled to 223 by 311. The crop size and start depend on
    ''' whether DateToInt(date_ed) is below 24175. Below that value the crop is 199 by 285 starting
    ''' at 12, 12; otherwise it is 205 by 294 starting at 9, 9.
    ''' </summary>
    Private Function OriginalToFull(Img1 As BitmapFast, date_ed As String, offset_border As Integer) As BitmapFast
        Dim dateValeur, decalageY, decalageX, hauteur, px As Integer
        Dim resultat As BitmapFast
        Dim py, largeur, hauteurRef As Integer
        Dim largeurRef As Integer = 223
        hauteurRef = 311
        dateValeur = Global_Functions.DateToInt(date_ed)
        Dim imageOrigine, imageRedim As Image
        If dateValeur < 24175 Then
            hauteur = 285
            largeur = 199
            decalageY = 12
            decalageX = 12
        Else
            hauteur = 294
            largeur = 205
            decalageY = 9
            decalageX = 9
        End If
        ' A positive offset_border moves the start up and left and grows both sides by twice its
        ' value. With the older values and offset 3, the start is 9, 9 and the size 205 by 291,
        ' which ends at 214 by 300, inside 223 by 311.
        decalageY = decalageY - offset_border
        decalageX = decalageX - offset_border
        hauteur = hauteur + 2 * offset_border
        largeur = largeur + 2 * offset_border
        ' Only the width is checked: any other width is rescaled to 223 by 311. A source that is
        ' 223 wide but of another height is copied from as is.
        If Img1.Width <> largeurRef Then
            imageOrigine = Img1.Get_Bitmap()
            imageRedim = Global_Functions.ResizeImage(imageOrigine, New Size(largeurRef, hauteurRef), False)
            Img1 = New BitmapFast(imageRedim)
        End If
        ' The result starts as a new blank bitmap of the crop size, and every pixel is copied from
        ' the shifted source position.
        resultat = New BitmapFast(largeur, hauteur, "new")
        For px = 0 To resultat.Width - 1
            For py = 0 To resultat.Height - 1
                resultat.Setpixel(px, py, Img1.Getpixel(px + decalageX, py + decalageY))
            Next
        Next
        Return resultat
    End Function

    ''' <summary>
    ''' First tries a 421 by 289 crop starting at 12, 11, which needs a source of at least 433 by
    ''' 300. Any exception during that copy makes it redo the work with a 382 by 261 crop starting
    ''' at 9, 8. The source is never rescaled here.
    ''' </summary>
    Private Function OriginalToFullPlane(Img1 As BitmapFast) As BitmapFast
        Dim hauteur As Integer = 289
        Dim px As Integer
        Dim image As BitmapFast
        Dim py As Integer
        Dim largeur As Integer = 421
        image = New BitmapFast(largeur, hauteur, "new")
        Dim resultat As BitmapFast
        Try
            For px = 0 To image.Width - 1
                For py = 0 To image.Height - 1
                    image.Setpixel(px, py, Img1.Getpixel(px + 12, py + 11))
                Next
            Next
            resultat = image
        Catch ex As Exception
            hauteur = 261
            largeur = 382
            image = New BitmapFast(largeur, hauteur, "new")
            For px = 0 To image.Width - 1
                For py = 0 To image.Height - 1
                    image.Setpixel(px, py, Img1.Getpixel(px + 9, py + 8))
                Next
            Next
            resultat = image
        End Try
        Return resultat
    End Function

    ''' <summary>
    ''' Copies a fixed 276 by 407 rectangle starting at 12, 13, so the source must be at least 288
    ''' by 420; there is no rescaling or fallback size.
    ''' </summary>
    Private Function OriginalToFullScheme(Img1 As BitmapFast) As BitmapFast
        Dim hauteur As Integer = 407
        Dim px As Integer
        Dim image As BitmapFast
        Dim py As Integer
        Dim largeur As Integer = 276
        image = New BitmapFast(largeur, hauteur, "new")
        For px = 0 To image.Width - 1
            For py = 0 To image.Height - 1
                image.Setpixel(px, py, Img1.Getpixel(px + 12, py + 13))
            Next
        Next
        Return image
    End Function

    ''' <summary>
    ''' Scales any source whose width is not 460 to 460 by 660. It then drops a 10-pixel margin on
    ''' every side, giving 440 by 640; date_ed is not read.
    ''' </summary>
    Private Function OriginalToFullMtgimage(Img1 As BitmapFast, date_ed As String) As BitmapFast
        Dim decalageY, decalageX, hauteur, px As Integer
        Dim resultat As BitmapFast
        Dim py, largeur, hauteurRef As Integer
        Dim largeurRef As Integer = 460
        hauteurRef = 660
        decalageY = 10
        decalageX = 10
        hauteur = hauteurRef - 2 * decalageY
        largeur = largeurRef - 2 * decalageX
        Dim imageOrigine, imageRedim As Image
        ' As in OriginalToFull, only a width mismatch triggers the rescale.
        If Img1.Width <> largeurRef Then
            imageOrigine = Img1.Get_Bitmap()
            imageRedim = Global_Functions.ResizeImage(imageOrigine, New Size(largeurRef, hauteurRef), False)
            Img1 = New BitmapFast(imageRedim)
        End If
        resultat = New BitmapFast(largeur, hauteur, "new")
        For px = 0 To resultat.Width - 1
            For py = 0 To resultat.Height - 1
                resultat.Setpixel(px, py, Img1.Getpixel(px + decalageX, py + decalageY))
            Next
        Next
        Return resultat
    End Function
End Class
