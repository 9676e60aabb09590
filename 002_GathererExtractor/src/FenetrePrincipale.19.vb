' Turns card scans into fixed-size crops and runs several handlers of the main window. The four
' cropping functions that resize first bring the source to a fixed size, then copy a fixed
' rectangle pixel by pixel into a new BitmapFast. OriginalToFullSF instead measures the border by
' scanning for a colour change, with some sets overridden by hand. The UI handlers copy toolbar
' button states into menu items, sort the card grid by a numeric column and show the scan file for
' the selected card. Other routines count the selected sets, load a promo mapping file into
' addon_promos and copy a card row's columns into another DataRow.
Imports System.IO

Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Trims the border from a card image brought to 672x936 and returns the inner part. The border
    ''' width comes from a colour scan, from set-specific constants, or zero for certain blank
    ''' cards. Each margin is then reduced by offset_border when it reaches
    ''' Scryfall_offset_BorderCrop. The same margin is removed from both sides, so the output is
    ''' 672-2X wide and 936-2Y tall.
    ''' </summary>
    Private Function OriginalToFullSF(ByVal Img1 As BitmapFast, ByVal date_ed As String, ByVal set_name As String, ByVal card_id As String, ByVal offset_border As Integer) As BitmapFast
        Dim largeurOri As Integer = 672
        Dim hauteurOri As Integer = 936
        Dim espacementX, espacementY As Integer
        Dim couleurFond As Color
        Dim indexLigne, indexColonne As Integer
        Dim CouleurIndex As Color
        Dim seuilcouleur As Integer
        Dim date1993 As Integer = DateToInt(date_ed)
        Dim offsetImg As Size
        Dim offsetImgBlackBorder As Size

        ' Edition dates above 23927, or a date that converts to 0, use a per-channel squared
        ' tolerance of 144 with 20-pixel starting margins. Older dates get tolerance 0, which no
        ' squared difference can be below, so both scans below stop at once and the 40/36 starting
        ' margins are kept.
        If date1993 > 23927 Or date1993 = 0 Then
            seuilcouleur = 12 * 12
            espacementX = 20
            espacementY = 20
        Else
            seuilcouleur = 0
            espacementX = 40
            espacementY = 36
        End If
        ' The vertical scan runs down column CInt(672*0.4)=269 from row espacementY. The
        ' horizontal scan runs along row CInt(936*0.43)=402, starting espacementX pixels in from
        ' the right edge.
        offsetImg.Width = CInt(largeurOri * 0.4)
        offsetImg.Height = espacementY
        offsetImgBlackBorder.Width = espacementX
        offsetImgBlackBorder.Height = CInt(hauteurOri * 0.43)

        ' first we resize the original file:
        If Img1.Width <> largeurOri Then
            ' Only the width is checked, so an image already 672 wide keeps its own height.
            Dim OriginalScanImg As Image = Img1.Get_Bitmap
            Dim tailleDestination As New Size(largeurOri, hauteurOri)
            Dim ImgCopy As Image = Global_Functions.ResizeImage(OriginalScanImg, tailleDestination, False)
            Img1 = New BitmapFast(ImgCopy)
        End If

        ' from : http://stackoverflow.com/questions/26561163/detect-color-using-static-values-vb-net
        couleurFond = Img1.Getpixel(offsetImg.Width, offsetImg.Height)

        ' Moves down column 269 while each pixel stays within tolerance of couleurFond. The loop
        ' ends on the first differing row, which becomes the top margin. With tolerance 144 the
        ' first test compares couleurFond with itself (difference 0), so at least one row is
        ' passed. For example, reference R=10 and pixel R=21 gives 121<144 and is kept, while R=22
        ' gives 144 and stops the scan.
        Do While offsetImg.Height < Img1.Height
            CouleurIndex = Img1.Getpixel(offsetImg.Width, offsetImg.Height)
            If ((CInt(CouleurIndex.R) - couleurFond.R) ^ 2 < seuilcouleur) And ((CInt(CouleurIndex.G) - couleurFond.G) ^ 2 < seuilcouleur) And ((CInt(CouleurIndex.B) - couleurFond.B) ^ 2 < seuilcouleur) Then
                offsetImg.Height = offsetImg.Height + 1
            Else
                Exit Do
            End If
        Loop

        ' Samples x = 672 - width, so the first test is at x=652 and each step moves one pixel
        ' left. The row-0 background colour is reused as the reference, and the count at the first
        ' differing pixel becomes the side margin.
        Do While offsetImgBlackBorder.Width < largeurOri
            CouleurIndex = Img1.Getpixel(largeurOri - offsetImgBlackBorder.Width, offsetImgBlackBorder.Height)
            If ((CInt(CouleurIndex.R) - couleurFond.R) ^ 2 < seuilcouleur) And ((CInt(CouleurIndex.G) - couleurFond.G) ^ 2 < seuilcouleur) And ((CInt(CouleurIndex.B) - couleurFond.B) ^ 2 < seuilcouleur) Then
                offsetImgBlackBorder.Width = offsetImgBlackBorder.Width + 1
            Else
                Exit Do
            End If
        Loop

        ' Both scanned counts replace the defaults, so the margins now come from the image itself
        ' unless a set override follows.
        espacementY = offsetImg.Height
        espacementX = offsetImgBlackBorder.Width


        ' These set names skip the measured values and use fixed margins instead.
        If set_name = "Unglued" Then
            espacementY = 34
            espacementX = 31
        ElseIf set_name = "Unhinged" Then
            espacementY = 32
            espacementX = 32
        ElseIf set_name = "Unstable" Then
            espacementY = 26
            espacementX = 26
            ' These five IDs get zero margins, so the whole resized image is returned before any
            ' offset_border adjustment.
            If card_id = "439605" Or card_id = "439602" Or card_id = "439604" Or card_id = "439601" Or card_id = "439603" Then ' Blank card for Unstable (no scan)
                espacementY = 0
                espacementX = 0
            End If
        End If

        ' Only margins at or above Scryfall_offset_BorderCrop shrink, which keeps offset_border
        ' more pixels of border on each side. For example, X=26 with offset_border=4 (threshold at
        ' most 26) gives X=22 and an output width of 672-44=628.
        If espacementY >= Scryfall_offset_BorderCrop Then
            espacementY = espacementY - offset_border
        End If

        If espacementX >= Scryfall_offset_BorderCrop Then
            espacementX = espacementX - offset_border
        End If

        ' With Y=26 and no reduction, the height is 936-52=884.
        Dim largeurDest As Integer = largeurOri - 2 * espacementX
        Dim hauteurDest As Integer = hauteurOri - 2 * espacementY

        Dim NewImg As New BitmapFast(largeurDest, hauteurDest, "new")

        ' Destination pixel (c,l) comes from source pixel (c+X, l+Y), which centres the crop
        ' inside the removed margins.
        For indexColonne = 0 To NewImg.Width - 1
            For indexLigne = 0 To NewImg.Height - 1
                NewImg.Setpixel(indexColonne, indexLigne, Img1.Getpixel(indexColonne + espacementX, indexLigne + espacementY))
            Next
        Next

        Return NewImg
    End Function

    ''' <summary>
    ''' Resizes to 223x311, then copies a fixed window at offset (27,38). The BitmapFast constructor
    ''' receives espacementY first, so the result is 169 wide and 128 tall, covering source x
    ''' 27..195 and y 38..165.
    ''' </summary>
    Private Function OriginalToCropped(ByVal Img1 As BitmapFast) As BitmapFast

        Dim espacementX As Integer = 128
        Dim indexLigne As Integer
        Dim NewImg As BitmapFast

        Dim largeurOriginal As Integer = 223
        Dim hauteurOriginal As Integer = 311

        Dim espacementY As Integer = 169
        Dim indexColonne As Integer

        ' first we resize the original file:
        If Img1.Width <> largeurOriginal Then
            Dim OriginalScanImg As Image = Img1.Get_Bitmap
            Dim tailleDestination As New Size(largeurOriginal, hauteurOriginal)
            Dim ImgCopy As Image = Global_Functions.ResizeImage(OriginalScanImg, tailleDestination, False)
            Img1 = New BitmapFast(ImgCopy)
        End If

        NewImg = New BitmapFast(espacementY, espacementX, "new")
        For indexColonne = 0 To NewImg.Width - 1
            For indexLigne = 0 To NewImg.Height - 1
                NewImg.Setpixel(indexColonne, indexLigne, Img1.Getpixel(indexColonne + 27, indexLigne + 38))
            Next
        Next

        Return NewImg
    End Function

    ''' <summary>
    ''' Copies a fixed 200x158 window starting at source (128,43) without resizing first. The caller
    ''' must therefore pass an image at least 328 wide and 201 tall.
    ''' </summary>
    Private Function OriginalToCroppedPlane(ByVal Img1 As BitmapFast) As BitmapFast

        Dim espacementX As Integer = 158
        Dim indexLigne As Integer
        Dim NewImg As BitmapFast

        Dim espacementY As Integer = 200
        Dim indexColonne As Integer

        NewImg = New BitmapFast(espacementY, espacementX, "new")
        For indexColonne = 0 To NewImg.Width - 1
            For indexLigne = 0 To NewImg.Height - 1
                NewImg.Setpixel(indexColonne, indexLigne, Img1.Getpixel(indexColonne + 128, indexLigne + 43))
            Next
        Next

        Return NewImg
    End Function

    ''' <summary>
    ''' Copies a fixed 222x172 window from source (39,75) with no resize, reading up to x=260 and
    ''' y=246.
    ''' </summary>
    Private Function OriginalToCroppedScheme(ByVal Img1 As BitmapFast) As BitmapFast

        Dim espacementX As Integer = 172
        Dim indexLigne As Integer
        Dim NewImg As BitmapFast

        Dim espacementY As Integer = 222
        Dim indexColonne As Integer

        NewImg = New BitmapFast(espacementY, espacementX, "new")
        For indexColonne = 0 To NewImg.Width - 1
            For indexLigne = 0 To NewImg.Height - 1
                NewImg.Setpixel(indexColonne, indexLigne, Img1.Getpixel(indexColonne + 39, indexLigne + 75))
            Next
        Next

        Return NewImg
    End Function

    ''' <summary>
    ''' Brings the image to 672x936 and copies a 511x397 window from source (81,110). This reads up
    ''' to x=591 and y=506, well inside the resized image.
    ''' </summary>
    Private Function OriginalToCroppedSF(ByVal Img1 As BitmapFast) As BitmapFast
        Dim largeurOri As Integer = 672
        Dim hauteurOri As Integer = 936
        Dim espacementY As Integer = 397
        Dim indexLigne As Integer
        Dim NewImg As BitmapFast
        Dim espacementX As Integer = 511
        Dim indexColonne As Integer

        ' first we resize the original file:
        If Img1.Width <> largeurOri Then
            Dim OriginalScanImg As Image = Img1.Get_Bitmap
            Dim tailleDestination As New Size(largeurOri, hauteurOri)
            Dim ImgCopy As Image = Global_Functions.ResizeImage(OriginalScanImg, tailleDestination, False)
            Img1 = New BitmapFast(ImgCopy)
        End If


        NewImg = New BitmapFast(espacementX, espacementY, "new")
        For indexColonne = 0 To NewImg.Width - 1
            For indexLigne = 0 To NewImg.Height - 1
                NewImg.Setpixel(indexColonne, indexLigne, Img1.Getpixel(indexColonne + 81, indexLigne + 110))
            Next
        Next

        Return NewImg
    End Function

    ''' <summary>
    ''' The five list-based actions are enabled only while the sets panel is shown.
    ''' ActionsToolStripMenuItem_DropDownOpening then reads these Enabled values to set the matching
    ''' menu items.
    ''' </summary>
    Private Sub GroupBox_Sets_VisibleChanged(sender As Object, e As EventArgs) Handles GroupBox_Sets.VisibleChanged
        ToolStripButton_GetScan.Enabled = GroupBox_Sets.Visible
        ToolStripButton_GetPrice.Enabled = GroupBox_Sets.Visible
        ToolStripButton_GetLegality.Enabled = GroupBox_Sets.Visible
        ToolStripButton_GetReprintOriginal.Enabled = GroupBox_Sets.Visible
        ToolStripButton_Harmonize_BDD.Enabled = GroupBox_Sets.Visible
    End Sub

    ''' <summary>
    ''' Handles only clicks on the "number" header. It sorts the card table's DefaultView by
    ''' number_int, which Initialize_RowData fills from numberToInteger. This keeps the numeric
    ''' order of the number column instead of an order by its text.
    ''' </summary>
    Private Sub DataGrid_Base_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGrid_Base.ColumnHeaderMouseClick
        Dim ColumnName As String

        If e.ColumnIndex = DataGrid_Base.Columns("number").Index Then
            ColumnName = "number"
            ' A column never sorted, or currently descending, becomes ascending; an ascending
            ' column switches to descending. The glyph is set by hand to record the state for the
            ' next click.
            If DataGrid_Base.Columns.Item(ColumnName).HeaderCell.SortGlyphDirection = SortOrder.None Or DataGrid_Base.Columns.Item(ColumnName).HeaderCell.SortGlyphDirection = SortOrder.Descending Then
                MasterBaseDataSet.Tables("card").DefaultView.Sort = "number_int ASC"
                DataGrid_Base.Columns.Item(ColumnName).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Else
                MasterBaseDataSet.Tables("card").DefaultView.Sort = "number_int DESC"
                DataGrid_Base.Columns.Item(ColumnName).HeaderCell.SortGlyphDirection = SortOrder.Descending
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the menu items each time the menu opens, so they reflect the toolbar state at that
    ''' moment rather than when it last changed.
    ''' </summary>
    Private Sub ActionsToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles ActionsToolStripMenuItem.DropDownOpening

        EditerToolStripMenuItem.Enabled = ToolStripButton_Edition_EditAbr.Visible
        DownloadToolStripMenuItem.Enabled = ToolStripSplitButton_DownloadMode.Visible
        DownloadScanToolStripMenuItem.Enabled = ToolStripSplitButton_DownloadMode.Visible
        DownloadAllToolStripMenuItem.Enabled = ToolStripSplitButton_DownloadMode.Visible
        DownloadAllScanToolStripMenuItem.Enabled = ToolStripSplitButton_DownloadMode.Visible
        DownloadScanFromListToolStripMenuItem.Enabled = ToolStripButton_GetScan.Enabled
        DownloadPriceToolStripMenuItem.Enabled = ToolStripButton_GetPrice.Enabled
        GetLegalityToolStripMenuItem.Enabled = ToolStripButton_GetLegality.Enabled
        GetReprintOriginalToolStripMenuItem.Enabled = ToolStripButton_GetReprintOriginal.Enabled
        HarmonizeBDDToolStripMenuItem.Enabled = ToolStripButton_Harmonize_BDD.Enabled
        ' InStr finds "Number" inside both "Number" and "IDNameNumber", so DownloadScan is hidden
        ' for either naming mode.
        If InStr(Options_Scan_Nomenclature.Value, "Number") > 0 Then
            DownloadScanToolStripMenuItem.Visible = False
        Else
            DownloadScanToolStripMenuItem.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The menu handlers below pass Nothing for sender and e, so the toolbar handlers they call
    ''' must not use either argument.
    ''' </summary>
    Private Sub EditerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditerToolStripMenuItem.Click
        ToolStripButton_Edition_EditAbr_Click(Nothing, Nothing)
    End Sub

    Private Sub DownloadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadToolStripMenuItem.Click
        ToolStripButton_Download_Click(Nothing, Nothing)
    End Sub

    Private Sub DownloadScanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadScanToolStripMenuItem.Click
        ToolStripButton_Download_Scan_Click(Nothing, Nothing)
    End Sub

    Private Sub DownloadAllScanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadAllScanToolStripMenuItem.Click
        ToolStripButton_DownloadAll_Scan_Click(Nothing, Nothing)
    End Sub

    Private Sub DownloadAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadAllToolStripMenuItem.Click
        ToolStripButton_Download_All_Click(Nothing, Nothing)
    End Sub

    Private Sub DownloadScanFromListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadScanFromListToolStripMenuItem.Click
        ToolStripButton_GetScan_Click(Nothing, Nothing)
    End Sub

    Private Sub DownloadPriceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadPriceToolStripMenuItem.Click
        ToolStripButton_GetPrice_Click(Nothing, Nothing)
    End Sub

    Private Sub GetLegalityToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GetLegalityToolStripMenuItem.Click
        ToolStripButton_GetLegality_Click(Nothing, Nothing)
    End Sub

    Private Sub GetReprintOriginalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GetReprintOriginalToolStripMenuItem.Click
        ToolStripButton_GetReprintOriginal_Click(Nothing, Nothing)
    End Sub

    Private Sub HarmonizeBDDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HarmonizeBDDToolStripMenuItem.Click
        ToolStripButton_HarmonizeBDD_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Shows the scan file of the current grid row in PictureBoxCarte, or a placeholder image when
    ''' the file does not exist. The file path is built from the scan options in the same way the
    ''' name is assembled below.
    ''' </summary>
    Private Sub DataGrid_Base_SelectionChanged(sender As Object, e As EventArgs) Handles DataGrid_Base.SelectionChanged

        Dim tempname As String
        Dim CurrentCardIndex As Integer
        Dim ImageFileName, Variation, scan_Sub_dir As String
        Dim ImagePop As Image
        Dim filestream As FileStream
        Dim tempCount As Integer
        Dim NewRow As DataRow

        ' Does nothing while the BWkMAJ worker runs or its launched flag is set.
        If Not BWkMAJ.IsBusy And Not _BWkMAJ_launched Then

            If Not IsNothing(DataGrid_Base.CurrentCell) Then

                CurrentCardIndex = DataGrid_Base.CurrentCell.RowIndex
                scan_Sub_dir = ""

                ' GetEditionDir takes a DataRow, so a fresh card-table row is filled from the
                ' grid's visible columns just to compute the subdirectory. The row is never added
                ' to the table.
                If Options_Scan_CreateSubDir.Value Then

                    NewRow = MasterBaseDataSet.Tables("card").NewRow
                    For tempCount = 0 To DataGrid_Base.ColumnCount - 1

                        ' Assumes each grid column name exists as a column in the card table.
                        NewRow(DataGrid_Base.Columns(tempCount).Name) = DataGrid_Base.Item(tempCount, CurrentCardIndex).Value
                    Next
                    scan_Sub_dir = GetEditionDir(NewRow, False)
                Else
                    scan_Sub_dir = "\"
                End If

                Variation = ""
                ' A variation suffix is added only in "Name" mode and only when the value is
                ' non-null and non-empty. For example, variation "b" gives name +
                ' Options_Alt_Separator + "b".
                If Not IsDBNull(DataGrid_Base.Item("variation", CurrentCardIndex).Value) And Options_Scan_Nomenclature.Value = "Name" Then
                    If Not String.IsNullOrEmpty(CStr(DataGrid_Base.Item("variation", CurrentCardIndex).Value)) Then
                        Variation = Options_Alt_Separator.Value + DataGrid_Base.Item("variation", CurrentCardIndex).Value
                    End If
                End If

                ' In these three modes the lower-cased option value is the grid column name, such
                ' as "number". A null value gives an empty base name.
                If Options_Scan_Nomenclature.Value = "Name" Or Options_Scan_Nomenclature.Value = "Number" Or Options_Scan_Nomenclature.Value = "ID" Then
                    If Not IsDBNull(DataGrid_Base.Item(LCase(Options_Scan_Nomenclature.Value), CurrentCardIndex).Value) Then
                        tempname = RemoveForbiddenChar(NoAccent(DataGrid_Base.Item(LCase(Options_Scan_Nomenclature.Value), CurrentCardIndex).Value))
                    Else
                        tempname = ""
                    End If
                ElseIf Options_Scan_Nomenclature.Value = "IDNameNumber" Then
                    ' Needs id, name and number all non-null and builds "id - name - number". The
                    ' name is cleaned and the number padded by Add0ToNumber.
                    If Not IsDBNull(DataGrid_Base.Item("id", CurrentCardIndex).Value) And Not IsDBNull(DataGrid_Base.Item("name", CurrentCardIndex).Value) And Not IsDBNull(DataGrid_Base.Item("number", CurrentCardIndex).Value) Then
                        tempname = DataGrid_Base.Item("id", CurrentCardIndex).Value + " - " + RemoveForbiddenChar(NoAccent(DataGrid_Base.Item("name", CurrentCardIndex).Value)) + " - " + Add0ToNumber(DataGrid_Base.Item("number", CurrentCardIndex).Value)
                    Else
                        tempname = ""
                    End If
                End If

                ' Padding is applied after the lookup so that "Number" mode file names match the
                ' padded form.
                If Options_Scan_Nomenclature.Value = "Number" Then
                    tempname = Add0ToNumber(tempname)
                End If

                ' The path is the directory, then the subdirectory ("\" when subdirectories are
                ' off), then the base name, variation and format extension, joined in that order.
                ImageFileName = Options_Scan_Directory.Value + scan_Sub_dir + tempname + Variation + Options_Scan_Format.Value

                If File.Exists(ImageFileName) Then

                    ' Each scan type gets its own picture box position and size: x, y, width,
                    ' height passed through deleg9.
                    If Options_Scan_Type.Value = "Original" Or Options_Scan_Type.Value = "Border cropped" Then
                        Invoke(New deleg9(AddressOf Set_PictureBoxCarte_LocationSize), New Object() {7, 20, 223, 310})
                    ElseIf Options_Scan_Type.Value = "Fullscan" Then
                        Invoke(New deleg9(AddressOf Set_PictureBoxCarte_LocationSize), New Object() {19, 32, 199, 285})
                    ElseIf Options_Scan_Type.Value = "Art cropped" Then
                        Invoke(New deleg9(AddressOf Set_PictureBoxCarte_LocationSize), New Object() {34, 110, 169, 128})
                    End If

                    ' The decoded image is copied into a new Bitmap before the stream is disposed.
                    ' A GDI+ image from FromStream depends on its open stream, and the copy lets
                    ' the file handle be released at once.
                    filestream = File.OpenRead(ImageFileName)

                    Try
                        Using tempImage As Image = Image.FromStream(filestream)
                            ImagePop = New Bitmap(tempImage)
                        End Using
                    Finally
                        If filestream IsNot Nothing Then
                            filestream.Dispose()
                        End If
                    End Try

                    PictureBoxCarte.Image = ImagePop
                    PictureBoxCarte.Visible = True
                Else
                    ' A missing file shows the scan_not_found resource using the Fullscan
                    ' geometry.
                    Invoke(New deleg9(AddressOf Set_PictureBoxCarte_LocationSize), New Object() {19, 32, 199, 285})
                    PictureBoxCarte.Image = My.Resources.scan_not_found
                    PictureBoxCarte.Visible = True
                End If
            Else
                ' With no current cell the preview is hidden instead of keeping the last image.
                PictureBoxCarte.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the sets panel caption to a label followed by "(selected count label total)". Any error
    ''' while reading the set table, such as a missing table or a null "selected" value, falls back
    ''' to the bare label.
    ''' </summary>
    Public Sub Update_header_sets()
        Dim i, num_set_checked As Integer

        num_set_checked = 0
        Try
            For i = 0 To MasterBaseDataSet.Tables("set").Rows.Count - 1
                ' The "selected" value is used directly as the If condition, so each row must hold
                ' a value that converts to Boolean.
                If MasterBaseDataSet.Tables("set").Rows(i).Item("selected") Then
                    num_set_checked = num_set_checked + 1
                End If
            Next
            GroupBox_Sets.Text = Lbl_LT(0, 3) + " (" + num_set_checked.ToString + " " + Lbl_LT(4, 5) + " " + MasterBaseDataSet.Tables("set").Rows.Count.ToString + ")"
        Catch ex As Exception
            GroupBox_Sets.Text = Lbl_LT(0, 3)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the contents of addon_promos with the lines of AddOn_scryfall_promos.cfg. A missing
    ''' file throws after the table has already been cleared.
    ''' </summary>
    Sub Load_AddOn_Scryfall()
        Dim tempPromoStr As String
        Dim toto As String()
        Dim TempRow As DataRow

        MasterBaseDataSet.Tables("addon_promos").Clear()
        ' Uses file number 1, so no other file may hold that number while this runs.
        FileOpen(1, SoftwareDirectory + "/data/AddOn_scryfall_promos.cfg", OpenMode.Input)
        Do While Not EOF(1)
            tempPromoStr = LineInput(1)
            toto = Split(tempPromoStr, " // ")
            ' Only lines that split into exactly two parts on " // " are kept: a Gatherer name and
            ' a Scryfall set-code list. Blank lines and lines with extra separators are skipped.
            If toto.Length = 2 Then
                TempRow = MasterBaseDataSet.Tables("addon_promos").NewRow
                TempRow.Item("name_gatherer") = toto(0)
                TempRow.Item("setcode_scryfall_list") = toto(1)
                MasterBaseDataSet.Tables("addon_promos").Rows.Add(TempRow)
            End If
        Loop

        FileClose(1)
    End Sub

    ''' <summary>
    ''' Copies the identity, text, pricing, legality and per-language columns of card-table row
    ''' ii_mb into TempRow. It recomputes number_int and resets fully_handled to False. TempRow is
    ''' changed in place and also returned.
    ''' </summary>
    Private Function Initialize_RowData(TempRow As DataRow, ii_mb As Integer) As DataRow
        Dim tmpindexLangue As Integer
        Dim tempfield As String
        Dim jj As Integer

        TempRow.Item("name") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("name")
        TempRow.Item("id") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("id")
        TempRow.Item("back_id") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("back_id")
        TempRow.Item("number") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("number")
        ' number_int is derived from the copied number, not copied, so sorting by it matches the
        ' current number value.
        TempRow.Item("number_int") = numberToInteger(TempRow.Item("number"))
        TempRow.Item("set") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("set")
        TempRow.Item("set_code") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("set_code")
        TempRow.Item("status") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("status")
        TempRow.Item("flavor") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("flavor")
        TempRow.Item("variation") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("variation")
        TempRow.Item("is_special") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("is_special")
        TempRow.Item("fully_handled") = False

        TempRow.Item("pricing_EUR") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("pricing_EUR")
        TempRow.Item("pricing_USD") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("pricing_USD")
        TempRow.Item("pricing_TIX") = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("pricing_TIX")

        ' Loops over the length of AvailableFormatCode but indexes AvailableFormatName, so the
        ' name array needs at least as many entries.
        For jj = 0 To AvailableFormatCode.Length - 1
            TempRow.Item("legality_" + AvailableFormatName(jj)) = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item("legality_" + AvailableFormatName(jj))
        Next

        ' Starts at index 1. The suffixed name/ability/flavor/type columns are copied only for
        ' languages from index 1 on, while the unsuffixed name and flavor were copied above.
        For tmpindexLangue = 1 To LangueDispo_Abr.Length - 1
            For Each tempfield In {"name", "ability", "flavor", "type"}
                TempRow.Item(tempfield + "_" + LangueDispo_Abr(tmpindexLangue)) = MasterBaseDataSet.Tables("card").Rows(ii_mb).Item(tempfield + "_" + LangueDispo_Abr(tmpindexLangue))
            Next
        Next

        Return TempRow
    End Function

    ''' <summary>
    ''' Same visibility rule as the Actions menu: "Number" and "IDNameNumber" both hide the
    ''' scan-only download entry.
    ''' </summary>
    Private Sub ToolStripSplitButton_DownloadMode_DropDownOpening(sender As Object, e As EventArgs) Handles ToolStripSplitButton_DownloadMode.DropDownOpening
        If InStr(Options_Scan_Nomenclature.Value, "Number") > 0 Then
            DownloadScanToolStripMenuItem1.Visible = False
        Else
            DownloadScanToolStripMenuItem1.Visible = True
        End If
    End Sub
End Class
