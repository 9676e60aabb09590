' Exports every row of the "card" table in MasterBaseDataSet to a file the user picks, building
' the sheet in an OWC11 Spreadsheet COM object and saving it with its HTML export format. A config
' file of name/flag line pairs decides which columns are included, and the header captions come
' from DataGrid_Base. The rows are first gathered into a string matrix, then written in blocks of
' 127 rows through one Value2 assignment per block. Values longer than 911 characters are blanked
' in the blocks and written afterwards cell by cell. ReleaseObject frees the COM objects once the
' export ends or fails.
Imports System.Data.OleDb
Imports System.IO
Imports IWshRuntimeLibrary

Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Releases one COM reference and ignores any error from the release; clearing obj only affects
    ''' this ByVal copy, and GC.Collect then asks the runtime to collect what is no longer
    ''' referenced.
    ''' </summary>
    Private Sub ReleaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
        Catch ex As Exception
        Finally
            obj = Nothing
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when the save dialog returns OK; every step after that sits in one Try so any
    ''' failure ends in a message box.
    ''' </summary>
    Private Sub MicrosoftExcelXLSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicrosoftExcelXLSToolStripMenuItem.Click

        Dim dialog As SaveFileDialog = New SaveFileDialog()
        dialog.DefaultExt = ".xls"
        dialog.Filter = "Microsoft Excel (*.xls)|*.xls"
        dialog.OverwritePrompt = True
        dialog.InitialDirectory = SoftwareDirectory
        dialog.FileName = Lbl_LT(11, 1)
        dialog.RestoreDirectory = True

        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Cursor.Current = Cursors.WaitCursor

            'Initialisation des variables
            Dim c, col_effectif As Integer
            Dim header, Name As String


            'coche/decoche selon le fichier de config
            Dim ListAttributs(DefaultValue_ExcelCards.Length - 1) As Boolean
            Dim attrib_txt(DefaultValue_ExcelCards.Length - 1) As String
            Dim colsize As Integer


            Dim misapp As Microsoft.Office.Interop.Owc11.Spreadsheet
            Dim mybook As Microsoft.Office.Interop.Owc11.Workbook = Nothing
            Dim mysheet As Microsoft.Office.Interop.Owc11.Worksheet = Nothing

            Try

                Dim Lignes_FichierConfig_temp() As String = {}
                Dim AttribCocheComplete_temp() As Boolean = {}

                ' The file alternates an attribute name line and a Boolean text line; CBool on
                ' text that is not a Boolean, or a missing flag line, raises an error caught by
                ' the outer Catch.
                If System.IO.File.Exists(SoftwareDirectory & "\data\settings\excel_export_cards2.cfg") Then
                    'On lit le fichier
                    FileOpen(1, SoftwareDirectory & "\data\settings\excel_export_cards2.cfg", OpenMode.Input)
                    While Not EOF(1)
                        ' Both arrays grow by one slot per name/flag pair, so indices in the two
                        ' arrays match.
                        ReDim Preserve Lignes_FichierConfig_temp(Lignes_FichierConfig_temp.Length)
                        Lignes_FichierConfig_temp(Lignes_FichierConfig_temp.Length - 1) = LineInput(1)

                        ReDim Preserve AttribCocheComplete_temp(AttribCocheComplete_temp.Length)
                        AttribCocheComplete_temp(AttribCocheComplete_temp.Length - 1) = CBool(LineInput(1))
                    End While
                    FileClose(1)

                    ' Attributes not found in the file default to exported; if a name repeats,
                    ' IndexOf uses its first occurrence.
                    For i = 0 To attrib_txt.Length - 1
                        col_effectif = Array.IndexOf(Lignes_FichierConfig_temp, DefaultValue_ExcelCards(i))
                        If col_effectif > -1 Then
                            ListAttributs(i) = AttribCocheComplete_temp(col_effectif)
                        Else
                            ListAttributs(i) = True
                        End If
                    Next

                Else

                    ' Without a config file every column and group is exported.
                    For i = 0 To attrib_txt.Length - 1
                        ListAttributs(i) = True
                    Next

                End If


                misapp = CreateObject("OWC11.Spreadsheet")
                mybook = misapp.ActiveWorkbook
                mysheet = mybook.ActiveSheet

                mysheet.Name = "MtG© Card Database"

                ' c is the 1-based next free header column; after all header loops it is one past
                ' the last exported column.
                c = 1
                Dim myrange As Microsoft.Office.Interop.Owc11.Worksheet
                myrange = mysheet
                misapp.ScreenUpdating = False
                ' Length - 2 - 4 is the last single-attribute index, e.g. 20 entries give single
                ' columns 0 to 14 and group flags 15 to 19.
                For i = 0 To attrib_txt.Length - 2 - 4

                    ' The "set" attribute is read from the "set_code" column in both the grid and
                    ' the table.
                    If DefaultValue_ExcelCards(i) = "set" Then
                        header = "set_code"
                    Else
                        header = DefaultValue_ExcelCards(i)
                    End If
                    If Not String.IsNullOrWhiteSpace(DataGrid_Base.Columns(header).HeaderText.ToString) Then
                        Name = DataGrid_Base.Columns(header).HeaderText.ToString
                    Else
                        Name = ""
                    End If

                    If ListAttributs(i) = True Then
                        myrange.Cells(1, c).value = Name
                        myrange.Cells(1, c).font.bold = True
                        c += 1
                    End If
                Next

                ' Language loops start at index 1, so LangueDispo_Abr(0) never gets a column; each
                ' enabled group adds Length - 1 columns.
                For i = 1 To LangueDispo_Abr.Length - 1
                    header = "name_" & LangueDispo_Abr(i)
                    Name = DataGrid_Base.Columns(header).HeaderText.ToString

                    If ListAttributs(ListAttributs.Length - 5) = True Then
                        myrange.Cells(1, c).value = Name
                        myrange.Cells(1, c).font.bold = True
                        c += 1
                    End If
                Next

                For i = 1 To LangueDispo_Abr.Length - 1
                    header = "type_" & LangueDispo_Abr(i)
                    Name = DataGrid_Base.Columns(header).HeaderText.ToString

                    If ListAttributs(ListAttributs.Length - 4) = True Then
                        myrange.Cells(1, c).value = Name
                        myrange.Cells(1, c).font.bold = True
                        c += 1
                    End If
                Next

                For i = 1 To LangueDispo_Abr.Length - 1
                    header = "ability_" & LangueDispo_Abr(i)
                    Name = DataGrid_Base.Columns(header).HeaderText.ToString

                    If ListAttributs(ListAttributs.Length - 3) = True Then
                        myrange.Cells(1, c).value = Name
                        myrange.Cells(1, c).font.bold = True
                        c += 1
                    End If
                Next

                For i = 1 To LangueDispo_Abr.Length - 1
                    header = "flavor_" & LangueDispo_Abr(i)
                    Name = DataGrid_Base.Columns(header).HeaderText.ToString
                    If ListAttributs(ListAttributs.Length - 2) = True Then
                        myrange.Cells(1, c).value = Name
                        myrange.Cells(1, c).font.bold = True
                        c += 1
                    End If
                Next

                'Legality

                For i = 0 To AvailableFormatName.Length - 1
                    ' Legality loops start at 0, one column per entry of AvailableFormatName.
                    header = "legality_" & AvailableFormatName(i)
                    Name = DataGrid_Base.Columns(header).HeaderText.ToString

                    If ListAttributs(ListAttributs.Length - 1) = True Then
                        myrange.Cells(1, c).value = Name
                        myrange.Cells(1, c).font.bold = True
                        c += 1
                    End If
                Next

                ' Second bound c - 2 because c is one past the last column, e.g. 3 exported
                ' headers leave c = 4 and columns 0 to 2.
                Dim data_recup_temp(MasterBaseDataSet.Tables("card").Rows.Count - 1, c - 2) As String

                For j = 0 To MasterBaseDataSet.Tables("card").Rows.Count - 1

                    ' Data columns are 0-based here and pass the same flag checks as the header
                    ' loops, so each value lines up under its header.
                    c = 0

                    For i = 0 To attrib_txt.Length - 2 - 4

                        If DefaultValue_ExcelCards(i) = "set" Then
                            header = "set_code"
                        Else
                            header = DefaultValue_ExcelCards(i)
                        End If
                        ' DBNull becomes ""; the per-language and legality loops below rely on
                        ' DBNull.ToString, which also yields "".
                        If Not IsDBNull(MasterBaseDataSet.Tables("card").Rows(j).Item(header)) Then
                            Name = MasterBaseDataSet.Tables("card").Rows(j).Item(header).ToString
                        Else
                            Name = ""
                        End If


                        If ListAttributs(i) = True Then
                            data_recup_temp(j, c) = Name
                            c += 1
                        End If
                    Next

                    colsize = ListAttributs.Length - 5

                    For i = 1 To LangueDispo_Abr.Length - 1
                        Name = MasterBaseDataSet.Tables("card").Rows(j).Item("name_" & LangueDispo_Abr(i)).ToString

                        If ListAttributs(ListAttributs.Length - 5) = True Then
                            data_recup_temp(j, c) = Name
                            c += 1
                        End If
                    Next

                    colsize = ListAttributs.Length - 4

                    For i = 1 To LangueDispo_Abr.Length - 1
                        Name = MasterBaseDataSet.Tables("card").Rows(j).Item("type_" & LangueDispo_Abr(i)).ToString

                        If ListAttributs(ListAttributs.Length - 4) = True Then
                            data_recup_temp(j, c) = Name
                            c += 1
                        End If
                    Next

                    colsize = ListAttributs.Length - 3

                    For i = 1 To LangueDispo_Abr.Length - 1
                        Name = MasterBaseDataSet.Tables("card").Rows(j).Item("ability_" & LangueDispo_Abr(i)).ToString

                        If ListAttributs(ListAttributs.Length - 3) = True Then
                            data_recup_temp(j, c) = Name
                            c += 1
                        End If
                    Next

                    colsize = ListAttributs.Length - 2

                    For i = 1 To LangueDispo_Abr.Length - 1
                        Name = MasterBaseDataSet.Tables("card").Rows(j).Item("flavor_" & LangueDispo_Abr(i)).ToString

                        If ListAttributs(ListAttributs.Length - 2) = True Then
                            data_recup_temp(j, c) = Name
                            c += 1
                        End If
                    Next

                    'Legality
                    colsize = ListAttributs.Length - 2 + LangueDispo_Abr.Length

                    For i = 0 To AvailableFormatName.Length - 1
                        Name = MasterBaseDataSet.Tables("card").Rows(j).Item("legality_" & AvailableFormatName(i)).ToString
                        If ListAttributs(ListAttributs.Length - 1) = True Then
                            data_recup_temp(j, c) = Name
                            c += 1
                        End If
                    Next

                Next

                ' Cells longer than the first limit are held back; the second is the number of
                ' rows written per block.
                Dim Nombre_de_cellule_max_universel As Integer = 911
                Dim Nombre_de_lignes_max_universel As Integer = 127
                ' Row/column pairs sit in the last dimension because ReDim Preserve can only grow
                ' the last dimension of an array.
                Dim Tableau_ID_cases_dep(-1, -1) As Integer
                Dim Tableau_Valeurs_cases_dep(-1) As String
                Dim iterateur_x As Integer = 0
                Dim Tableau_combien_vas_on_ecrire(Nombre_de_lignes_max_universel - 1, c - 1) As Object
                ' Number of full blocks, e.g. 300 rows give n = 2: blocks of rows 0 to 126 and 127
                ' to 253, then a remainder of 46 rows.
                Dim n As Integer = Math.Floor(MasterBaseDataSet.Tables("card").Rows.Count / Nombre_de_lignes_max_universel)

                ' Both w = n and w = n + 1 take the remainder branch when rows are left over; on
                ' the second pass the long cells are already blank, so no value is recorded twice.
                For w = 0 To n + 1

                    Dim myrange_temp_A As Microsoft.Office.Interop.Owc11.Range
                    Dim myrange_temp_B As Microsoft.Office.Interop.Owc11.Range

                    If w < n Then
                        'On prépare le tableau d'insertion
                        ReDim Tableau_combien_vas_on_ecrire(Nombre_de_lignes_max_universel - 1, c - 1)
                        For j = w * Nombre_de_lignes_max_universel To (w + 1) * Nombre_de_lignes_max_universel - 1
                            For i = 0 To c - 1
                                ' An overlong value is saved with its matrix position and replaced
                                ' by "" in the block.
                                If data_recup_temp(j, i).Length > Nombre_de_cellule_max_universel Then
                                    ReDim Preserve Tableau_ID_cases_dep(1, iterateur_x)
                                    Tableau_ID_cases_dep(0, iterateur_x) = j
                                    Tableau_ID_cases_dep(1, iterateur_x) = i
                                    ReDim Preserve Tableau_Valeurs_cases_dep(iterateur_x)
                                    Tableau_Valeurs_cases_dep(iterateur_x) = data_recup_temp(j, i)
                                    data_recup_temp(j, i) = ""
                                    iterateur_x = iterateur_x + 1
                                End If
                                ' Row index inside the block is j minus the block's first row.
                                Tableau_combien_vas_on_ecrire(j - w * Nombre_de_lignes_max_universel, i) = data_recup_temp(j, i)
                            Next
                        Next
                        ' Row 1 holds headers, so block w lands on sheet rows 2 + w * 127 to 1 +
                        ' (w + 1) * 127, e.g. w = 1 gives rows 129 to 255.
                        myrange_temp_A = myrange.Cells.Range(myrange.Cells(2 + w * Nombre_de_lignes_max_universel, 1), myrange.Cells(2 + (w + 1) * Nombre_de_lignes_max_universel - 1, c))
                        ' One Value2 assignment writes the whole block in a single COM call.
                        myrange_temp_A.Value2 = Tableau_combien_vas_on_ecrire
                        'et on écrit
                    ElseIf MasterBaseDataSet.Tables("card").Rows.Count > n * Nombre_de_lignes_max_universel Then
                        'pareil mais cette fois sur le reste
                        ReDim Tableau_combien_vas_on_ecrire(MasterBaseDataSet.Tables("card").Rows.Count - n * Nombre_de_lignes_max_universel, c - 1) 'on ajuste dynamiquement le tableau_du_reste au dernier carré
                        ' The buffer's first bound equals the remainder count, one row more than
                        ' the range below covers; with 300 rows it holds rows 254 to 299 of the
                        ' matrix.
                        For j = n * Nombre_de_lignes_max_universel To MasterBaseDataSet.Tables("card").Rows.Count - 1
                            For i = 0 To c - 1
                                If data_recup_temp(j, i).Length > Nombre_de_cellule_max_universel Then
                                    ReDim Preserve Tableau_ID_cases_dep(1, iterateur_x)
                                    Tableau_ID_cases_dep(0, iterateur_x) = j
                                    Tableau_ID_cases_dep(1, iterateur_x) = i
                                    ReDim Preserve Tableau_Valeurs_cases_dep(iterateur_x)
                                    Tableau_Valeurs_cases_dep(iterateur_x) = data_recup_temp(j, i)
                                    data_recup_temp(j, i) = ""
                                    iterateur_x = iterateur_x + 1
                                End If
                                Tableau_combien_vas_on_ecrire(j - n * Nombre_de_lignes_max_universel, i) = data_recup_temp(j, i)
                            Next
                        Next
                        ' Remainder rows go to sheet rows 2 + n * 127 to Rows.Count + 1, e.g. 256
                        ' to 301 for 300 rows.
                        myrange_temp_B = myrange.Cells.Range(myrange.Cells(2 + n * Nombre_de_lignes_max_universel, 1), myrange.Cells(2 + MasterBaseDataSet.Tables("card").Rows.Count - 1, c))
                        myrange_temp_B.Value2 = Tableau_combien_vas_on_ecrire
                        'on écrit
                    End If
                Next

                'On écrit les valeurs ayant posé problème à l'étape d'avant
                For i = 0 To Tableau_Valeurs_cases_dep.Length - 1
                    ' Deferred long values are written one cell at a time; +2 skips the header and
                    ' converts to 1-based rows, +1 converts the column.
                    myrange.Cells(2 + Tableau_ID_cases_dep(0, i), 1 + Tableau_ID_cases_dep(1, i)).value = Tableau_Valeurs_cases_dep(i)
                Next

                myrange = Nothing

                ' AutoFit runs only when the autosize option is set, after all cells are filled.
                If Options_XLS_AutosizeColumn.Value = True Then mysheet.Columns.AutoFit()

                misapp.ScreenUpdating = True

                ' Export writes the sheet to the chosen path using the HTML export format,
                ' whatever extension the name has.
                misapp.Export(dialog.FileName, Microsoft.Office.Interop.Owc11.SheetExportActionEnum.ssExportActionNone, Microsoft.Office.Interop.Owc11.SheetExportFormat.ssExportHTML)

                ReleaseObject(misapp)
                ReleaseObject(mybook)
                ReleaseObject(mysheet)

                Cursor.Current = Cursors.Default

            Catch ex As Exception
                ' Shows the full exception text, then tries to free the COM objects; a second
                ' error during release is swallowed.
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
                Try
                    ReleaseObject(misapp)
                    ReleaseObject(mybook)
                    ReleaseObject(mysheet)
                Catch ex2 As Exception
                End Try

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Turns a 1-based column number into letters, e.g. 3 gives "C" through Chr(64 + 3).
    ''' </summary>
    Public Function Alpha_Column(ByVal Num_Column) As String
        If Num_Column <= 26 Then
            Return Chr(64 + Num_Column)
        Else
            ' First letter from the count of full 26-letter runs, second from the remainder, e.g.
            ' 28 gives Int(27 / 26) + 64 = 65 "A" and 27 Mod 26 + 65 = 66 "B", so "AB".
            Return Chr(Int((Num_Column - 1) / 26) + 64) & Chr(((Num_Column - 1) Mod 26) + 65)
        End If
    End Function

End Class
