' Exports the card database held in MasterBaseDataSet to a user-chosen XML file when the XML menu
' item is clicked. The handler first builds two settings tables, one for set fields and one for
' card fields, each holding an export flag and an XML tag name. They come from optional config
' files, with DefaultValue_XMLSets and DefaultValue_XMLCards as fallbacks. It then writes a
' header, a <sets> section built from Abreviations.cfg joined with the exception table in Options,
' and a <cards> section with one element per row of the "card" table. All text goes into an
' in-memory ADODB stream that is saved to disk only at the end, so nothing is written if the
' dialog is cancelled.
#Region "Imports"
Imports System.IO
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Globalization.DaylightTime


Imports Microsoft.Win32

Imports Gatherer_Extractor.Global_Enumerations
Imports Gatherer_Extractor.Global_Variables
Imports Gatherer_Extractor.Stopwatch

#End Region

Partial Public Class FenetrePrincipale
    Inherits Form

#Region "XML Export"

    ''' <summary>
    ''' Builds the whole document as text lines ended by a carriage return (Chr(13)) alone, with
    ''' every value wrapped in CDATA. Tag names come from the settings tables, so fields can be
    ''' renamed or left out without changing this code. File number 1 is reused for three sequential
    ''' reads, so each FileOpen(1, ...) must be matched by FileClose(1) before the next one.
    ''' </summary>
    Private Sub XMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XMLToolStripMenuItem.Click

        Dim index As Integer
        Dim index_deb As Integer
        Dim index_tmp As Integer
        Dim index_temp As Integer
        Dim cpt_field As Integer
        Dim cpt_carac As Integer
        Dim buffer As String
        Dim champs_srce As String
        Dim pos As Integer

        ' Holds the fixed markup lines, while buffer holds field lines that may be skipped
        ' according to their export flag.
        Dim fs_XML_export As String
        ' Late-bound COM object, so the calls on it are resolved at run time and need Option
        ' Strict Off.
        Dim objStream As Object

        ' Parallel arrays read from the card settings file: source field name, XML tag name and
        ' export flag at the same index.
        Dim champs_XML_layout() As String
        Dim champs_XML_logic() As String
        Dim champs_XML_export() As Boolean

        ' Parallel arrays with one entry per set kept from Abreviations.cfg; index i in each array
        ' describes the same set.
        Dim tab_set_name() As String
        Dim tab_set_exception() As String
        Dim tab_set_code() As String
        Dim tab_set_extra() As String
        Dim tab_block() As String
        Dim tab_format() As String

        Dim tab_languages() As String

        Dim tab_exceptions() As String

        ' Export flag and tag name per set field and per card field, at the same index as the
        ' matching default list.
        Dim tab_export_set() As Boolean
        Dim tab_export_card() As Boolean
        Dim tab_set_XMLfield() As String
        Dim tab_card_XMLfield() As String

        Dim sauv_dlg As New SaveFileDialog()

        sauv_dlg.DefaultExt = ".xml"
        sauv_dlg.Filter = "XML Database (UTF-8) (*.xml)|*.xml"
        sauv_dlg.OverwritePrompt = True
        sauv_dlg.InitialDirectory = SoftwareDirectory
        ' The default file name comes from Lbl_LT(11, 1); RestoreDirectory puts the working
        ' directory back after the dialog closes.
        sauv_dlg.FileName = Lbl_LT(11, 1)
        sauv_dlg.RestoreDirectory = True

        If sauv_dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Cursor.Current = Cursors.WaitCursor

            '*****************************************************
            '**** Detect if the settings file exists : SETS

            ReDim tab_export_set(DefaultValue_XMLSets.Length - 1)
            ' Sized to the default lists so every field has a slot even when the settings file is
            ' absent or short.
            ReDim tab_set_XMLfield(DefaultValue_XMLSets.Length - 1)
            ReDim tab_export_card(DefaultValue_XMLCards.Length - 1)
            ReDim tab_card_XMLfield(DefaultValue_XMLCards.Length - 1)

            ' The sets file stores two lines per field, in the order of DefaultValue_XMLSets: the
            ' export flag, then the tag name.
            If File.Exists(SoftwareDirectory & "\data\settings\XML_export_sets.cfg") = True Then

                FileOpen(1, SoftwareDirectory & "\data\settings\XML_export_sets.cfg", OpenMode.Input)

                'Read the file to get the default settings if they exist

                For index = 0 To tab_set_XMLfield.Length - 1
                    Try
                        ' The Boolean is converted from the line's text. A missing line at end of
                        ' file, or text that is not a Boolean, throws, and the Catch restores
                        ' defaults for this field only, so a shorter file still yields a complete
                        ' table.
                        tab_export_set(index) = LineInput(1)
                        tab_set_XMLfield(index) = LineInput(1)
                        ' An empty tag name would produce "<>" elements, so it falls back to the
                        ' default name.
                        If tab_set_XMLfield(index) = "" Then tab_set_XMLfield(index) = DefaultValue_XMLSets(index)

                    Catch ex As Exception
                        tab_export_set(index) = True
                        tab_set_XMLfield(index) = DefaultValue_XMLSets(index)

                    End Try
                Next

                FileClose(1)

            Else

                ' Without the file, every set field is exported under its default name.
                For index = 0 To tab_set_XMLfield.Length - 1
                    tab_export_set(index) = True
                    tab_set_XMLfield(index) = DefaultValue_XMLSets(index)
                Next

            End If

            '*****************************************************
            '**** Detect if the settings file exists : CARDS

            ReDim champs_XML_layout(-1)
            ' Start empty so that ReDim Preserve can grow them by one slot per record read.
            ReDim champs_XML_logic(-1)
            ReDim champs_XML_export(-1)

            ' The cards file stores three lines per record: source field name, XML tag name and
            ' export flag. Records are matched by name rather than by position, so their order in
            ' the file does not matter.
            If File.Exists(SoftwareDirectory & "\data\settings\XML_export_cards2.cfg") = True Then

                FileOpen(1, SoftwareDirectory & "\data\settings\XML_export_cards2.cfg", OpenMode.Input)

                'Read the file to get the default settings if they exist

                Do While Not EOF(1)
                    ' Growing to Length adds one slot because the upper bound becomes the old
                    ' length, so the new slot is at Length - 1 after the ReDim.
                    ReDim Preserve champs_XML_layout(champs_XML_layout.Length)
                    champs_XML_layout(champs_XML_layout.Length - 1) = LineInput(1)

                    ReDim Preserve champs_XML_logic(champs_XML_logic.Length)
                    champs_XML_logic(champs_XML_logic.Length - 1) = LineInput(1)

                    ReDim Preserve champs_XML_export(champs_XML_export.Length)
                    champs_XML_export(champs_XML_export.Length - 1) = LineInput(1)

                Loop

                FileClose(1)

                For index = 0 To tab_card_XMLfield.Length - 1

                    ' Looks up each default card field by name; for example, if the file lists
                    ' "rating" as its third record, pos is 2 and the flag and tag from that record
                    ' are used.
                    pos = Array.IndexOf(champs_XML_layout, DefaultValue_XMLCards(index))

                    If pos > -1 Then
                        tab_export_card(index) = champs_XML_export(pos)
                        tab_card_XMLfield(index) = champs_XML_logic(pos)
                    Else
                        ' Fields not named in the file are exported under their default name.
                        tab_export_card(index) = True
                        tab_card_XMLfield(index) = DefaultValue_XMLCards(index)
                    End If

                Next


            Else

                ' Without the file, every card field is exported under its default name.
                For index = 0 To tab_card_XMLfield.Length - 1
                    tab_export_card(index) = True
                    tab_card_XMLfield(index) = DefaultValue_XMLCards(index)
                Next

            End If

            '****************************************
            '**** WRITES THE HEADING OF THE XML FILE

            objStream = CreateObject("ADODB.Stream")
            ' Position 0 and the UTF-8 charset are set before any text, so WriteText encodes every
            ' line as UTF-8, matching the declaration written next.
            objStream.Open()
            objStream.Position = 0
            objStream.Charset = "UTF-8"

            'Header of XML file
            fs_XML_export = "<?xml version=""1.0"" encoding=""UTF-8""?>"
            objStream.WriteText(fs_XML_export + Chr(13))

            ' The root element name comes from Options_Name_XMLDataBase; the same value closes the
            ' document at the end.
            fs_XML_export = "<" & Options_Name_XMLDataBase.Value & ">"
            objStream.WriteText(fs_XML_export + Chr(13))

            fs_XML_export = "<bdd_date><![CDATA[" & Options_Date_XMLDataBase.Value & "]]></bdd_date>"
            objStream.WriteText(fs_XML_export + Chr(13))

            fs_XML_export = "<bdd_version><![CDATA[" & Options_Version_XMLDataBase.Value & "]]></bdd_version>"
            objStream.WriteText(fs_XML_export + Chr(13))

            ' Fixed descriptive elements, written without CDATA and not controlled by the export
            ' flags.
            fs_XML_export = "<bdd_name>Magic the Gathering® Card Database</bdd_name>"
            objStream.WriteText(fs_XML_export + Chr(13))

            fs_XML_export = "<bdd_editor>Wizards of the Coast LLC</bdd_editor>"
            objStream.WriteText(fs_XML_export + Chr(13))

            fs_XML_export = "<sets>"
            objStream.WriteText(fs_XML_export + Chr(13))

            '****************************************
            'Get the list of official set names

            ReDim tab_set_name(-1)
            ReDim tab_set_exception(-1)
            ReDim tab_set_code(-1)
            ReDim tab_set_extra(-1)
            ReDim tab_block(-1)
            ReDim tab_format(-1)

            ' Without the abbreviations file, tab_set_name stays empty and <sets> is written with
            ' no children.
            If File.Exists(SoftwareDirectory & "\data\Abreviations.cfg") Then


                FileOpen(1, SoftwareDirectory & "\data\Abreviations.cfg", OpenMode.Input)
                ' The Finally closes file 1 even if a malformed line throws, for example one with
                ' fewer than seven " // " parts.
                Try

                index = 1
                ' Column 2 is chosen when Options_SetCodeDispOfficial is set, column 1 otherwise;
                ' the same choice decides which code is exported as the set code below.
                If Options_SetCodeDispOfficial.Value = True Then index = 2

                Do While Not EOF(1)
                    buffer = LineInput(1)
                    ' Each line splits on " // " into name, code, official code, extra, block,
                    ' format and exception name at indexes 0 to 6.
                    tab_languages = Split(buffer, " // ")

                    'Escape new expansion that are not yet registered in the database
                    index_deb = MasterBaseDataSet.Tables("card").Select("set_code='" & Replace(tab_languages(index), "'", "''") & "'").Length

                    ' Sets with no cards in the table are left out, so the exported <sets> lists
                    ' only sets that also appear in <cards>.
                    If index_deb > 0 Then

                        ' All six arrays grow together so their indexes stay aligned.
                        ReDim Preserve tab_set_name(tab_set_name.Length)
                        ReDim Preserve tab_set_exception(tab_set_exception.Length)
                        ReDim Preserve tab_set_code(tab_set_code.Length)
                        ReDim Preserve tab_set_extra(tab_set_extra.Length)
                        ReDim Preserve tab_block(tab_block.Length)
                        ReDim Preserve tab_format(tab_format.Length)

                        tab_set_name(tab_set_name.Length - 1) = tab_languages(0)

                        If Options_SetCodeDispOfficial.Value = True Then
                            tab_set_code(tab_set_code.Length - 1) = tab_languages(2)
                        Else
                            tab_set_code(tab_set_code.Length - 1) = tab_languages(1)
                        End If

                        tab_set_extra(tab_set_extra.Length - 1) = tab_languages(3)
                        tab_block(tab_block.Length - 1) = tab_languages(4)
                        tab_format(tab_format.Length - 1) = tab_languages(5)
                        tab_set_exception(tab_set_exception.Length - 1) = tab_languages(6)

                    End If

                Loop

                Finally
                    FileClose(1)
                End Try

            End If

            ' Refreshes Options.DataSet_Exceptions before its "list" table is read.
            Options.Populate_DataSet_Exceptions()

            ' Get name_ID "Default" in the table of exceptions

            tab_exceptions = DataColumnToArray(Options.DataSet_Exceptions.Tables("list"), "set_name")
            ' Row of the "Default" exception, used for any set whose exception name is not found.
            ' The code relies on tab_exceptions having one entry per row in row order, since its
            ' indexes are used as row numbers.
            index_tmp = Array.IndexOf(tab_exceptions, "Default")

            For index = 0 To tab_set_name.Length - 1

                '****************************************
                'Fill sets with standard settings

                fs_XML_export = "<set>"
                objStream.WriteText(fs_XML_export + Chr(13))

                'Standard settings
                buffer = "<" & tab_set_XMLfield(0) & "><![CDATA[" & tab_set_name(index) & "]]></" & tab_set_XMLfield(0) & ">"
                ' Set fields 0 to 3 are name, code, block and format, each written only if its
                ' flag is set.
                If tab_export_set(0) = True Then objStream.WriteText(buffer + Chr(13))

                buffer = "<" & tab_set_XMLfield(1) & "><![CDATA[" & tab_set_code(index) & "]]></" & tab_set_XMLfield(1) & ">"
                If tab_export_set(1) = True Then objStream.WriteText(buffer + Chr(13))

                buffer = "<" & tab_set_XMLfield(2) & "><![CDATA[" & tab_block(index) & "]]></" & tab_set_XMLfield(2) & ">"
                If tab_export_set(2) = True Then objStream.WriteText(buffer + Chr(13))

                buffer = "<" & tab_set_XMLfield(3) & "><![CDATA[" & tab_format(index) & "]]></" & tab_set_XMLfield(3) & ">"
                If tab_export_set(3) = True Then objStream.WriteText(buffer + Chr(13))

                ' A set whose exception name is absent from the list gets index_temp = index_tmp,
                ' and so takes the Default row's counts and probabilities.
                index_temp = Array.IndexOf(tab_exceptions, tab_set_exception(index))
                If index_temp = -1 Then index_temp = index_tmp

                'Extra settings managed by exceptions and presence of Masterpiece cards

                ' Number of cards
                buffer = "<" & tab_set_XMLfield(4) & "_nM><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("nbre_M").ToString & "]]></" & tab_set_XMLfield(4) & "_nM>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                buffer = "<" & tab_set_XMLfield(4) & "_nR><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("nbre_R").ToString & "]]></" & tab_set_XMLfield(4) & "_nR>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                buffer = "<" & tab_set_XMLfield(4) & "_nU><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("nbre_U").ToString & "]]></" & tab_set_XMLfield(4) & "_nU>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                buffer = "<" & tab_set_XMLfield(4) & "_nC><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("nbre_C").ToString & "]]></" & tab_set_XMLfield(4) & "_nC>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                ' The _nE element takes its value from the nbre_L column.
                buffer = "<" & tab_set_XMLfield(4) & "_nE><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("nbre_L").ToString & "]]></" & tab_set_XMLfield(4) & "_nE>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                ' Probabilities
                buffer = "<" & tab_set_XMLfield(4) & "_pM><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("prob_M").ToString & "]]></" & tab_set_XMLfield(4) & "_pM>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                buffer = "<" & tab_set_XMLfield(4) & "_pR><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("prob_R").ToString & "]]></" & tab_set_XMLfield(4) & "_pR>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                ' Type of Special cards
                buffer = "<" & tab_set_XMLfield(4) & "_typeExtra1><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("type_L1").ToString & "]]></" & tab_set_XMLfield(4) & "_typeExtra1>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                buffer = "<" & tab_set_XMLfield(4) & "_typeExtra2><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("type_L2").ToString & "]]></" & tab_set_XMLfield(4) & "_typeExtra2>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                ' List of Special cards
                buffer = "<" & tab_set_XMLfield(4) & "_listExtra1><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("list_L1").ToString & "]]></" & tab_set_XMLfield(4) & "_listExtra1>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                buffer = "<" & tab_set_XMLfield(4) & "_listExtra2><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("list_L2").ToString & "]]></" & tab_set_XMLfield(4) & "_listExtra2>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                ' Has foil
                buffer = "<" & tab_set_XMLfield(4) & "_hasfoil><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("has_foil").ToString & "]]></" & tab_set_XMLfield(4) & "_hasfoil>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                '  Probability of foil
                buffer = "<" & tab_set_XMLfield(4) & "_pF><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("prob_F").ToString & "]]></" & tab_set_XMLfield(4) & "_pF>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                ' Contains masterpiece
                buffer = "<" & tab_set_XMLfield(4) & "_hasmasterpiece><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("has_MP").ToString & "]]></" & tab_set_XMLfield(4) & "_hasmasterpiece>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                ' Probability of masterpiece
                buffer = "<" & tab_set_XMLfield(4) & "_pMP><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("prob_MP").ToString & "]]></" & tab_set_XMLfield(4) & "_pMP>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                ' List of Masterpiece Full ID
                buffer = "<" & tab_set_XMLfield(4) & "_listMPid><![CDATA[" & Options.DataSet_Exceptions.Tables("list").Rows(index_temp).Item("list_MP_id").ToString & "]]></" & tab_set_XMLfield(4) & "_listMPid>"
                If tab_export_set(4) = True Then objStream.WriteText(buffer + Chr(13))

                '****************************************
                'End of sets

                fs_XML_export = "</set>"
                objStream.WriteText(fs_XML_export + Chr(13))

            Next

            fs_XML_export = "</sets>"
            objStream.WriteText(fs_XML_export + Chr(13))

            fs_XML_export = "<cards>"
            objStream.WriteText(fs_XML_export + Chr(13))

            '*****************************************************
            '**** Write the data in the xml file

            For index = 0 To MasterBaseDataSet.Tables("card").Rows.Count - 1

                fs_XML_export = "<card>"
                objStream.WriteText(fs_XML_export + Chr(13))

                'Standard settings
                For cpt_field = 0 To tab_card_XMLfield.Length - 2 - 4

                    champs_srce = DefaultValue_XMLCards(cpt_field)
                    ' The "set" field is read from the set_code column.
                    If champs_srce = "set" Then champs_srce = "set_code"

                    ' A null value produces an empty element, which is still subject to the export
                    ' flag.
                    If IsDBNull(MasterBaseDataSet.Tables("card").Rows(index).Item(champs_srce)) = False Then

                        If champs_srce = "rating" Then
                            ' Ratings go through Approx when Options_RoundingRatings is set;
                            ' otherwise the stored text is written.
                            If Options_RoundingRatings.Value = True Then
                                buffer = "<" & tab_card_XMLfield(cpt_field) & "><![CDATA[" & Approx(MasterBaseDataSet.Tables("card").Rows(index).Item(champs_srce).ToString) & "]]></" & tab_card_XMLfield(cpt_field) & ">"
                            Else
                                buffer = "<" & tab_card_XMLfield(cpt_field) & "><![CDATA[" & MasterBaseDataSet.Tables("card").Rows(index).Item(champs_srce).ToString & "]]></" & tab_card_XMLfield(cpt_field) & ">"
                            End If
                        ElseIf champs_srce = "ability" Then
                            ' Ability text goes through ItaliqCapa with the italic open and close
                            ' markers from the options.
                            buffer = "<" & tab_card_XMLfield(cpt_field) & "><![CDATA[" & ItaliqCapa(MasterBaseDataSet.Tables("card").Rows(index).Item(champs_srce), Options_OuvreItalique.Value, Options_FermeItalique.Value).ToString & "]]></" & tab_card_XMLfield(cpt_field) & ">"
                        ElseIf InStr(champs_srce, "pricing") > 0 Then
                            ' Any column whose name contains "pricing" loses its commas and has
                            ' "N/A" turned into "0"; for example, "1,250" becomes "1250".
                            buffer = "<" & tab_card_XMLfield(cpt_field) & "><![CDATA[" & Replace(Replace(MasterBaseDataSet.Tables("card").Rows(index).Item(champs_srce).ToString, ",", ""), "N/A", "0") & "]]></" & tab_card_XMLfield(cpt_field) & ">"
                        Else
                            ' All other fields have every "(*F)" marker removed.
                            buffer = "<" & tab_card_XMLfield(cpt_field) & "><![CDATA[" & Replace(MasterBaseDataSet.Tables("card").Rows(index).Item(champs_srce).ToString, "(*F)", "") & "]]></" & tab_card_XMLfield(cpt_field) & ">"
                        End If

                    Else
                        buffer = "<" & tab_card_XMLfield(cpt_field) & "></" & tab_card_XMLfield(cpt_field) & ">"
                    End If

                    ' The element is always built, and the flag only decides whether it is
                    ' written.
                    If tab_export_card(cpt_field) = True Then objStream.WriteText(buffer + Chr(13))

                Next

                'Writes name_LANGUAGE in the desired order

                For cpt_carac = 1 To LangueDispo_Abr.Length - 1

                    buffer = "<" & tab_card_XMLfield(tab_export_card.Length - 5) & LangueDispo_Abr(cpt_carac) & "><![CDATA[" & MasterBaseDataSet.Tables("card").Rows(index).Item("name_" & LangueDispo_Abr(cpt_carac)).ToString & "]]></" & tab_card_XMLfield(tab_export_card.Length - 5) & LangueDispo_Abr(cpt_carac) & ">"
                    If tab_export_card(tab_export_card.Length - 5) = True Then objStream.WriteText(buffer + Chr(13))

                Next

                'Writes type_LANGUAGE in the desired order

                For cpt_carac = 1 To LangueDispo_Abr.Length - 1

                    buffer = "<" & tab_card_XMLfield(tab_export_card.Length - 4) & LangueDispo_Abr(cpt_carac) & "><![CDATA[" & MasterBaseDataSet.Tables("card").Rows(index).Item("type_" & LangueDispo_Abr(cpt_carac)).ToString & "]]></" & tab_card_XMLfield(tab_export_card.Length - 4) & LangueDispo_Abr(cpt_carac) & ">"
                    If tab_export_card(tab_export_card.Length - 4) = True Then objStream.WriteText(buffer + Chr(13))

                Next

                'Writes ability_LANGUAGE in the desired order


                For cpt_carac = 1 To LangueDispo_Abr.Length - 1

                    buffer = "<" & tab_card_XMLfield(tab_export_card.Length - 3) & LangueDispo_Abr(cpt_carac) & "><![CDATA[" & MasterBaseDataSet.Tables("card").Rows(index).Item("ability_" & LangueDispo_Abr(cpt_carac)).ToString & "]]></" & tab_card_XMLfield(tab_export_card.Length - 3) & LangueDispo_Abr(cpt_carac) & ">"
                    If tab_export_card(tab_export_card.Length - 3) = True Then objStream.WriteText(buffer + Chr(13))

                Next

                'Writes all flavor_LANGUAGE in the desired order

                For cpt_carac = 1 To LangueDispo_Abr.Length - 1

                    buffer = "<" & tab_card_XMLfield(tab_export_card.Length - 2) & LangueDispo_Abr(cpt_carac) & "><![CDATA[" & MasterBaseDataSet.Tables("card").Rows(index).Item("flavor_" & LangueDispo_Abr(cpt_carac)).ToString & "]]></" & tab_card_XMLfield(tab_export_card.Length - 2) & LangueDispo_Abr(cpt_carac) & ">"
                    If tab_export_card(tab_export_card.Length - 2) = True Then objStream.WriteText(buffer + Chr(13))

                Next

                'Writes all legality_FORMAT in the desired order


                For cpt_carac = 0 To AvailableFormatName.Length - 1

                    buffer = "<" & tab_card_XMLfield(tab_export_card.Length - 1) & AvailableFormatName(cpt_carac) & "><![CDATA[" & MasterBaseDataSet.Tables("card").Rows(index).Item("legality_" & AvailableFormatName(cpt_carac)).ToString & "]]></" & tab_card_XMLfield(tab_export_card.Length - 1) & AvailableFormatName(cpt_carac) & ">"
                    If tab_export_card(tab_export_card.Length - 1) = True Then objStream.WriteText(buffer + Chr(13))

                Next

                '****************************************
                'End of cards

                fs_XML_export = "</card>"
                objStream.WriteText(fs_XML_export + Chr(13))

            Next

            fs_XML_export = "</cards>"
            objStream.WriteText(fs_XML_export + Chr(13))

            '****************************************
            'WRITES THE FOOTER OF THE XML FILE

            fs_XML_export = "</" & Options_Name_XMLDataBase.Value & ">"
            objStream.WriteText(fs_XML_export + Chr(13))

            ' SaveToFile with no options does not overwrite an existing file, so any file already
            ' at the chosen path is deleted first; the dialog has already asked before
            ' overwriting.
            If System.IO.File.Exists(sauv_dlg.FileName) Then
                My.Computer.FileSystem.DeleteFile(sauv_dlg.FileName)
            End If

            objStream.SaveToFile(sauv_dlg.FileName)
            ' The stream is closed only after saving, and the cursor is reset on this path only,
            ' since the wait cursor was set inside the same branch.
            objStream.Close()

            Cursor.Current = Cursors.Default

        End If

    End Sub

#End Region

End Class
