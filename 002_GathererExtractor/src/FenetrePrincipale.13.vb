' Exports card data from the in-memory card table to OCTGN set files. For each chosen edition it
' writes a set XML file plus a companion ".rels" file that maps each card to an image path. The
' menu handler opens the MWS_Export dialog and reads its choices. It then filters and sorts a copy
' of the "card" table, shows the result in MWS_TempDGV, and walks the grid rows while writing text
' into two ADODB streams in step. Each card element and its Relationship entry share one GUID.
' Output goes to SoftwareDirectory and replaces files of the same name.
Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

#Region "SaveCloseLoad"
    Private Sub OctogonToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OctogonToolStripMenuItem.Click
        ' Defaults to one pass using the edition picked in the dialog; raised below when every
        ' edition in the combo is exported.
        Dim Number_ofEd_ToExtract As Integer = 1
        Dim CardsPath As String
        MWS_Export.Sender = "OCTGN"
        MWS_Export.ShowDialog()
        ' Waits until the dialog is hidden before any of its fields are read.
        Do Until MWS_Export.Visible = False

        Loop
        ' A cancelled dialog leaves the disk untouched, because nothing has been written yet.
        If MWS_Export.HasBeenCancelled = True Then
            Exit Sub
        End If
        If MWS_Export.RadioButton_OnePerSet.Checked = True Then
            ' With 12 editions in the combo this gives passes i = 0..11, and EditionCode_Array(i)
            ' must line up with combo item i.
            Number_ofEd_ToExtract = MWS_Export.ComboBox_ChooseEd.Items.Count
        End If
        For i = 0 To Number_ofEd_ToExtract - 1
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim Ed_Code As String
            Dim Ed_name As String
            ' A count of exactly 1 takes the dialog's selected edition, even in one-per-set mode
            ' with a single-item combo.
            If Number_ofEd_ToExtract = 1 Then
                Ed_Code = MWS_Export.Edition_Code
                Ed_name = MWS_Export.Edition
            Else
                Ed_Code = MWS_Export.EditionCode_Array(i)
                Ed_name = MWS_Export.ComboBox_ChooseEd.Items.Item(i)
            End If
            ' File naming option: 0 uses the edition name and 1 uses the edition code, each passed
            ' through RemoveForbiddenChar with ".xml" appended.
            If Options_OCTGN_FileName.Value = 0 Then
                CardsPath = SoftwareDirectory & "/" & RemoveForbiddenChar(Ed_name) & ".xml"
            End If
            If Options_OCTGN_FileName.Value = 1 Then
                CardsPath = SoftwareDirectory & "/" & RemoveForbiddenChar(Ed_Code) & ".xml"
            End If
            Dim Temp_Table As DataTable
            ' Filtering a copy keeps the RowFilter and Sort below off the master table's own
            ' default view.
            Temp_Table = MasterBaseDataSet.Tables("card").Copy
            ' Single quotes are doubled so the code stays a valid RowFilter string literal, e.g.
            ' O'X becomes 'O''X'.
            Temp_Table.DefaultView.RowFilter = "(set_code = '" & Replace(Ed_Code, "'", "''") & "')"
            ' Sorting option: 0 orders by name and 1 by number_int; any other value keeps the
            ' copied table's order.
            If Options_OCTGN_Sorting.Value = 0 Then
                Temp_Table.DefaultView.Sort = "name ASC"
            ElseIf Options_OCTGN_Sorting.Value = 1 Then
                Temp_Table.DefaultView.Sort = "number_int ASC"
            End If
            ' Binding the grid to the view makes the row loop below follow the filtered, sorted
            ' order.
            MWS_TempDGV.DataSource = Temp_Table.DefaultView
            Dim F_Stream As Object

            ' Late-bound COM stream; setting Charset to UTF-8 makes WriteText encode the text as
            ' UTF-8 when it is saved.
            F_Stream = CreateObject("ADODB.Stream")
            With F_Stream
                .Open()
                .Position = 0
                .Charset = "UTF-8"
            End With

            Dim F_StreamRelation As Object
            ' A second stream in the same setup collects the Relationship entries for the ".rels"
            ' file.
            F_StreamRelation = CreateObject("ADODB.Stream")
            With F_StreamRelation
                .Open()
                .Position = 0
                .Charset = "UTF-8"
            End With

            Dim Line As String
            Dim FileGuid As Guid
            Line = "<?xml version=""1.0"" encoding=""utf-8"" standalone=""yes""?>"
            ' Every line in both files ends with a carriage return only.
            F_Stream.WriteText(Line & vbCr)

            FileGuid = Guid.NewGuid
            ' The set id is an uppercased fresh GUID, while pack and card ids below keep the
            ' default lowercase form. Only the set name is escaped; the option values are inserted
            ' as they are.
            Line = "<set name=""" & System.Security.SecurityElement.Escape(Ed_name) & """ id=""" & UCase(FileGuid.ToString) & """ gameId=""" & Options_OCTGN_gameID.Value & """ gameVersion=""" & Options_OCTGN_gameVersion.Value & """ version=""" & Options_OCTGN_Version.Value & """>"
            F_Stream.WriteText(Line & vbCr)

            Line = "<?xml version=""1.0"" encoding=""utf-8""?>"
            F_StreamRelation.WriteText(Line & vbCr)

            ' The relationships root uses the Open Packaging Conventions relationships namespace.
            Line = "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships"">"
            F_StreamRelation.WriteText(Line & vbCr)


            ' The packaging element is always written, but it stays empty unless the dialog asked
            ' for packs.
            Line = "<packaging>"
            F_Stream.WriteText(Line & vbCr)
            ' The Booster pack puts the mythic and rare picks inside one options block with their
            ' own probabilities, then adds fixed picks of uncommon, common and basic land. All
            ' quantities and probabilities come from the options controls.
            If MWS_Export.WithPackaging = True Then
                FileGuid = Guid.NewGuid
                Line = "<pack name=""Booster"" id=""" & FileGuid.ToString & """>"
                F_Stream.WriteText(Line & vbCr)
                Line = "<options>"
                F_Stream.WriteText(Line & vbCr)
                Line = "<option probability=""" & Options_OCTGN_M_proba.Value & """>"
                F_Stream.WriteText(Line & vbCr)
                Line = "<pick qty=""" & Options_OCTGN_M_qty.Value.ToString & """ key=""Rarity"" value=""Mythic Rare"" />"
                F_Stream.WriteText(Line & vbCr)
                Line = "</option>"
                F_Stream.WriteText(Line & vbCr)
                Line = "<option probability=""" & Options_OCTGN_R_proba.Value & """>"
                F_Stream.WriteText(Line & vbCr)
                Line = "<pick qty=""" & Options_OCTGN_R_qty.Value.ToString & """ key=""Rarity"" value=""Rare"" />"
                F_Stream.WriteText(Line & vbCr)
                Line = "</option>"
                F_Stream.WriteText(Line & vbCr)
                Line = "</options>"
                F_Stream.WriteText(Line & vbCr)
                Line = "<pick qty=""" & Options_OCTGN_U_qty.Value.ToString & """ key=""Rarity"" value=""Uncommon"" />"
                F_Stream.WriteText(Line & vbCr)
                Line = "<pick qty=""" & Options_OCTGN_C_qty.Value.ToString & """ key=""Rarity"" value=""Common"" />"
                F_Stream.WriteText(Line & vbCr)
                Line = "<pick qty=""" & Options_OCTGN_L_qty.Value.ToString & """ key=""Rarity"" value=""Basic Land"" />"
                F_Stream.WriteText(Line & vbCr)
                Line = "</pack>"
                F_Stream.WriteText(Line & vbCr)

                FileGuid = Guid.NewGuid
                ' A second pack offers an unlimited number of basic lands.
                Line = "<pack name=""Lands"" id=""" & FileGuid.ToString & """>"
                F_Stream.WriteText(Line & vbCr)
                Line = "<pick qty=""unlimited"" key=""Rarity"" value=""Basic Land"" />"
                F_Stream.WriteText(Line & vbCr)
                Line = "</pack>"
                F_Stream.WriteText(Line & vbCr)
            End If
            Line = "</packaging>"
            F_Stream.WriteText(Line & vbCr)

            Line = "<cards>"
            F_Stream.WriteText(Line & vbCr)
            For j = 0 To MWS_TempDGV.RowCount - 1
                ' One new GUID per card is used both as the card id and, without hyphens and
                ' prefixed by "C", as its Relationship Id.
                FileGuid = Guid.NewGuid
                Dim Valu As String
                Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("name").Index, j).Value
                Valu = OCTGN_formatting(Valu)
                Line = "<card id=""" & FileGuid.ToString & """ name=""" & Valu & """>"
                F_Stream.WriteText(Line & vbCr)

                Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("number").Index, j).Value
                Valu = Add0ToNumber(Valu)
                ' The picture target is /cards/ followed by the Add0ToNumber form of the card
                ' number and ".jpg", so image files must be named that way.
                Line = "<Relationship Target=""/cards/" & Valu & ".jpg"" Id=""C" & Replace(FileGuid.ToString, "-", "") & """ Type=""http://schemas.octgn.org/picture"" />"
                F_StreamRelation.WriteText(Line & vbCr)

                Valu = ""
                ' A DBNull mana cost becomes an empty string before it is formatted and converted.
                If Not (IsDBNull(MWS_TempDGV.Item(MWS_TempDGV.Columns("manacost").Index, j).Value)) Then
                    Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("manacost").Index, j).Value
                End If
                Valu = OCTGN_formatting(Valu)
                Valu = OCTGN_ManaCost(Valu)
                Line = "<property name=""Cost"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("converted_manacost").Index, j).Value
                Valu = OCTGN_formatting(Valu)
                Line = "<property name=""Converted Mana Cost"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("color").Index, j).Value
                ' The colour is converted by OCTGN_Color first and only then passed through
                ' OCTGN_formatting.
                Valu = OCTGN_formatting(OCTGN_Color(Valu))
                Line = "<property name=""Color"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("type").Index, j).Value
                Dim FullType() As String
                ' The type text is split on the Chr(151) separator: the part before it becomes
                ' Type and the part after becomes Subtype. Text with no separator gives an empty
                ' Subtype.
                FullType = Split(Valu, Chr(151))
                Valu = Trim(OCTGN_formatting(FullType(0)))
                Line = "<property name=""Type"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)
                Valu = ""
                If FullType.Length > 1 Then
                    Valu = Trim(OCTGN_formatting(FullType(1)))
                End If
                Line = "<property name=""Subtype"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("rarity").Index, j).Value
                ' The rarity mapping receives the raw type text as well as the rarity.
                Valu = OCTGN_Rarity(Valu, MWS_TempDGV.Item(MWS_TempDGV.Columns("type").Index, j).Value)
                Line = "<property name=""Rarity"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Valu = ""
                If Not (IsDBNull(MWS_TempDGV.Item(MWS_TempDGV.Columns("ability").Index, j).Value)) Then
                    Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("ability").Index, j).Value
                    Valu = OCTGN_formatting(Valu)
                    ' A type containing "Planeswalker" gets extra ability formatting on top of the
                    ' general formatting.
                    If InStr(MWS_TempDGV.Item(MWS_TempDGV.Columns("type").Index, j).Value, "Planeswalker") > 0 Then
                        Valu = OCTGN_PlaneswalkerFormat(Valu)
                    End If
                End If
                Line = "<property name=""Rules"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Valu = ""
                If Not (IsDBNull(MWS_TempDGV.Item(MWS_TempDGV.Columns("flavor").Index, j).Value)) Then
                    Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("flavor").Index, j).Value
                    Valu = OCTGN_formatting(Valu)
                End If
                Line = "<property name=""Flavor"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Valu = ""
                ' Power and toughness are written without OCTGN_formatting; DBNull gives an empty
                ' value.
                If Not (IsDBNull(MWS_TempDGV.Item(MWS_TempDGV.Columns("power").Index, j).Value)) Then
                    Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("power").Index, j).Value
                End If
                Line = "<property name=""Power"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Valu = ""
                If Not (IsDBNull(MWS_TempDGV.Item(MWS_TempDGV.Columns("toughness").Index, j).Value)) Then
                    Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("toughness").Index, j).Value
                End If
                Line = "<property name=""Toughness"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                ' The PT Box holds "power / toughness" only when both are non-null and non-blank,
                ' e.g. 2 and 3 give "2 / 3". A non-blank loyalty then replaces it, e.g. 4 gives
                ' "4".
                Valu = ""
                If Not (IsDBNull(MWS_TempDGV.Item(MWS_TempDGV.Columns("power").Index, j).Value)) And Not (IsDBNull(MWS_TempDGV.Item(MWS_TempDGV.Columns("toughness").Index, j).Value)) Then
                    If Not (String.IsNullOrWhiteSpace(MWS_TempDGV.Item(MWS_TempDGV.Columns("power").Index, j).Value)) And Not (String.IsNullOrWhiteSpace(MWS_TempDGV.Item(MWS_TempDGV.Columns("toughness").Index, j).Value)) Then
                        Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("power").Index, j).Value + " / " + MWS_TempDGV.Item(MWS_TempDGV.Columns("toughness").Index, j).Value
                    End If
                End If
                If Not (IsDBNull(MWS_TempDGV.Item(MWS_TempDGV.Columns("loyalty").Index, j).Value)) Then
                    If Not (String.IsNullOrWhiteSpace(MWS_TempDGV.Item(MWS_TempDGV.Columns("loyalty").Index, j).Value)) Then
                        Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("loyalty").Index, j).Value
                    End If
                End If
                Line = "<property name=""PT Box"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Valu = OCTGN_formatting(MWS_TempDGV.Item(MWS_TempDGV.Columns("artist").Index, j).Value)
                Line = "<property name=""Artist"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                ' The id column is written unchanged as the MultiverseId.
                Valu = MWS_TempDGV.Item(MWS_TempDGV.Columns("id").Index, j).Value
                Line = "<property name=""MultiverseId"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Valu = Add0ToNumber(MWS_TempDGV.Item(MWS_TempDGV.Columns("number").Index, j).Value)
                Line = "<property name=""Number"" value=""" & Valu & """/>"
                F_Stream.WriteText(Line & vbCr)

                Line = "</card>"
                F_Stream.WriteText(Line & vbCr)
            Next j
            Line = "</cards>"
            F_Stream.WriteText(Line & vbCr)

            Line = "</set>"
            F_Stream.WriteText(Line & vbCr)

            Line = "</Relationships>"
            F_StreamRelation.WriteText(Line & vbCr)

            ' Existing output files are deleted first, because ADODB SaveToFile with default
            ' options fails when the target already exists.
            If File.Exists(CardsPath) = True Then
                My.Computer.FileSystem.DeleteFile(CardsPath)
            End If
            If File.Exists(CardsPath & ".rels") = True Then
                My.Computer.FileSystem.DeleteFile(CardsPath & ".rels")
            End If
            F_Stream.SaveToFile(CardsPath)
            ' The ".rels" file takes the full XML path plus ".rels", e.g. Name.xml.rels, so it
            ' sits next to its set file.
            F_StreamRelation.SaveToFile(CardsPath & ".rels")
            ' Both streams are closed after each edition, and new ones are created on the next
            ' pass.
            F_Stream.Close()
            F_StreamRelation.Close()
        Next ' i pour chaque édition
        ' The wait cursor is set on every pass and restored only once, after the last edition is
        ' saved.
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
