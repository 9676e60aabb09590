Partial Public Class FenetrePrincipale
    Inherits Form

    ''' <summary>
    ''' Runs on the worker thread, with nbre_tache selecting the job. Cancellation never breaks a
    ''' loop: each pending item is skipped while the loop runs on to its end. In the edition loop,
    ''' the progress update and the temporary save after the edition body still run for every
    ''' remaining edition.
    ''' </summary>
    Private Function Treatment_MAJ(ByVal nbre_tache As Integer, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As Long

        ' Called before any text is parsed or any number is formatted, so everything below runs
        ' under the culture it sets.
        ChangeCultureToEN()

        Dim card_demi_scan_row, Lang_to_treat As Boolean

        Dim code_site, String_data_reference_start, String_data_reference_end As String

        Dim data_string_url, data_string_table, string_1_concatenate, string_2_concatenate As String

        Dim CardNewArray(), CardNewArray_Unique(), CardNewArray_tempo_array(), InfoTempArray(), InfoTempArray2(), InfoTempArray3(), InfoTempArray6(), InfoTempArray7(), ReadArray(), ReadArray2(), ReadArray3(), ReadArray4(), Card_NotFound_Array(), ID_var_Array() As String

        Dim NameCorrection_array() As Object

        Dim nbre_card_found, index_scan_array, Scan_Split1, Scan_Split2, Result_End_Search1, Result_End_Search2, result_value, index_diff As Integer

        Dim ID_variation_string, card_special_name As String

        Dim card_tempRow As DataRow

        Dim Result_detail_value, Result_multiverse_ids, result_Detail_Name As String

        Dim String_URL_Card_source_code_scry_setcode, Setcode_scryfall_main_set, Setcode_scryfall_main_set_expansion, token_set_code As String

        Dim variation_data_set() As DataRow

        Dim variation_ok_high As Integer

        Dim count_Total_Cards_Treated, count_Total_Add_Variation_remaining_Source_Code, variation_stored_value, allset_index_entry, variation_index As Integer

        Dim String_Editions_old_link As String

        Dim Lang_to_treat_entry_dispo, not_on_gatherer, fully_handled_card, default_lang, Edition_treatment_to_do As Boolean

        Dim data_string_card, card_id_gatherer, CardID_entry, search_string_api, set_code_official_entry As String

        Dim LangueFoundOnScryfall_Source_Code() As String

        Dim String_URL_Card_source_code_from_Scryfall_by_langue, String_URL_Card_source_code_gatherer, String_URL_Card_Detail_Foreign, Result_details, Foreign_data_HTML As String

        Dim Scan_Dir_Sub_card, Scan_File_card, Scan_saved_FileName_card_standard As String

        Dim selected_edition_before As Integer

        Dim legality_value As String

        Dim warning_leg, set_in_format, premodern_unque_ok, premodern_commons_ok, all_rarity_ok, badPremodern_commons_rarity As Boolean

        Dim counter_legality, card_index, earliest_index As Integer

        ' Markers of the paged JSON lists: the text that opens the "data" array and the text taken
        ' as closing the last card object and the array. Pages are stitched by removing these from
        ' the middle of the joined text, and parsing then runs from the first opening marker to
        ' the first closing one.
        String_data_reference_start = """data"":["
        String_data_reference_end = "}}]}"
        ' Fresh empty arrays, so that the ReDim Preserve appends based on .Length start from zero.
        ' Card_NotFound_Array is created only here, once per call.
        InfoTempArray = New String() {}
        Card_NotFound_Array = New String() {}
        ReadArray = New String() {}
        CardNewArray = New String() {}
        ReadArray4 = New String() {}

        ' code_site holds a column name of the set table, not a code value. It picks which set
        ' code is copied into each card's set_code and used in the Select filters of the variation
        ' passes, so those filters only match rows that were written under the same option.
        If Options_SetCodeDispOfficial.Value = True Then
            code_site = "code_official"
        Else
            code_site = "code"
        End If

        ' Tasks 1 to 4 share the per-edition loop: all four build the card list, 2 and 4 add the
        ' detail phase, and 3 and 4 add the image phase.
        If (nbre_tache = 1 Or nbre_tache = 2 Or nbre_tache = 3 Or nbre_tache = 4) Then

            'Promo sets list
            Dim Promo_sets_list As String()
            Promo_sets_list = New String() {}
            ' A name's position in Promo_sets_list is reused as a row index into addon_promos, so
            ' the array must follow that table's row order.
            Promo_sets_list = DataColumnToArray(MasterBaseDataSet.Tables("addon_promos"), "name_gatherer")

            'Loop for each selected EDITION
            For selected_edition_before = 0 To _EditionSelected_Row.Length - 1

                ' Cleared for each edition; the wait at the end of the edition spins while it is
                ' False.
                _saved = False

                ' Checked once per edition, before any fetching; a pending cancel skips the whole
                ' body of this edition.
                If worker.CancellationPending = True Then

                    e.Cancel = True

                Else

                    ' Invoke blocks until the delegate has run on the window's thread, and every
                    ' control and data-set change in this method goes through it.
                    Invoke(New deleg6(AddressOf AllowCancellation), True)

                    ' Shows the edition's set code, read from the column that code_site names,
                    ' then logs the edition's display name before fetching starts.
                    Invoke(New deleg2(AddressOf Update_Lbl_Data_Ed), MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))(code_site))

                    Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))

                    If nbre_tache = 1 Or nbre_tache = 2 Or nbre_tache = 3 Or nbre_tache = 4 Then

                        '----------------------------------------------------
                        '
                        '             Recherche des INFOS pour les cartes dont pas scannées
                        '
                        '----------------------------------------------------

                        ReDim CardNewArray(-1)

                        ' Options_HandleTokens values 0 and 1 list the regular cards, and 1 and 2
                        ' list the tokens further down, so 1 does both and 2 lists only tokens.
                        If Options_HandleTokens.Value = 0 Or Options_HandleTokens.Value = 1 Then

                            ' main_source decides how the list is read: a paged HTML checklist for
                            ' URL_gatherer, and paged JSON lists for URL_scryfall. A set with any
                            ' other value gets no card list.
                            If MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("main_source") = URL_gatherer Then

                                ' Lang_to_treat serves here as the keep-paging flag; paging starts
                                ' at page 0 with an empty accumulated text.
                                Lang_to_treat = True
                                Dim num_page As Integer

                                num_page = 0
                                data_string_table = ""

                                'Loop for each gatherer pages (100 cards each)
                                Do While Lang_to_treat = True

                                    ' A few set names need a query with a type filter and
                                    ' special=true instead of the plain set filter of the Else
                                    ' branch. The second argument of CodeSourceSpecial is only
                                    ' progress text.
                                    If MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer") = "Archenemy ""Schemes""" Then
                                        data_string_url = CodeSourceSpecial(URL_gatherer + "/Pages/Search/Default.aspx?page=" + num_page.ToString + "&output=checklist&action=advanced" + "&set=+[""Archenemy""]&type=+[Scheme]&special=true", Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))
                                    ElseIf MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer") = "Planechase ""Planes""" Then
                                        data_string_url = CodeSourceSpecial(URL_gatherer + "/Pages/Search/Default.aspx?page=" + num_page.ToString + "&output=checklist&action=advanced" + "&set=+[""Planechase""]&type=+[Plane]&special=true", Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))
                                    ElseIf MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer") = "Planechase 2012 Edition ""Planes"" and ""Phenomena""" Then
                                        data_string_url = CodeSourceSpecial(URL_gatherer + "/Pages/Search/Default.aspx?page=" + num_page.ToString + "&output=checklist&action=advanced" + "&set=+[""Planechase 2012 Edition""]&type=|[Plane]|[Phenomenon]&special=true", Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))
                                    ElseIf MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer") = "Planechase Anthology ""Planes"" and ""Phenomena""" Then
                                        data_string_url = CodeSourceSpecial(URL_gatherer + "/Pages/Search/Default.aspx?page=" + num_page.ToString + "&output=checklist&action=advanced" + "&set=+[""Planechase Anthology""]&type=|[Plane]|[Phenomenon]&special=true", Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))
                                    ElseIf MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer") = "Magic: The Gathering—Conspiracy ""Conspiracies""" Then
                                        data_string_url = CodeSourceSpecial(URL_gatherer + "/Pages/Search/Default.aspx?page=" + num_page.ToString + "&output=checklist&action=advanced" + "&set=+[""Magic: The Gathering—Conspiracy""]&type=|[Conspiracy]&special=true", Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))
                                    ElseIf MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer") = "Conspiracy: Take the Crown ""Conspiracies""" Then
                                        data_string_url = CodeSourceSpecial(URL_gatherer + "/Pages/Search/Default.aspx?page=" + num_page.ToString + "&output=checklist&action=advanced" + "&set=+[""Conspiracy: Take the Crown""]&type=|[Conspiracy]&special=true", Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))
                                    ElseIf MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer") = "Archenemy: Nicol Bolas ""Schemes""" Then
                                        data_string_url = CodeSourceSpecial(URL_gatherer + "/Pages/Search/Default.aspx?page=" + num_page.ToString + "&output=checklist&action=advanced" + "&set=+[""Archenemy: Nicol Bolas""]&type=+[Scheme]&special=true", Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))
                                    ElseIf MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer") = "Eighth Edition" Then
                                        data_string_url = CodeSourceSpecial(URL_gatherer + "/Pages/Search/Default.aspx?page=" + num_page.ToString + "&output=checklist&action=advanced" + "&set=+[""Eighth+Edition""]" + "&special=true", Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))
                                    ElseIf MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer") = "Ninth Edition" Then
                                        data_string_url = CodeSourceSpecial(URL_gatherer + "/Pages/Search/Default.aspx?page=" + num_page.ToString + "&output=checklist&action=advanced" + "&set=+[""Ninth+Edition""]" + "&special=true", Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))
                                    Else
                                        ' Default query: the set's name_gatherer in brackets and
                                        ' quotes, checklist output, requesting page num_page.
                                        data_string_url = CodeSourceSpecial(URL_gatherer + "/Pages/Search/Default.aspx?page=" + num_page.ToString + "&output=checklist&action=advanced" + "&set=[""" + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer") + """]", Lbl_LT(4, 6) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))
                                    End If

                                    'Concatenate the string of each page in only one final string.
                                    string_1_concatenate = "&gt;</a></div>"
                                    ' A page that contains this link text is taken as having a
                                    ' next page. Its "</table>" is removed so that, once the pages
                                    ' are joined, only the last page still closes the table, and
                                    ' the scan below stops at the first "</table>". Example: with
                                    ' three pages, pages 0 and 1 lose the tag and page 2 keeps it.
                                    If InStr(data_string_url, string_1_concatenate) > 0 Then
                                        string_2_concatenate = "</table>"
                                        data_string_url = Replace(data_string_url, string_2_concatenate, "")
                                    Else
                                        Lang_to_treat = False
                                    End If
                                    ' Pages are appended in request order, so the checklist rows
                                    ' follow one another in the joined text.
                                    data_string_table = data_string_table & data_string_url
                                    num_page = num_page + 1
                                    'Security
                                    If num_page = 10 Then

                                        Lang_to_treat = False

                                    End If

                                Loop

                                'Cette deuxième boucle ne sert qu'à mettre en forme le tableau/string de la source code proprement.

                                CardNewArray = New String() {}
                                ' CardNewArray_Unique holds the ids already met in this edition's
                                ' listing and is used below to drop repeated links.
                                CardNewArray_Unique = New String() {}

                                ' nbre_card_found counts every link visited in this listing.
                                nbre_card_found = 0

                                ' Snapshot of the card ids already in the table; a listed card is
                                ' added only when its id is missing here. The snapshot is not
                                ' refreshed inside the loop, so repeats within the listing are
                                ' caught by CardNewArray_Unique instead.
                                ReadArray = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")

                                ' Removes pairs of spaces, line feeds, carriage returns and tabs,
                                ' so the single-line markers searched below match whatever the
                                ' page layout is.
                                data_string_table = Replace(Replace(Replace(Replace(data_string_table, "  ", ""), vbLf, ""), vbCr, ""), vbTab, "")

                                string_1_concatenate = "<table cellspacing=""0"" cellpadding=""2"" class=""checklist"">"
                                string_2_concatenate = "</table>"

                                ' Scan_Split1 starts just after the checklist table's opening tag,
                                ' and Result_End_Search1 is the first closing tag after it; every
                                ' card link between them is visited. InStr is 1-based and returns
                                ' 0 when nothing is found.
                                Scan_Split1 = InStr(1, data_string_table, string_1_concatenate, CompareMethod.Text) + Len(string_1_concatenate)
                                Result_End_Search1 = InStr(Scan_Split1, data_string_table, string_2_concatenate, CompareMethod.Text)

                                ' Grid layout is suspended while rows are added and resumed once
                                ' after the loop.
                                Invoke(New deleg6(AddressOf SuspendLayoutDataGrid_Base), True)
                                index_scan_array = 0

                                Do While Scan_Split1 < Result_End_Search1

                                    ' Each link starts out as kept; the checks below may drop it.
                                    card_demi_scan_row = True

                                    '----------------------------------------------------
                                    '
                                    '             Récupération de l'ID défini par Gatherer
                                    '
                                    '----------------------------------------------------

                                    string_1_concatenate = "<a class=""nameLink"" href=""../Card/Details.aspx?multiverseid="
                                    ' Finds the next card link at or after the cursor. When none
                                    ' is left, the loop ends even before Result_End_Search1 is
                                    ' reached.
                                    Scan_Split2 = InStr(Scan_Split1, data_string_table, string_1_concatenate, CompareMethod.Text)

                                    'Security
                                    If Scan_Split2 = 0 Then
                                        Exit Do
                                    End If

                                    ' The link's text ends at its closing anchor tag.
                                    string_2_concatenate = "</a>"

                                    Result_End_Search2 = InStr(Scan_Split2, data_string_table, string_2_concatenate, CompareMethod.Text)

                                    ' Cuts from the end of the href prefix up to the closing
                                    ' anchor, so the text holds the id, the onclick attribute and
                                    ' the name.
                                    Scan_Split2 = Scan_Split2 + Len(string_1_concatenate)
                                    result_value = Result_End_Search2 - Scan_Split2
                                    ' Example: the text 12345" onclick="return
                                    ' CardLinkAction(event, this, 'SameWindow');">Name loses its
                                    ' onclick part, and the split on the quote plus ">" below
                                    ' gives id "12345" and name "Name".
                                    ID_variation_string = Mid(data_string_table, Scan_Split2, result_value)

                                    ID_variation_string = Replace(ID_variation_string, """ onclick=""return CardLinkAction(event, this, 'SameWindow');", "")

                                    CardNewArray_tempo_array = Split(ID_variation_string, """>")

                                    ' card_special_name records which name correction matched. The
                                    ' three corrections run in this order and the last one that
                                    ' reports True wins, so a double-face result overrides flip,
                                    ' which overrides split.
                                    card_special_name = ""

                                    'Correction card names with "ForgeIt" for example, that are abbreviated
                                    NameCorrection_array = CorrectionNameSplitCards(CardNewArray_tempo_array(1))
                                    ' Each correction returns an Object array: element 0 is the
                                    ' corrected name and element 1 tells whether it matched. The
                                    ' double-face correction also gives a face suffix in element
                                    ' 2, and the JSON paths read a second name from element 3.
                                    CardNewArray_tempo_array(1) = NameCorrection_array(0)
                                    If NameCorrection_array(1) = True Then

                                        card_special_name = "split"

                                    End If

                                    NameCorrection_array = CorrectionNameFlippingCards(CardNewArray_tempo_array(1))
                                    CardNewArray_tempo_array(1) = NameCorrection_array(0)
                                    If NameCorrection_array(1) = True Then
                                        card_special_name = "flip"
                                    End If

                                    NameCorrection_array = CorrectionNameDoubleFaceCards(CardNewArray_tempo_array(1))
                                    CardNewArray_tempo_array(1) = NameCorrection_array(0)
                                    If NameCorrection_array(1) = True Then
                                        ' is_special becomes "transform_" followed by element 2;
                                        ' in this HTML path no second row is built for the other
                                        ' face.
                                        card_special_name = "transform_" + NameCorrection_array(2)
                                    End If

                                    '----------------------------------------------------
                                    '
                                    'Ajout des données de base de la carte collectée
                                    '   -> ID
                                    '   -> Name
                                    '   -> Set (et Set_code)
                                    '
                                    '----------------------------------------------------

                                    card_tempRow = MasterBaseDataSet.Tables("card").NewRow
                                    ' The new row is not attached to the table here. Add_Card
                                    ' receives it later, and only if it passes the checks and its
                                    ' id is new.
                                    card_tempRow("id") = CardNewArray_tempo_array(0)
                                    card_tempRow("set") = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer")
                                    card_tempRow("set_code") = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))(code_site)
                                    ' fully_handled False marks the card for the detail phase; the
                                    ' id is the number that followed multiverseid= in the link.
                                    card_tempRow("fully_handled") = False
                                    card_tempRow("is_special") = card_special_name

                                    ' The text before the first " (" is taken as the name, and any
                                    ' part in parentheses is dropped. Example: "Forest (b)" gives
                                    ' "Forest".
                                    InfoTempArray = Split(CardNewArray_tempo_array(1), " (")

                                    ' A name that still contains " // " is kept only the first
                                    ' time it is met. The name goes into Card_NotFound_Array, and
                                    ' later links with the same name are dropped. That array lives
                                    ' for the whole call, so a name met in an earlier edition is
                                    ' also dropped in later ones.
                                    If InStr(InfoTempArray(0), " // ") > 0 Then
                                        If InfoTempArray(0) = "Who // What // When // Where // Why" Then
                                            card_tempRow("name") = "Who/What/When/Where/Why"

                                        Else
                                            If Array.IndexOf(Card_NotFound_Array, InfoTempArray(0)) = -1 Then

                                                ReDim Preserve Card_NotFound_Array(Card_NotFound_Array.Length)
                                                Card_NotFound_Array(Card_NotFound_Array.Length - 1) = InfoTempArray(0)

                                                ' Any "XX" in the name is removed, both here and for
                                                ' plain names.
                                                card_tempRow("name") = Replace(InfoTempArray(0), "XX", "")

                                                card_demi_scan_row = True

                                            Else

                                                ' Repeat of a " // " name already met: the row is
                                                ' dropped, but its name correction above has already
                                                ' run.
                                                card_demi_scan_row = False

                                            End If


                                        End If

                                    Else

                                        card_tempRow("name") = Replace(InfoTempArray(0), "XX", "")

                                        ' Any name containing "rathi Berserker" is written out as
                                        ' the full name.
                                        If InStr(card_tempRow("name"), "rathi Berserker") > 0 Then

                                            card_tempRow("name") = "Aerathi Berserker"

                                        End If

                                    End If

                                    ' For the set named Innistrad, a name with a typographic
                                    ' apostrophe is rewritten with a plain one. The row is forced
                                    ' back to kept, even if the " // " rule had dropped it.
                                    If (InStr(CardNewArray_tempo_array(1), "’") > 0 And MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name") = "Innistrad") Then
                                        card_demi_scan_row = True
                                        card_tempRow("id") = CardNewArray_tempo_array(0)
                                        ' The name comes from the part before " (", with the
                                        ' apostrophe replaced.
                                        card_tempRow("name") = Replace(InfoTempArray(0), "’", "'")
                                        card_tempRow("set") = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer")
                                        card_tempRow("set_code") = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))(code_site)
                                        card_tempRow("fully_handled") = False

                                    End If

                                    ' These two names keep their part in parentheses, which the "
                                    ' (" split above would cut off, and the row is forced back to
                                    ' kept.
                                    If CardNewArray_tempo_array(1) = "Erase (Not the Urza's Legacy One)" Or CardNewArray_tempo_array(1) = "Hazmat Suit (Used)" Then
                                        card_demi_scan_row = True
                                        card_tempRow("id") = CardNewArray_tempo_array(0)
                                        card_tempRow("name") = CardNewArray_tempo_array(1)
                                        card_tempRow("set") = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer")
                                        card_tempRow("set_code") = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))(code_site)
                                        card_tempRow("fully_handled") = False

                                    End If

                                    If card_demi_scan_row = True Then

                                        ' Last filter: SupprimerTokensGatherer gets the name and
                                        ' the id, and its Boolean result decides whether the row
                                        ' is kept.
                                        card_demi_scan_row = SupprimerTokensGatherer(card_tempRow("name"), card_tempRow("id"))

                                    End If

                                    ' When status display is off, or when Etablir_Status throws,
                                    ' status is the text "-1".
                                    If Options_Scan_ShowStatus.Value = True Then
                                        Try
                                            card_tempRow("status") = Etablir_Status(card_tempRow)

                                        Catch ex As Exception
                                            card_tempRow("status") = "-1"

                                        End Try
                                    Else
                                        card_tempRow("status") = "-1"

                                    End If

                                    Dim card_ID_Variation_array As Integer

                                    ' An id already met in this edition's listing is dropped, so
                                    ' the same card is neither added nor detailed twice.
                                    card_ID_Variation_array = Array.IndexOf(CardNewArray_Unique, card_tempRow("id"))

                                    If card_ID_Variation_array = -1 Then
                                        ReDim Preserve CardNewArray_Unique(CardNewArray_Unique.Length)
                                        CardNewArray_Unique(CardNewArray_Unique.Length - 1) = card_tempRow("id")
                                    Else
                                        card_demi_scan_row = False

                                    End If

                                    'Ajoute la carte dans la base
                                    If card_demi_scan_row = True Then

                                        ' index_scan_array counts the cards queued for this
                                        ' edition and later serves as the progress denominator of
                                        ' the detail and image phases. The id is queued even when
                                        ' the card already exists in the table, so existing cards
                                        ' are refreshed as well.
                                        index_scan_array = index_scan_array + 1
                                        ReDim Preserve CardNewArray(CardNewArray.Length)
                                        CardNewArray(CardNewArray.Length - 1) = card_tempRow("id")

                                        'Ajout de la carte dans la base.
                                        If Array.IndexOf(ReadArray, card_tempRow("id")) = -1 Then
                                            ' Add_Card runs on the window's thread and gets the
                                            ' row only when its id is not in the snapshot.
                                            Invoke(New deleg4(AddressOf Me.Add_Card), card_tempRow)

                                        End If

                                    End If

                                    ' Moves the cursor to this link's closing tag, so the next
                                    ' InStr finds the following link.
                                    Scan_Split1 = Result_End_Search2

                                    card_demi_scan_row = False

                                    nbre_card_found = nbre_card_found + 1

                                Loop

                                ' Layout resumes and the base group box is refreshed once for the
                                ' whole listing.
                                Invoke(New deleg6(AddressOf SuspendLayoutDataGrid_Base), False)
                                Invoke(New deleg5(AddressOf Update_GroupBox_Base))

                            ElseIf MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("main_source") = URL_scryfall Then


                                ' JSON branch: only sets named in addon_promos are listed here.
                                ' index_addon_promos is -1 for any other set, and then nothing is
                                ' added.
                                CardNewArray = New String() {}
                                CardNewArray_Unique = New String() {}

                                Dim index_addon_promos As Integer
                                index_addon_promos = Array.IndexOf(Promo_sets_list, MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer"))

                                nbre_card_found = 0
                                card_demi_scan_row = False

                                ' Snapshot of the ids already in the table, used as in the HTML
                                ' branch to avoid adding existing cards again.
                                ReadArray = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")

                                Invoke(New deleg6(AddressOf SuspendLayoutDataGrid_Base), True)
                                index_scan_array = 0

                                'Traitement des promos à part
                                If index_addon_promos > -1 Then

                                    Dim infos_promo_array, Setcode_scryfall_main_set_array As String()

                                    ' setcode_scryfall_list is a comma-separated list. The loop
                                    ' starts at element 1, so element 0 is never fetched.
                                    infos_promo_array = Split(MasterBaseDataSet.Tables("addon_promos").Rows(index_addon_promos)("setcode_scryfall_list"), ",")

                                    For index_diff = 1 To infos_promo_array.Length - 1

                                        ' InStr returns 0 when the text is absent, and Nothing for
                                        ' an Integer is 0, so "<> Nothing" here means the text was
                                        ' found.
                                        If InStr(infos_promo_array(index_diff), "*[") <> Nothing Then
                                            Setcode_scryfall_main_set_array = Split(infos_promo_array(index_diff), "*[")
                                            Setcode_scryfall_main_set = Trim(Setcode_scryfall_main_set_array(0))
                                            Setcode_scryfall_main_set_expansion = Trim(Replace(Setcode_scryfall_main_set_array(1), "]*", ""))

                                            ' An entry of the form AAA*[BBB]* gives main set AAA
                                            ' and expansion BBB, and the placeholder in
                                            ' URL_scryfall_set becomes "aaa+BBB". A plain entry is
                                            ' only lower-cased.
                                            String_URL_Card_source_code_scry_setcode = Replace(URL_scryfall_set, "[scryfall_setcode]", LCase(Setcode_scryfall_main_set) + "+" + Setcode_scryfall_main_set_expansion)
                                        Else
                                            String_URL_Card_source_code_scry_setcode = Replace(URL_scryfall_set, "[scryfall_setcode]", LCase(infos_promo_array(index_diff)))
                                        End If

                                        ' Each list entry is paged on its own, so
                                        ' data_string_table starts empty for each.
                                        data_string_table = ""

                                        Do

                                            Result_detail_value = ""
                                            ' CodeSourceSpecial fetches the page text; its second
                                            ' argument is only the progress label.
                                            Result_detail_value = CodeSourceSpecial(String_URL_Card_source_code_scry_setcode, Lbl_LT(4, 17) + ": " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name") + " (" + infos_promo_array(index_diff) + ")")

                                            ' Scryfall_delay pauses the thread after each request,
                                            ' spacing out the calls.
                                            System.Threading.Thread.Sleep(Scryfall_delay)

                                            If InStr(Result_detail_value, """has_more"":true") <> Nothing Then

                                                string_1_concatenate = """next_page"":"""
                                                string_2_concatenate = ""","

                                                Scan_Split1 = InStr(1, Result_detail_value, string_1_concatenate, CompareMethod.Text) + Len(string_1_concatenate)
                                                Result_End_Search1 = InStr(Scan_Split1, Result_detail_value, string_2_concatenate, CompareMethod.Text)

                                                result_value = Result_End_Search1 - Scan_Split1


                                                String_URL_Card_source_code_scry_setcode = Replace(Mid(Result_detail_value, Scan_Split1, result_value), "\u0026", "&")

                                                ' Length = Nothing compares against 0, so this is
                                                ' the first page: it is kept whole except for the
                                                ' closing marker. Each later middle page loses both
                                                ' markers and is appended after the joined text is
                                                ' shortened by the closing marker's length.
                                                If data_string_table.Length = Nothing Then
                                                    data_string_table = Replace(Result_detail_value, String_data_reference_end, "")
                                                Else
                                                    data_string_table = Mid(data_string_table, 1, data_string_table.Length - String_data_reference_end.Length) + Replace(Replace(Result_detail_value, String_data_reference_start, ""), String_data_reference_end, "")

                                                End If

                                            Else
                                                ' The last page is appended as received, so the
                                                ' first closing marker left in the joined text
                                                ' belongs to the last page, and parsing covers every
                                                ' page.
                                                data_string_table = data_string_table + Result_detail_value
                                                Exit Do
                                            End If

                                        Loop While True

                                        ' An empty result skips parsing. The closing marker is
                                        ' appended once more, so Result_End_Search1 is found even
                                        ' if the last page lacked it.
                                        If Not String.IsNullOrEmpty(data_string_table) Then

                                            data_string_table = data_string_table + String_data_reference_end

                                            string_1_concatenate = String_data_reference_start
                                            string_2_concatenate = String_data_reference_end

                                            ' Bounds of the card data run from the first "data":[
                                            ' to the first closing marker. Each iteration reads
                                            ' one card and moves Scan_Split1 forward.
                                            Scan_Split1 = InStr(1, data_string_table, string_1_concatenate, CompareMethod.Text)
                                            Result_End_Search1 = InStr(1, data_string_table, string_2_concatenate, CompareMethod.Text)

                                            Do While Scan_Split1 < Result_End_Search1

                                                ' card_tempRow is the card or its front face;
                                                ' card_tempRow_cmplt is filled only when the name
                                                ' shows a second face.
                                                Dim card_tempRow_cmplt As DataRow
                                                card_tempRow = MasterBaseDataSet.Tables("card").NewRow
                                                card_tempRow_cmplt = MasterBaseDataSet.Tables("card").NewRow

                                                ' Each key is searched from the cursor Scan_Split1
                                                ' and cut up to the next delimiter.
                                                string_1_concatenate = """multiverse_ids"":"
                                                string_2_concatenate = ","
                                                Scan_Split2 = InStr(Scan_Split1, data_string_table, string_1_concatenate, CompareMethod.Text)

                                                'Security.
                                                If Scan_Split2 = Nothing Then
                                                    ' No multiverse_ids key after the cursor ends the
                                                    ' card loop.
                                                    Exit Do
                                                End If
                                                Result_End_Search2 = InStr(Scan_Split2, data_string_table, string_2_concatenate, CompareMethod.Text)
                                                Scan_Split2 = Scan_Split2 + Len(string_1_concatenate)
                                                result_value = Result_End_Search2 - Scan_Split2
                                                ' multiverse_ids is read up to the first comma, with
                                                ' brackets removed, so only the first id is kept.
                                                ' Example: [111,222] gives "111", and [] gives an
                                                ' empty string, which later selects an SF- id.
                                                Result_multiverse_ids = ""
                                                If result_value > 0 Then

                                                    Result_multiverse_ids = Replace(Replace(Mid(data_string_table, Scan_Split2, result_value), "[", ""), "]", "")
                                                End If

                                                ' The name is cut between "name":" and the next
                                                ' quote-comma.
                                                string_1_concatenate = """name"":"""
                                                string_2_concatenate = ""","
                                                Scan_Split2 = InStr(Scan_Split1, data_string_table, string_1_concatenate, CompareMethod.Text)
                                                Result_End_Search2 = InStr(Scan_Split2, data_string_table, string_2_concatenate, CompareMethod.Text)
                                                Scan_Split2 = Scan_Split2 + Len(string_1_concatenate)
                                                result_value = Result_End_Search2 - Scan_Split2
                                                card_tempRow("name") = Mid(data_string_table, Scan_Split2, result_value)
                                                ' The JSON &, HTML & and apostrophe escapes are
                                                ' replaced and the result is trimmed before the name
                                                ' corrections run.
                                                card_tempRow("name") = Trim(Replace(Replace(Replace(CStr(card_tempRow("name")), "\u0026", "&"), "&amp;", "&"), "&#39;", "'"))

                                                card_special_name = ""
                                                'Correction card names with "ForgeIt" for example, that are abbreviated

                                                NameCorrection_array = CorrectionNameSplitCards(card_tempRow("name"))
                                                ' Same correction chain as in the HTML path, with
                                                ' the last correction that matches deciding
                                                ' is_special.
                                                card_tempRow("name") = NameCorrection_array(0)

                                                If NameCorrection_array(1) = True Then
                                                    card_special_name = "split"
                                                End If

                                                NameCorrection_array = CorrectionNameFlippingCards(card_tempRow("name"))
                                                card_tempRow("name") = NameCorrection_array(0)
                                                If NameCorrection_array(1) = True Then
                                                    card_special_name = "flip"
                                                End If

                                                NameCorrection_array = CorrectionNameDoubleFaceCards(card_tempRow("name"))
                                                card_tempRow("name") = NameCorrection_array(0)
                                                If NameCorrection_array(1) = True Then
                                                    card_special_name = "transform_" + NameCorrection_array(2)
                                                    ' For a double-faced match, element 3 supplies the
                                                    ' second face's name for the back row.
                                                    card_tempRow_cmplt("name") = NameCorrection_array(3)
                                                End If


                                                ' A " // " still present after the corrections,
                                                ' except on split cards, is treated as two faces.
                                                ' Example: "Front // Back" gives front name "Front"
                                                ' and a back row named "Back", with is_special
                                                ' "transform_a".
                                                If InStr(card_tempRow("name"), " // ") > 0 And (card_special_name <> "split") Then
                                                    card_special_name = "transform_a"
                                                    InfoTempArray7 = Split(card_tempRow("name"), " // ")
                                                    card_tempRow("name") = InfoTempArray7(0)
                                                    card_tempRow_cmplt("name") = InfoTempArray7(1)

                                                End If

                                                ' is_special is fixed here, before the number and
                                                ' the id are built, because both depend on it.
                                                card_tempRow("is_special") = card_special_name

                                                string_1_concatenate = """collector_number"":"""
                                                string_2_concatenate = ""","
                                                Scan_Split2 = InStr(Scan_Split1, data_string_table, string_1_concatenate, CompareMethod.Text)
                                                Result_End_Search2 = InStr(Scan_Split2, data_string_table, string_2_concatenate, CompareMethod.Text)
                                                Scan_Split2 = Scan_Split2 + Len(string_1_concatenate)
                                                result_value = Result_End_Search2 - Scan_Split2
                                                ' Every "a" is removed from the collector number, so
                                                ' "12a" becomes "12". Split cards keep the raw
                                                ' value, and "transform_b" rows have "bs" swapped
                                                ' for "sb".
                                                card_tempRow("number") = Replace(Mid(data_string_table, Scan_Split2, result_value), "a", "")

                                                If card_tempRow("is_special") = "split" Then
                                                    card_tempRow("number") = Mid(data_string_table, Scan_Split2, result_value)

                                                ElseIf card_tempRow("is_special") = "transform_b" Then
                                                    card_tempRow("number") = Replace(card_tempRow("number"), "bs", "sb")

                                                End If

                                                ' number_int is the numeric form from
                                                ' numberToInteger and is recomputed whenever number
                                                ' changes.
                                                card_tempRow("number_int") = numberToInteger(card_tempRow("number"))

                                                ' Id choice: the first multiverse id when there is
                                                ' one; otherwise "SF-", then the list entry's set
                                                ' code, taking the part before "*[" when present,
                                                ' then "_" and the number. Example: entry "XYZ" and
                                                ' number "7" give "SF-XYZ_7".
                                                If Not String.IsNullOrEmpty(Result_multiverse_ids) Then
                                                    card_tempRow("id") = Result_multiverse_ids
                                                ElseIf InStr(infos_promo_array(index_diff), "*[") <> Nothing Then
                                                    InfoTempArray = Split(infos_promo_array(index_diff), "*[")
                                                    card_tempRow("id") = "SF-" + Trim(InfoTempArray(0)) + "_" + Trim(card_tempRow("number"))
                                                Else
                                                    card_tempRow("id") = "SF-" + Trim(infos_promo_array(index_diff)) + "_" + Trim(card_tempRow("number"))

                                                End If

                                                ' Set name and code come from the selected edition,
                                                ' not from the list entry, so promos fetched from
                                                ' several entries all land in one set.
                                                card_tempRow("set") = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer")
                                                card_tempRow("set_code") = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))(code_site)
                                                card_tempRow("fully_handled") = False

                                                If Options_Scan_ShowStatus.Value = True Then
                                                    card_tempRow("status") = Etablir_Status(card_tempRow)
                                                Else
                                                    card_tempRow("status") = "-1"

                                                End If


                                                ' A two-faced card becomes two rows that point at
                                                ' each other. Example: id "SF-XYZ_7" with number "7"
                                                ' gives a front with id "SF-XYZ_7a", number "7a" and
                                                ' back_id "SF-XYZ_7b", and a back with id
                                                ' "SF-XYZ_7b", number "7b" and back_id "SF-XYZ_7a".
                                                If card_tempRow("is_special") = "transform_a" Then

                                                    card_tempRow_cmplt("number") = card_tempRow("number") + "b"
                                                    card_tempRow_cmplt("number_int") = numberToInteger(card_tempRow_cmplt("number"))
                                                    card_tempRow_cmplt("back_id") = card_tempRow("id") + "a"
                                                    card_tempRow_cmplt("id") = card_tempRow("id") + "b"
                                                    card_tempRow_cmplt("set") = card_tempRow("set")
                                                    card_tempRow_cmplt("set_code") = card_tempRow("set_code")
                                                    card_tempRow_cmplt("is_special") = "transform_b"
                                                    card_tempRow_cmplt("fully_handled") = False

                                                    ' Set before the front id gets its "a", which is why
                                                    ' it reads the id plus "b".
                                                    card_tempRow("back_id") = card_tempRow("id") + "b"

                                                    card_tempRow("number") = card_tempRow("number") + "a"
                                                    card_tempRow("number_int") = numberToInteger(card_tempRow("number"))
                                                    card_tempRow("id") = card_tempRow("id") + "a"


                                                    ' Status is recomputed for both rows, because their
                                                    ' ids and numbers have just changed.
                                                    If Options_Scan_ShowStatus.Value = True Then
                                                        card_tempRow_cmplt("status") = Etablir_Status(card_tempRow_cmplt)
                                                    Else
                                                        card_tempRow_cmplt("status") = "-1"
                                                    End If

                                                    If Options_Scan_ShowStatus.Value = True Then
                                                        card_tempRow("status") = Etablir_Status(card_tempRow)
                                                    Else
                                                        card_tempRow("status") = "-1"
                                                    End If

                                                End If


                                                ' A few hard-coded ids and back_ids are rewritten to
                                                ' other collector numbers before the duplicate
                                                ' check, so the rewritten value is what gets stored
                                                ' and compared.
                                                If card_tempRow("id") = "SF-PEMN_28sb" Then
                                                    card_tempRow("id") = "SF-PEMN_15sb"
                                                End If

                                                ' back_id stays DBNull on rows that are not part of
                                                ' a two-faced pair, hence the IsDBNull guard before
                                                ' each comparison.
                                                If Not IsDBNull(card_tempRow("back_id")) Then

                                                    If card_tempRow("back_id") = "SF-PEMN_28sb" Then
                                                        card_tempRow("back_id") = "SF-PEMN_15sb"
                                                    ElseIf card_tempRow("back_id") = "SF-PEMN_28sa" Then
                                                        card_tempRow("back_id") = "SF-PEMN_15sa"
                                                    End If
                                                End If

                                                If card_tempRow("id") = "SF-PEMN_204sb" Then
                                                    card_tempRow("id") = "SF-PEMN_130sb"
                                                End If

                                                If Not IsDBNull(card_tempRow("back_id")) Then

                                                    If card_tempRow("back_id") = "SF-PEMN_204sb" Then
                                                        card_tempRow("back_id") = "SF-PEMN_130sb"
                                                    ElseIf card_tempRow("back_id") = "SF-PEMN_204sa" Then
                                                        card_tempRow("back_id") = "SF-PEMN_130sa"
                                                    End If
                                                End If


                                                ' CardNewArray is checked so that an id reached
                                                ' through two list entries is queued only once.
                                                If Array.IndexOf(CardNewArray, card_tempRow("id")) = -1 Then

                                                    index_scan_array = index_scan_array + 1
                                                    ReDim Preserve CardNewArray(CardNewArray.Length)
                                                    CardNewArray(CardNewArray.Length - 1) = card_tempRow("id")

                                                    ' nbre_card_found counts only the rows actually
                                                    ' added to the table.
                                                    If Array.IndexOf(ReadArray, card_tempRow("id")) = -1 Then
                                                        nbre_card_found = nbre_card_found + 1
                                                        Invoke(New deleg4(AddressOf Me.Add_Card), card_tempRow)

                                                    End If

                                                    ' The back face is queued and added only together
                                                    ' with a newly queued front, and only if its id is
                                                    ' not queued yet.
                                                    If Not IsDBNull(card_tempRow("back_id")) Then
                                                        If Array.IndexOf(CardNewArray, card_tempRow("back_id")) = -1 Then

                                                            index_scan_array = index_scan_array + 1
                                                            ReDim Preserve CardNewArray(CardNewArray.Length)
                                                            CardNewArray(CardNewArray.Length - 1) = card_tempRow_cmplt("id")

                                                            'Ajout de la carte dans la base.
                                                            If Array.IndexOf(ReadArray, card_tempRow_cmplt("id")) = -1 Then
                                                                Invoke(New deleg4(AddressOf Me.Add_Card), card_tempRow_cmplt)

                                                            End If

                                                        End If
                                                    End If

                                                End If

                                                ' Parsing resumes after this card's
                                                ' collector_number, and the next iteration looks for
                                                ' the following multiverse_ids key.
                                                Scan_Split1 = Result_End_Search2

                                            Loop

                                        End If

                                    Next

                                    ' Numbers the printings of a name within this set; single
                                    ' quotes in the code are doubled for the filter literal. In
                                    ' Select order, the first row of a name with no variation gets
                                    ' 1, and each later row with that name gets 2, 3 and so on.
                                    ' Example: three "Forest" rows get 1, 2 and 3, and when the
                                    ' outer loop reaches the second one, it is skipped as already
                                    ' set. A name printed once stays DBNull.
                                    variation_data_set = MasterBaseDataSet.Tables("card").Select("(set_code = '" + Replace(CStr(MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))(code_site)), "'", "''") + "')")

                                    For index1 = 0 To variation_data_set.Count - 1

                                        If IsDBNull(variation_data_set(index1)("variation")) Then

                                            variation_ok_high = 1

                                            For index2 = index1 + 1 To variation_data_set.Count - 1

                                                If variation_data_set(index2)("name") = variation_data_set(index1)("name") Then

                                                    variation_data_set(index1)("variation") = 1

                                                    variation_ok_high = variation_ok_high + 1

                                                    variation_data_set(index2)("variation") = variation_ok_high

                                                End If

                                            Next

                                        End If

                                    Next

                                End If

                                ' Layout resumes and the group box is refreshed, even when the set
                                ' was not a promo set and nothing was added.
                                Invoke(New deleg6(AddressOf SuspendLayoutDataGrid_Base), False)
                                Invoke(New deleg5(AddressOf Update_GroupBox_Base))

                            End If

                        Else

                            ' Tokens-only mode: the lists start empty, and ReadArray is taken so
                            ' the token pass can test for existing ids.
                            ReDim CardNewArray(-1)
                            ReDim CardNewArray_Unique(-1)

                            index_scan_array = 0

                            ReadArray = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")

                        End If

                        ' Token pass, for Options_HandleTokens 1 or 2, logged with its own label.
                        If (Options_HandleTokens.Value = 1 Or Options_HandleTokens.Value = 2) Then

                            Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 18) + " " + MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name"))

                            '----------------------------------------------------
                            '
                            '             Scan pour TOKENS supp
                            '               -> Création lien recherche du set
                            '
                            '----------------------------------------------------

                            token_set_code = "t" + LCase(MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("code_official"))
                            ' The token list code is always built from code_official, lower-cased
                            ' with "t" in front, whatever code_site says. Example: "ABC" becomes
                            ' "tabc".
                            String_URL_Card_source_code_scry_setcode = Replace(URL_scryfall_set, "[scryfall_setcode]", token_set_code)


                            '----------------------------------------------------
                            '
                            '    Scan pour TOKENS supp
                            '           -> Collecte de la source code
                            '           -> Ajout des cartes
                            '
                            '----------------------------------------------------

                            data_string_table = ""

                            Do

                                result_Detail_Name = ""
                                ' Paging works as in the promo branch, but uses CodeSourceDirect.
                                result_Detail_Name = CodeSourceDirect(String_URL_Card_source_code_scry_setcode)

                                System.Threading.Thread.Sleep(Scryfall_delay)

                                ' The text "!! NOT FOUND !!" is treated as a failed fetch: it
                                ' empties the joined text and ends paging, so a set without a
                                ' token list adds nothing.
                                If result_Detail_Name <> "!! NOT FOUND !!" Then

                                    If InStr(result_Detail_Name, """has_more"":true") <> Nothing Then

                                        string_1_concatenate = """next_page"":"""
                                        string_2_concatenate = ""","
                                        Scan_Split1 = InStr(1, result_Detail_Name, string_1_concatenate, CompareMethod.Text) + Len(string_1_concatenate)
                                        Result_End_Search1 = InStr(Scan_Split1, result_Detail_Name, string_2_concatenate, CompareMethod.Text)

                                        result_value = Result_End_Search1 - Scan_Split1

                                        String_URL_Card_source_code_scry_setcode = Replace(Mid(result_Detail_Name, Scan_Split1, result_value), "\u0026", "&")

                                        ' Same stitching as for the promo lists: the first page
                                        ' loses its closing marker, middle pages lose both
                                        ' markers, and the last page is appended as received.
                                        If data_string_table.Length = Nothing Then
                                            data_string_table = Replace(result_Detail_Name, String_data_reference_end, "")
                                        Else
                                            data_string_table = Mid(data_string_table, 1, data_string_table.Length - String_data_reference_end.Length) + Replace(Replace(result_Detail_Name, String_data_reference_start, ""), String_data_reference_end, "")

                                        End If

                                    Else
                                        data_string_table = data_string_table + result_Detail_Name
                                        Exit Do
                                    End If

                                Else
                                    data_string_table = ""
                                    Exit Do
                                End If

                            Loop While True

                            If Not String.IsNullOrEmpty(data_string_table) Then

                                data_string_table = data_string_table + String_data_reference_end

                                string_1_concatenate = String_data_reference_start
                                string_2_concatenate = String_data_reference_end
                                Scan_Split1 = InStr(1, data_string_table, string_1_concatenate, CompareMethod.Text)
                                Result_End_Search1 = InStr(1, data_string_table, string_2_concatenate, CompareMethod.Text)
                                ' Same bounds as the promo parsing: from the first opening marker
                                ' to the first closing marker.
                                Do While Scan_Split1 < Result_End_Search1

                                    card_tempRow = MasterBaseDataSet.Tables("card").NewRow
                                    Dim card_tempRow_cmplt As DataRow
                                    card_tempRow_cmplt = MasterBaseDataSet.Tables("card").NewRow

                                    string_1_concatenate = """name"":"""
                                    string_2_concatenate = ""","
                                    Scan_Split2 = InStr(Scan_Split1, data_string_table, string_1_concatenate, CompareMethod.Text)

                                    'Security.
                                    If Scan_Split2 = Nothing Then
                                        ' No "name" key left after the cursor ends the token loop.
                                        Exit Do
                                    End If

                                    Result_End_Search2 = InStr(Scan_Split2, data_string_table, string_2_concatenate, CompareMethod.Text)
                                    Scan_Split2 = Scan_Split2 + Len(string_1_concatenate)
                                    result_value = Result_End_Search2 - Scan_Split2
                                    ' Every "Token" is removed from the name and a single " Token"
                                    ' suffix is added, then "Emblem Token" becomes "Emblem".
                                    ' Example: "Soldier" becomes "Soldier Token", and "X Emblem"
                                    ' comes back as "X Emblem".
                                    card_tempRow("name") = Trim(Replace(Mid(data_string_table, Scan_Split2, result_value), "Token", "")) + " Token" 'nom card

                                    card_tempRow("name") = Replace(card_tempRow("name"), "Emblem Token", "Emblem")

                                    string_1_concatenate = """type_line"":"""
                                    string_2_concatenate = ""","
                                    Scan_Split2 = InStr(Scan_Split1, data_string_table, string_1_concatenate, CompareMethod.Text)

                                    'Security
                                    If Scan_Split2 = Nothing Then
                                        ' A token without a type_line ends the loop, since the
                                        ' type decides below whether it is kept.
                                        Exit Do
                                    End If

                                    Result_End_Search2 = InStr(Scan_Split2, data_string_table, string_2_concatenate, CompareMethod.Text)
                                    Scan_Split2 = Scan_Split2 + Len(string_1_concatenate)
                                    result_value = Result_End_Search2 - Scan_Split2
                                    ' type_line is kept whole, and the check below keeps only
                                    ' token and emblem entries.
                                    card_tempRow("type") = Mid(data_string_table, Scan_Split2, result_value)

                                    card_special_name = ""

                                    ' Only the flip and double-face corrections run on tokens. The
                                    ' split correction is not called, so card_special_name is
                                    ' never "split" here.
                                    NameCorrection_array = CorrectionNameFlippingCards(card_tempRow("name"))
                                    card_tempRow("name") = NameCorrection_array(0)
                                    If NameCorrection_array(1) = True Then
                                        card_special_name = "flip"
                                    End If

                                    NameCorrection_array = CorrectionNameDoubleFaceCards(card_tempRow("name"))
                                    card_tempRow("name") = NameCorrection_array(0)
                                    If NameCorrection_array(1) = True Then
                                        card_special_name = "transform_" + NameCorrection_array(2)
                                        card_tempRow_cmplt("name") = NameCorrection_array(3)
                                    End If

                                    ' A remaining " // " splits both the name and the type into
                                    ' front and back, and each face gets the same Token and Emblem
                                    ' normalisation as above.
                                    If InStr(card_tempRow("name"), " // ") > 0 And (card_special_name <> "split") Then
                                        card_special_name = "transform_a"
                                        InfoTempArray7 = Split(card_tempRow("name"), " // ")
                                        card_tempRow("name") = InfoTempArray7(0)
                                        card_tempRow_cmplt("name") = InfoTempArray7(1)
                                        card_tempRow("name") = Trim(Replace(card_tempRow("name"), "Token", "")) + " Token"
                                        card_tempRow("name") = Replace(card_tempRow("name"), "Emblem Token", "Emblem")

                                        card_tempRow_cmplt("name") = Trim(Replace(card_tempRow_cmplt("name"), "Token", "")) + " Token"
                                        card_tempRow_cmplt("name") = Replace(card_tempRow_cmplt("name"), "Emblem Token", "Emblem")

                                        InfoTempArray7 = Split(card_tempRow("type"), " // ")
                                        card_tempRow("type") = InfoTempArray7(0)
                                        card_tempRow_cmplt("type") = InfoTempArray7(1)

                                    End If

                                    card_tempRow("is_special") = card_special_name

                                    string_1_concatenate = """collector_number"":"""
                                    string_2_concatenate = ""","
                                    Scan_Split2 = InStr(Scan_Split1, data_string_table, string_1_concatenate, CompareMethod.Text)
                                    Result_End_Search2 = InStr(Scan_Split2, data_string_table, string_2_concatenate, CompareMethod.Text)
                                    Scan_Split2 = Scan_Split2 + Len(string_1_concatenate)
                                    result_value = Result_End_Search2 - Scan_Split2
                                    ' Every "a" is removed from the collector number, as for
                                    ' cards.
                                    card_tempRow("number") = Replace(Mid(data_string_table, Scan_Split2, result_value), "a", "")

                                    If card_tempRow("is_special") = "split" Then
                                        card_tempRow("number") = Mid(data_string_table, Scan_Split2, result_value)

                                    End If

                                    card_tempRow("number_int") = numberToInteger(card_tempRow("number"))

                                    ' The token id uses the upper-cased token code and the bare
                                    ' number, e.g. "SF-TABC_3". The number gets its "K" prefix
                                    ' only afterwards, so ids carry no K while number does.
                                    card_tempRow("id") = "SF-" + UCase(token_set_code) + "_" + Trim(card_tempRow("number"))

                                    card_tempRow("set") = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("name_gatherer")
                                    card_tempRow("set_code") = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))(code_site)
                                    card_tempRow("fully_handled") = False

                                    ' The "K" prefix keeps tokens apart from cards in number, and
                                    ' the token variation filter below selects rows whose number
                                    ' is LIKE 'K*'.
                                    card_tempRow("number") = "K" + card_tempRow("number")
                                    card_tempRow("number_int") = numberToInteger(card_tempRow("number"))

                                    If Options_Scan_ShowStatus.Value = True Then
                                        card_tempRow("status") = Etablir_Status(card_tempRow)
                                    Else
                                        card_tempRow("status") = "-1"

                                    End If

                                    ' Same pairing as for promo cards. Example: "SF-TABC_3"
                                    ' becomes "SF-TABC_3a" with number "K3a", and its back is
                                    ' "SF-TABC_3b" with number "K3b".
                                    If card_tempRow("is_special") = "transform_a" Then

                                        card_tempRow_cmplt("number") = card_tempRow("number") + "b"
                                        card_tempRow_cmplt("number_int") = numberToInteger(card_tempRow_cmplt("number"))
                                        card_tempRow_cmplt("back_id") = card_tempRow("id") + "a"
                                        card_tempRow_cmplt("id") = card_tempRow("id") + "b"
                                        card_tempRow_cmplt("set") = card_tempRow("set")
                                        card_tempRow_cmplt("set_code") = card_tempRow("set_code")
                                        card_tempRow_cmplt("is_special") = "transform_b"
                                        card_tempRow_cmplt("fully_handled") = False

                                        card_tempRow("back_id") = card_tempRow("id") + "b"

                                        card_tempRow("number") = card_tempRow("number") + "a"
                                        card_tempRow("number_int") = numberToInteger(card_tempRow("number"))
                                        card_tempRow("id") = card_tempRow("id") + "a"


                                        If Options_Scan_ShowStatus.Value = True Then
                                            card_tempRow_cmplt("status") = Etablir_Status(card_tempRow_cmplt)
                                        Else
                                            card_tempRow_cmplt("status") = "-1"

                                        End If

                                        If Options_Scan_ShowStatus.Value = True Then
                                            card_tempRow("status") = Etablir_Status(card_tempRow)
                                        Else
                                            card_tempRow("status") = "-1"

                                        End If

                                    End If

                                    ' InStr returns a position, and Or on two Integers is non-zero
                                    ' when either is found, so only entries whose type mentions
                                    ' token or emblem, in any case, are queued. Unlike the promo
                                    ' pass, ids are not checked against CardNewArray before
                                    ' queuing.
                                    If InStr(LCase(card_tempRow("type")), "token") Or InStr(LCase(card_tempRow("type")), "emblem") Then


                                        index_scan_array = index_scan_array + 1
                                        ReDim Preserve CardNewArray(CardNewArray.Length)
                                        CardNewArray(CardNewArray.Length - 1) = card_tempRow("id")

                                        'Ajout de la carte dans la base.
                                        If Array.IndexOf(ReadArray, card_tempRow("id")) = -1 Then
                                            ' A token already in the table is queued but not added
                                            ' again.
                                            Invoke(New deleg4(AddressOf Me.Add_Card), card_tempRow)
                                        End If

                                        ' The back face is queued and added right after its front.
                                        If Not IsDBNull(card_tempRow("back_id")) Then

                                            index_scan_array = index_scan_array + 1
                                            ReDim Preserve CardNewArray(CardNewArray.Length)
                                            CardNewArray(CardNewArray.Length - 1) = card_tempRow_cmplt("id")

                                            'Ajout de la carte dans la base.
                                            If Array.IndexOf(ReadArray, card_tempRow_cmplt("id")) = -1 Then
                                                Invoke(New deleg4(AddressOf Me.Add_Card), card_tempRow_cmplt)
                                            End If

                                        End If

                                    End If

                                    Scan_Split1 = Result_End_Search2

                                Loop

                            End If

                            ' Same variation numbering as for the cards, limited to this set's
                            ' rows whose number starts with "K".
                            variation_data_set = MasterBaseDataSet.Tables("card").Select("(set_code = '" + Replace(CStr(MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))(code_site)), "'", "''") + "' AND number LIKE 'K*')")

                            For index1 = 0 To variation_data_set.Count - 1

                                If IsDBNull(variation_data_set(index1)("variation")) Then

                                    variation_ok_high = 1

                                    For index2 = index1 + 1 To variation_data_set.Count - 1

                                        If variation_data_set(index2)("name") = variation_data_set(index1)("name") Then

                                            variation_data_set(index1)("variation") = 1

                                            variation_ok_high = variation_ok_high + 1

                                            variation_data_set(index2)("variation") = variation_ok_high

                                        End If

                                    Next

                                End If

                            Next

                        End If

                    End If


                    '----------------------------------------------------
                    '
                    '          MAJ SET (fully handled ou pas) - Necessaire que pour le full scan
                    '
                    '----------------------------------------------------
                    If nbre_tache = 2 Or nbre_tache = 4 Then

                        ' Detail phase for tasks 2 and 4: every id queued in CardNewArray is
                        ' completed from remote pages, and count_Total_Cards_Treated drives the
                        ' handled label and the progress bar.
                        count_Total_Cards_Treated = 0

                        ' Kept for the branch test below. Ids starting with "SF-" always take the
                        ' first branch, so the HTML detail path handles every other id.
                        String_Editions_old_link = MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("main_source")

                        ' Fresh id snapshot that includes the rows added by the list passes; an
                        ' id's position here is used as its row index in the card table.
                        ReadArray = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")

                        ReadArray4 = New String() {}

                        ' Set names in set-table row order, so the index of a match is a row of
                        ' the set table.
                        ReadArray4 = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")

                        Lang_to_treat_entry_dispo = False

                        ' Index 0 of LangueDispo_ToDownload is never tested; any other enabled
                        ' entry turns on the per-language searches below.
                        For project_langue_index = 1 To LangueDispo_ToDownload.Length - 1

                            'Pour determiner si le programme utilisera la DS pour traiter le set ou pas 
                            If LangueDispo_ToDownload(project_langue_index) = True Then
                                Lang_to_treat_entry_dispo = True
                            End If

                        Next

                        ' The label shows how many ids are queued for this edition.
                        Invoke(New deleg7(AddressOf Update_Lbl_Data_Number), index_scan_array)

                        ' The bound is read once, so ids appended to CardNewArray by the variation
                        ' code below are not detailed again here. They are written as
                        ' fully_handled and still get images in the image phase.
                        count_Total_Add_Variation_remaining_Source_Code = CardNewArray.Length

                        'Loop pour chaque CARD de l'EDITION sélectionnée.
                        For index1 = 0 To count_Total_Add_Variation_remaining_Source_Code - 1

                            ' Row index of the queued card, taken from the snapshot above.
                            variation_stored_value = Array.IndexOf(ReadArray, CardNewArray(index1))

                            not_on_gatherer = True

                            If worker.CancellationPending = True Then

                                e.Cancel = True

                            Else

                                'Pour déterminer si la carte doit être sautée car elle a déjà été traitée.
                                If Options_Entry_Overwrite.Value = True Then

                                    ' Not binds more loosely than =, so this reads Not
                                    ' (IsDBNull(type) = True). With Options_Entry_Overwrite on, a
                                    ' card whose type is already filled is skipped, and a skipped
                                    ' card still counts as treated below.
                                    If Not IsDBNull(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("type")) = True Then
                                        not_on_gatherer = False
                                    End If

                                End If

                                If not_on_gatherer = True Then

                                    ' Logs the card's set code and name before its fetches start.
                                    Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 13) + " [" + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("set_code") + "] " + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("name"))


                                    ' fully_handled_card stops the HTML branch from running after
                                    ' the JSON branch, and setting default_lang True sends the
                                    ' card back to the JSON branch, looked up by its id.
                                    fully_handled_card = False
                                    default_lang = False

                                    '----------------------------------------------------
                                    '
                                    '   Collecte des infos de la carte
                                    '
                                    '----------------------------------------------------


                                    Do While True

                                        ' The loop body runs once, or twice when the HTML detail
                                        ' page was not found. Ids starting with "SF-", and any id
                                        ' after that fallback, take the JSON branch.
                                        If MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("id").StartsWith("SF-") Or default_lang = True Then

                                            fully_handled_card = True

                                            card_tempRow = MasterBaseDataSet.Tables("card").NewRow
                                            ' Initialize_RowData fills a new, unattached row from
                                            ' the stored row; the stored row is replaced only by
                                            ' Update_DataSetRow at the end.
                                            card_tempRow = Initialize_RowData(card_tempRow, variation_stored_value)

                                            String_URL_Card_source_code_from_Scryfall_by_langue = ""

                                            ' ReDim without Preserve leaves every language slot as
                                            ' Nothing, so languages that are not found stay blank
                                            ' and are skipped when the data is applied.
                                            ReDim LangueFoundOnScryfall_Source_Code(LangueDispo_ToDownload.Length - 1)

                                            If default_lang = False Then
                                                Dim set_card_id_array As String()
                                                ' Example: the id "SF-XYZ_15b" gives set code "XYZ"
                                                ' and entry "15b", and the entry is then turned into
                                                ' "15a".
                                                set_card_id_array = Split(Replace(CStr(card_tempRow("id")), "SF-", ""), "_")
                                                card_id_gatherer = set_card_id_array(0)
                                                CardID_entry = set_card_id_array(1)

                                                If CardID_entry.EndsWith("b") Then
                                                    CardID_entry = Mid(CardID_entry, 1, CardID_entry.Length - 1) + "a"
                                                End If
                                            End If

                                            If card_tempRow("is_special") <> "flip" Then

                                                If default_lang = True Then
                                                    ' Fallback path: the card is fetched by its id
                                                    ' through URL_scryfall_card_by_id.
                                                    data_string_card = CodeSourceDirect(Replace(URL_scryfall_card_by_id, "[card_id]", card_tempRow("id")))

                                                    If Lang_to_treat_entry_dispo = True Then

                                                        ' The language search uses the code_official of the
                                                        ' set row whose name_gatherer matches the card's
                                                        ' set. Without a match, the search URL stays empty.
                                                        allset_index_entry = Array.IndexOf(ReadArray4, card_tempRow("set"))

                                                        If allset_index_entry > -1 Then

                                                            Setcode_scryfall_main_set_expansion = MasterBaseDataSet.Tables("set").Rows(allset_index_entry)("code_official")
                                                            String_URL_Card_source_code_from_Scryfall_by_langue = URL_scryfall_search + card_tempRow("name") + "%E2%80%9D+set%3A" + Setcode_scryfall_main_set_expansion + "+lang%3Aany&unique=prints"

                                                        End If

                                                        result_Detail_Name = CodeSourceDirect(String_URL_Card_source_code_from_Scryfall_by_langue)

                                                        If InStr(result_Detail_Name, """data""") > 0 Then
                                                            ' The response is cut after the "data" key and split
                                                            ' into one chunk per "object":"card".
                                                            ' LogsForeign_prepare builds from the chunks the
                                                            ' array that is read below by language index.
                                                            InfoTempArray2 = Split(result_Detail_Name, """data""")

                                                            result_Detail_Name = InfoTempArray2(1)

                                                            InfoTempArray2 = Split(result_Detail_Name, """object"":""card""")

                                                            LangueFoundOnScryfall_Source_Code = LogsForeign_prepare(InfoTempArray2)

                                                        End If

                                                    End If

                                                Else
                                                    ' Up to three lookups by set and number, with a
                                                    ' pause between them: the entry with every "a"
                                                    ' removed, then the entry as is, then the entry with
                                                    ' "a" appended. Example: entry "15" tries "15", "15"
                                                    ' and "15a".
                                                    data_string_card = CodeSourceDirect(Replace(Replace(URL_scryfall_card, "[scryfall_setcode]", LCase(card_id_gatherer)), "[card_number]", Replace(CardID_entry, "a", "")))

                                                    If data_string_card = "!! NOT FOUND !!" Then

                                                        Threading.Thread.Sleep(Scryfall_delay)

                                                        data_string_card = CodeSourceDirect(Replace(Replace(URL_scryfall_card, "[scryfall_setcode]", LCase(card_id_gatherer)), "[card_number]", CardID_entry))

                                                    End If

                                                    If data_string_card = "!! NOT FOUND !!" Then

                                                        Threading.Thread.Sleep(Scryfall_delay)

                                                        data_string_card = CodeSourceDirect(Replace(Replace(URL_scryfall_card, "[scryfall_setcode]", LCase(card_id_gatherer)), "[card_number]", CardID_entry + "a"))

                                                    End If

                                                    ' When the response lacks the quoted card name and
                                                    ' the card is not a token or an emblem, the lookup
                                                    ' is redone with the row's number, then with that
                                                    ' number's "b" turned into "a", and finally as a
                                                    ' name search within the set.
                                                    If InStr(data_string_card, """" + card_tempRow("name") + """") = 0 And (InStr(card_tempRow("name"), " Token") = 0 And InStr(card_tempRow("name"), " Emblem") = 0) Then

                                                        Threading.Thread.Sleep(Scryfall_delay)

                                                        'Gestion des cartes split!
                                                        data_string_card = CodeSourceDirect(Replace(Replace(URL_scryfall_card, "[scryfall_setcode]", LCase(card_id_gatherer)), "[card_number]", card_tempRow("number")))

                                                        If data_string_card = "!! NOT FOUND !!" Then

                                                            System.Threading.Thread.Sleep(Scryfall_delay)

                                                            data_string_card = CodeSourceDirect(Replace(Replace(URL_scryfall_card, "[scryfall_setcode]", LCase(card_id_gatherer)), "[card_number]", Replace(card_tempRow("number"), "b", "a")))

                                                            If data_string_card = "!! NOT FOUND !!" Then

                                                                search_string_api = URL_scryfall_search + card_tempRow("name") + "%E2%80%9D+set%3A" + LCase(card_id_gatherer) + "+lang=en&unique=prints"

                                                                Threading.Thread.Sleep(Scryfall_delay)

                                                                data_string_card = CodeSourceDirect(search_string_api)

                                                                ' The name search is accepted only when its text
                                                                ' contains "total_cards":1; otherwise the card
                                                                ' counts as not found.
                                                                If InStr(data_string_card, """total_cards"":1") <= 0 Then
                                                                    data_string_card = "!! NOT FOUND !!"
                                                                End If

                                                            End If

                                                        End If

                                                    End If

                                                    If Lang_to_treat_entry_dispo = True Then

                                                        ' The language search uses the lower-cased set code,
                                                        ' and the code "cfx" is sent as "con".
                                                        set_code_official_entry = LCase(card_id_gatherer)

                                                        If set_code_official_entry = "cfx" Then
                                                            set_code_official_entry = "con"
                                                        End If

                                                        search_string_api = URL_scryfall_search + card_tempRow("name") + "%E2%80%9D+set%3A" + set_code_official_entry + "+lang%3Aany&unique=prints"

                                                        ' The language search asks for every printing in any
                                                        ' language, and its chunks fill
                                                        ' LangueFoundOnScryfall_Source_Code as above.
                                                        result_Detail_Name = CodeSourceDirect(search_string_api)

                                                        If InStr(result_Detail_Name, """data""") > 0 Then
                                                            InfoTempArray3 = Split(result_Detail_Name, """data""")

                                                            result_Detail_Name = InfoTempArray3(1)

                                                            InfoTempArray3 = Split(result_Detail_Name, """object"":""card""")

                                                            LangueFoundOnScryfall_Source_Code = LogsForeign_prepare(InfoTempArray3)

                                                        End If

                                                    End If

                                                End If


                                            Else
                                                ' Flip cards try the entry as is, then fall back to
                                                ' the name search, which is accepted only with a
                                                ' single result.
                                                data_string_card = CodeSourceDirect(Replace(Replace(URL_scryfall_card, "[scryfall_setcode]", LCase(card_id_gatherer)), "[card_number]", CardID_entry))

                                                If data_string_card = "!! NOT FOUND !!" Then

                                                    search_string_api = URL_scryfall_search + card_tempRow("name") + "%E2%80%9D+set%3A" + LCase(card_id_gatherer) + "+lang=en&unique=prints"

                                                    System.Threading.Thread.Sleep(Scryfall_delay)

                                                    data_string_card = CodeSourceDirect(search_string_api)

                                                    If InStr(data_string_card, """total_cards"":1") <= 0 Then
                                                        data_string_card = "!! NOT FOUND !!"
                                                    End If


                                                End If

                                                If Lang_to_treat_entry_dispo = True Then

                                                    set_code_official_entry = card_id_gatherer

                                                    If set_code_official_entry = "cfx" Then
                                                        set_code_official_entry = "con"
                                                    End If

                                                    ' The per-language search is built and parsed the
                                                    ' same way as for other cards.
                                                    search_string_api = URL_scryfall_search + card_tempRow("name") + "%E2%80%9D+set%3A" + set_code_official_entry + "+lang%3Aany&unique=prints"

                                                    result_Detail_Name = CodeSourceDirect(search_string_api)

                                                    If InStr(result_Detail_Name, """data""") > 0 Then
                                                        InfoTempArray3 = Split(result_Detail_Name, """data""")

                                                        result_Detail_Name = InfoTempArray3(1)

                                                        InfoTempArray3 = Split(result_Detail_Name, """object"":""card""")

                                                        LangueFoundOnScryfall_Source_Code = LogsForeign_prepare(InfoTempArray3)

                                                    End If

                                                End If


                                            End If

                                            ' For a two-faced card fetched by id, ID_back derives
                                            ' the back_id from the response text.
                                            If card_tempRow("is_special").StartsWith("transform_") And default_lang = True Then
                                                card_tempRow("back_id") = ID_back(data_string_card, card_tempRow("id"), URL_scryfall)
                                            End If

                                            If data_string_card <> "!! NOT FOUND !!" Then

                                                ' Data is parsed only from a page that was found:
                                                ' first English through Get_Data with "EN", with
                                                ' each call returning the updated row.
                                                card_tempRow = Get_Data(card_tempRow, data_string_card, Nothing, URL_scryfall_card, "EN")


                                                If Lang_to_treat_entry_dispo = True Then

                                                    For project_langue_index = 1 To LangueDispo_ToDownload.Length - 1

                                                        ' Then each enabled language that produced text is
                                                        ' applied in index order, using its abbreviation
                                                        ' from LangueDispo_Abr.
                                                        If (LangueDispo_ToDownload(project_langue_index) = True And Not String.IsNullOrWhiteSpace(LangueFoundOnScryfall_Source_Code(project_langue_index))) Then
                                                            card_tempRow = Get_Data(card_tempRow, LangueFoundOnScryfall_Source_Code(project_langue_index), Nothing, URL_scryfall_card, LangueDispo_Abr(project_langue_index))
                                                        End If

                                                    Next

                                                End If

                                                ' In this branch, prices are added only when
                                                ' Options_GetPricing is on.
                                                If Options_GetPricing.Value = True Then
                                                    card_tempRow = Get_Price(card_tempRow, data_string_card, Options_GetPricing.Value)
                                                End If

                                            End If

                                            ' The card is marked handled and written back even
                                            ' when no page was found.
                                            card_tempRow("fully_handled") = True

                                            ' Update_DataSetRow receives the row index and the
                                            ' filled row, and runs on the window's thread.
                                            Invoke(New deleg8(AddressOf Update_DataSetRow), New Object() {variation_stored_value, card_tempRow})


                                        ElseIf (String_Editions_old_link = URL_gatherer Or Not MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("id").StartsWith("SF-")) And fully_handled_card = False Then

                                            '----------------------------------------------------
                                            '
                                            '   Collecte des infos pour les VARIATIONS
                                            '   -> ID
                                            '   -> Name
                                            '   -> Layout, Type, CMC
                                            '   -> Power, Toughness 
                                            '
                                            '----------------------------------------------------

                                            ReDim LangueFoundOnScryfall_Source_Code(LangueDispo_ToDownload.Length - 1)
                                            ' HTML branch, for ids without "SF-": the per-language
                                            ' texts and the search URL are reset for this card.
                                            String_URL_Card_source_code_from_Scryfall_by_langue = ""

                                            card_tempRow = MasterBaseDataSet.Tables("card").NewRow
                                            card_tempRow = Initialize_RowData(card_tempRow, variation_stored_value)

                                            ' A DBNull flavor becomes an empty string before
                                            ' Get_Data runs.
                                            If IsDBNull(card_tempRow("flavor")) Then
                                                card_tempRow("flavor") = ""
                                            End If

                                            ' Detail page looked up by multiverse id. The text "!!
                                            ' NOT FOUND !!" switches to the fallback: default_lang
                                            ' is set and the loop restarts, so the next pass takes
                                            ' the JSON branch.
                                            String_URL_Card_source_code_gatherer = CodeSourceDirect(URL_gatherer + "/Pages/Card/Details.aspx?multiverseid=" + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("id"))

                                            If String_URL_Card_source_code_gatherer = "!! NOT FOUND !!" Then
                                                default_lang = True
                                                Continue Do 'To go to default_lang = True
                                            End If

                                            ' Same whitespace stripping as for the checklist, so
                                            ' that the markers used by Number and Get_Data match.
                                            Result_details = Replace(Replace(Replace(Replace(String_URL_Card_source_code_gatherer, "  ", ""), vbLf, ""), vbCr, ""), vbTab, "")

                                            Edition_treatment_to_do = False
                                            ' Number reads the collector number from the page.
                                            ' When the result is DBNull, the JSON card is also
                                            ' fetched by id and passed to Get_Data as extra data.
                                            card_tempRow("number") = Number(Result_details, URL_gatherer)

                                            If IsDBNull(card_tempRow("number")) Then
                                                Edition_treatment_to_do = True
                                            End If

                                            If Edition_treatment_to_do = True Then

                                                Foreign_data_HTML = CodeSourceDirect(Replace(URL_scryfall_card_by_id, "[card_id]", CStr(card_tempRow("id"))))

                                            End If

                                            If Lang_to_treat_entry_dispo = True Then
                                                Dim String_URL_Card_source_code_scry_setcode_array As Integer
                                                ' The set row found by name_gatherer supplies
                                                ' code_official, lower-cased and with "cfx" sent as
                                                ' "con", for the language search.
                                                String_URL_Card_source_code_scry_setcode_array = Array.IndexOf(ReadArray4, card_tempRow("set"))
                                                If String_URL_Card_source_code_scry_setcode_array > -1 Then
                                                    Setcode_scryfall_main_set_expansion = LCase(MasterBaseDataSet.Tables("set").Rows(String_URL_Card_source_code_scry_setcode_array)("code_official"))
                                                    If Setcode_scryfall_main_set_expansion = "cfx" Then
                                                        Setcode_scryfall_main_set_expansion = "con"
                                                    End If
                                                    String_URL_Card_source_code_from_Scryfall_by_langue = URL_scryfall_search + card_tempRow("name") + "%E2%80%9D+set%3A" + Setcode_scryfall_main_set_expansion + "+lang%3Aany&unique=prints"
                                                End If

                                                String_URL_Card_Detail_Foreign = CodeSourceDirect(String_URL_Card_source_code_from_Scryfall_by_langue)

                                                If InStr(String_URL_Card_Detail_Foreign, """data""") > 0 Then
                                                    InfoTempArray6 = Split(String_URL_Card_Detail_Foreign, """data""")

                                                    String_URL_Card_Detail_Foreign = InfoTempArray6(1)

                                                    InfoTempArray6 = Split(String_URL_Card_Detail_Foreign, """object"":""card""")

                                                    ' As in the JSON branch, the chunks after "data"
                                                    ' fill the per-language texts.
                                                    LangueFoundOnScryfall_Source_Code = LogsForeign_prepare(InfoTempArray6)

                                                End If


                                            End If

                                            ' English data comes from the HTML page, with any JSON
                                            ' text fetched above; each enabled language is then
                                            ' applied as in the JSON branch.
                                            card_tempRow = Get_Data(card_tempRow, Result_details, Foreign_data_HTML, URL_gatherer, "EN")


                                            If Lang_to_treat_entry_dispo = True Then

                                                For project_langue_index = 1 To LangueDispo_ToDownload.Length - 1

                                                    If (LangueDispo_ToDownload(project_langue_index) = True And Not String.IsNullOrWhiteSpace(LangueFoundOnScryfall_Source_Code(project_langue_index))) Then
                                                        card_tempRow = Get_Data(card_tempRow, LangueFoundOnScryfall_Source_Code(project_langue_index), Nothing, URL_scryfall_card, LangueDispo_Abr(project_langue_index))
                                                    End If

                                                Next

                                            End If

                                            ' Here, prices always come from the JSON card looked
                                            ' up by id, and Options_GetPricing is passed to
                                            ' Get_Price rather than tested.
                                            String_URL_Card_source_code_scry_setcode = CodeSourceDirect(Replace(URL_scryfall_card_by_id, "[card_id]", CStr(card_tempRow("id"))))

                                            card_tempRow = Get_Price(card_tempRow, String_URL_Card_source_code_scry_setcode, Options_GetPricing.Value)

                                            ' Get_ID_var_List returns the other ids of this card
                                            ' found in the detail page. When there is at least
                                            ' one, the main row gets variation 1 and the copies
                                            ' get 2, 3 and so on. Example: two extra ids give
                                            ' variations 1, 2 and 3.
                                            ID_var_Array = Get_ID_var_List(Result_details, card_tempRow("id"), URL_gatherer)

                                            variation_index = 1
                                            If ID_var_Array.Length > 0 Then
                                                card_tempRow("variation") = 1
                                                variation_index = variation_index + 1
                                            End If

                                            For Each ID_in_Var_List In ID_var_Array

                                                Dim card_tempRow_copy As DataRow
                                                card_tempRow_copy = MasterBaseDataSet.Tables("card").NewRow
                                                ' Each copy starts as a column-by-column copy of the
                                                ' main row; then its id is replaced and its data is
                                                ' fetched again.
                                                For i1 = 0 To MasterBaseDataSet.Tables("card").Columns.Count - 1
                                                    card_tempRow_copy(i1) = card_tempRow(i1)
                                                Next
                                                card_tempRow_copy("id") = ID_in_Var_List

                                                String_URL_Card_source_code_scry_setcode = CodeSourceDirect(Replace(URL_scryfall_card_by_id, "[card_id]", CStr(card_tempRow_copy("id"))))

                                                String_URL_Card_source_code_gatherer = CodeSourceDirect(URL_gatherer + "/Pages/Card/Details.aspx?multiverseid=" + CStr(card_tempRow_copy("id")))

                                                String_URL_Card_source_code_gatherer = Replace(Replace(Replace(Replace(String_URL_Card_source_code_gatherer, "  ", ""), vbLf, ""), vbCr, ""), vbTab, "")


                                                ' Each copy gets its data from its own HTML page,
                                                ' with the JSON card looked up by id as extra data.
                                                card_tempRow_copy = Get_Data(card_tempRow_copy, String_URL_Card_source_code_gatherer, String_URL_Card_source_code_scry_setcode, URL_gatherer, "EN")

                                                If Options_GetPricing.Value = True Then
                                                    String_URL_Card_source_code_scry_setcode = CodeSourceDirect(Replace(URL_scryfall_card_by_id, "[card_id]", CStr(card_tempRow_copy("id"))))
                                                    card_tempRow_copy = Get_Price(card_tempRow_copy, String_URL_Card_source_code_scry_setcode, Options_GetPricing.Value)
                                                End If

                                                card_tempRow_copy("variation") = variation_index

                                                ' CorrectNumberAltered adjusts the collector number
                                                ' for the copy's id before number_int is recomputed.
                                                card_tempRow_copy("number") = CorrectNumberAltered(card_tempRow_copy("id"), card_tempRow_copy("number"))
                                                card_tempRow_copy("number_int") = numberToInteger(card_tempRow_copy("number"))

                                                If Options_Scan_ShowStatus.Value = True Then
                                                    card_tempRow_copy("status") = Etablir_Status(card_tempRow_copy)
                                                Else
                                                    card_tempRow_copy("status") = "-1"
                                                End If

                                                card_tempRow_copy("fully_handled") = True 'Pour être sur que la carte ne sera pas retraitée

                                                ' Retaken each time because Add_Card grows the
                                                ' table. An id already present is updated in place
                                                ' at its current row; a new one is added and queued
                                                ' in CardNewArray for the image phase.
                                                ReadArray = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")
                                                If Array.IndexOf(ReadArray, card_tempRow_copy("id")) = -1 Then

                                                    ReDim Preserve CardNewArray(CardNewArray.Length)
                                                    CardNewArray(CardNewArray.Length - 1) = card_tempRow_copy("id")
                                                    Invoke(New deleg4(AddressOf Me.Add_Card), card_tempRow_copy)
                                                Else

                                                    Invoke(New deleg8(AddressOf Update_DataSetRow), New Object() {Array.IndexOf(ReadArray, card_tempRow_copy("id")), card_tempRow_copy})

                                                End If


                                                ' index_scan_array grows with each copy, which keeps
                                                ' the progress denominator in step with the handled
                                                ' count.
                                                index_scan_array = index_scan_array + 1
                                                count_Total_Cards_Treated = count_Total_Cards_Treated + 1
                                                Invoke(New deleg7(AddressOf Update_Lbl_Data_Number), index_scan_array)

                                                Invoke(New deleg5(AddressOf Update_GroupBox_Base))

                                                Invoke(New deleg7(AddressOf Update_Lbl_Data_Handled), count_Total_Cards_Treated)
                                                variation_index = variation_index + 1
                                            Next

                                            ' The main row is written back last, after all its
                                            ' copies.
                                            card_tempRow("fully_handled") = True 'Pour être sur que la carte ne sera pas retraitée

                                            Invoke(New deleg8(AddressOf Update_DataSetRow), New Object() {CInt(variation_stored_value), card_tempRow})

                                        End If

                                        ' Leaves the loop after one branch; only the Continue Do
                                        ' above causes a second pass.
                                        Exit Do

                                    Loop

                                End If

                                ' Counted for every queued card, skipped ones included.
                                count_Total_Cards_Treated = count_Total_Cards_Treated + 1
                                Invoke(New deleg7(AddressOf Update_Lbl_Data_Handled), count_Total_Cards_Treated)

                                If nbre_tache = 2 Then

                                    ' Each finished edition takes 100 / N and the current one adds
                                    ' its share. Example: with N = 4, selected_edition_before = 1
                                    ' and 50 of 200 handled, 25 + 100 * 0.25 / 4 gives 31.25. Task
                                    ' 4 gives this phase half of the edition's share.
                                    Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * selected_edition_before / _EditionSelected_Row.Length + 100 * (count_Total_Cards_Treated / index_scan_array) / _EditionSelected_Row.Length)
                                ElseIf nbre_tache = 4 Then
                                    Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * selected_edition_before / _EditionSelected_Row.Length + 50 * (count_Total_Cards_Treated / index_scan_array) / _EditionSelected_Row.Length)
                                End If

                            End If

                        Next

                    End If

                    '----------------------------------------------------
                    '
                    '             Scan directory images local -> Scan ajout dans base
                    '
                    '----------------------------------------------------

                    If nbre_tache = 3 Or nbre_tache = 4 Then

                        ' Image phase for tasks 3 and 4: for each queued id, the file name is
                        ' built, the image is fetched from the chosen source when needed, and
                        ' Save_scan runs on the window's thread.
                        count_Total_Cards_Treated = 0

                        ' Snapshot taken after the detail phase, so the ids added as variation
                        ' copies resolve to rows.
                        ReadArray2 = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")

                        Invoke(New deleg7(AddressOf Update_Lbl_Data_Number), index_scan_array)

                        For index1 = 0 To CardNewArray.Length - 1

                            variation_stored_value = Array.IndexOf(ReadArray2, CardNewArray(index1))

                            If worker.CancellationPending = True Then

                                e.Cancel = True

                            Else

                                Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 13) + " [" + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("set_code") + "] " + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("name"))

                                Scan_Dir_Sub_card = ""
                                Scan_saved_FileName_card_standard = ""

                                ' The sub-directory comes from GetEditionDir, or is "\" to save
                                ' straight into Options_Scan_Directory.
                                If Options_Scan_CreateSubDir.Value = True Then

                                    Scan_Dir_Sub_card = GetEditionDir(MasterBaseDataSet.Tables("card").Rows(variation_stored_value), True)

                                Else

                                    Scan_Dir_Sub_card = "\"

                                End If

                                'Récupération des Fichiers qui seront RENOMMES
                                If (Options_Scan_Nomenclature.Value = "ID" Or Options_Scan_Nomenclature.Value = "Name" Or Options_Scan_Nomenclature.Value = "Number") Then
                                    ' With "ID", "Name" or "Number", the lower-cased option value
                                    ' is the column that is read, e.g. "Name" reads the column
                                    ' "name", and accents and forbidden characters are removed.
                                    ' "IDNameNumber" joins the id, the cleaned name and the padded
                                    ' number with " - ".
                                    Scan_File_card = RemoveForbiddenChar(NoAccent(CStr(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)(LCase(Options_Scan_Nomenclature.Value)))))
                                ElseIf Options_Scan_Nomenclature.Value = "IDNameNumber" Then
                                    Scan_File_card = MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("id") + " - " + RemoveForbiddenChar(NoAccent(CStr(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("name")))) + " - " + Add0ToNumber(CStr(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("number")))
                                End If

                                If Options_Scan_Nomenclature.Value = "Number" Then
                                    ' Number-based names are padded by Add0ToNumber.
                                    Scan_File_card = Add0ToNumber(Scan_File_card)
                                End If

                                ' Only with "Name" is a variation appended, as
                                ' Options_Alt_Separator followed by the value. Example: separator
                                ' "_" and variation 2 give "Forest_2".
                                If Not IsDBNull(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("variation")) And Options_Scan_Nomenclature.Value = "Name" Then
                                    If Not String.IsNullOrWhiteSpace(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("variation")) Then
                                        Scan_saved_FileName_card_standard = Options_Alt_Separator.Value + CStr(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("variation"))
                                    End If
                                End If


                                ' The path tested is directory + sub-directory + name + variation
                                ' suffix + format. The image is fetched when the file is missing
                                ' or when Options_Scan_NotOverwrite is off. _status is set to 1
                                ' beforehand; if it is 0 after the first source and
                                ' Options_Scan_AutoSwitch is on, the other source is tried, and
                                ' _source_changed records this.
                                If Options_Scan_URLSource.Value = URL_gatherer Then

                                    _status = 1

                                    _source_changed = False

                                    If Not (IO.File.Exists(String.Concat(Options_Scan_Directory.Value, Scan_Dir_Sub_card, Scan_File_card, Scan_saved_FileName_card_standard, Options_Scan_Format.Value))) Or Options_Scan_NotOverwrite.Value = False Then

                                        AffichageImage_Gatherer(variation_stored_value)

                                        If _status = 0 And Options_Scan_AutoSwitch.Value = True Then

                                            AffichageImage_Scryfall(variation_stored_value)
                                            _source_changed = True

                                        End If

                                    End If

                                ElseIf Options_Scan_URLSource.Value = URL_scryfall Then

                                    _status = 1
                                    _source_changed = False

                                    ' Same test as above, with the sources taken in the opposite
                                    ' order.
                                    If Not (IO.File.Exists(String.Concat(Options_Scan_Directory.Value, Scan_Dir_Sub_card, Scan_File_card, Scan_saved_FileName_card_standard, Options_Scan_Format.Value))) Or Options_Scan_NotOverwrite.Value = False Then

                                        AffichageImage_Scryfall(variation_stored_value)

                                        If _status = 0 And Options_Scan_AutoSwitch.Value = True Then

                                            AffichageImage_Gatherer(variation_stored_value)

                                            _source_changed = True

                                        End If

                                    End If

                                End If

                                ' _saved is cleared before Save_scan is invoked, and the thread
                                ' spins until it is True again, so the next card does not start
                                ' before the save has run.
                                _saved = False
                                Invoke(New deleg10(AddressOf Save_scan), CInt(variation_stored_value), CStr(Scan_Dir_Sub_card), CStr(Scan_File_card), CStr(Scan_saved_FileName_card_standard))

                                Do While _saved = False
                                Loop

                                count_Total_Cards_Treated = count_Total_Cards_Treated + 1
                                Invoke(New deleg7(AddressOf Update_Lbl_Data_Handled), count_Total_Cards_Treated)

                                If nbre_tache = 3 Then

                                    Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * selected_edition_before / _EditionSelected_Row.Length + 100 * (count_Total_Cards_Treated / index_scan_array) / _EditionSelected_Row.Length)
                                ElseIf nbre_tache = 4 Then
                                    ' In task 4 the image phase fills the second half of the
                                    ' edition's share. Example: with N = 2, the first edition and
                                    ' 100 of 100 done, (50 + 50) / 2 gives 50.
                                    Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * selected_edition_before / _EditionSelected_Row.Length + (50 + 50 * (count_Total_Cards_Treated / index_scan_array)) / _EditionSelected_Row.Length)
                                End If

                            End If
                        Next

                    End If

                End If

                ' At the end of an edition, cancelled or not, progress jumps to its full share,
                ' 100 * (e + 1) / N.
                Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * (selected_edition_before + 1) / _EditionSelected_Row.Length)

                ' An edition is flagged fully_handled only after a detail phase that was not
                ' cancelled. The set grid shows the set table, so both change on the window's thread.
                If (nbre_tache = 2 Or nbre_tache = 4) And worker.CancellationPending = False Then

                    Invoke(New deleg5(Sub()
                                          MasterBaseDataSet.Tables("set").Rows(_EditionSelected_Row(selected_edition_before))("fully_handled") = True
                                          DataGridView_Editions.Invalidate()
                                      End Sub))
                End If

                '----------------------------------------------------
                '
                '             FIN de TRAITEMENT pour CHAQUE EDITION
                '
                '----------------------------------------------------

                Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 14) + "...")
                ' Temporary_Save_Base runs on the window's thread, and the spin below waits while
                ' _saved is False before the next edition starts.
                Invoke(New deleg5(AddressOf Temporary_Save_Base))

                Do While _saved = False
                Loop

            Next

        ElseIf nbre_tache = 5 Then


            ' Task 5 runs the image step for every row of the card table, with the same naming and
            ' source rules as the image phase of tasks 3 and 4.
            Dim compteur_card_treated As Integer

            compteur_card_treated = 0


            ReadArray = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")

            ' ReadArray3 is the same array object as ReadArray, so IndexOf gives index1 itself
            ' unless an id repeats, in which case the first row with that id is used.
            ReadArray3 = ReadArray

            For index1 = 0 To ReadArray3.Length - 1


                variation_stored_value = Array.IndexOf(ReadArray, ReadArray3(index1))

                If worker.CancellationPending = True Then

                    e.Cancel = True

                Else
                    Dim Dir_img_temp_card As String
                    Dim Scan_file_img_temp_card As String
                    Dim Scan_file_img_temp_card_Standard_Saved As String


                    Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 13) + " [" + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("set_code") + "] " + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("name"))

                    Dir_img_temp_card = ""
                    Scan_file_img_temp_card_Standard_Saved = ""

                    If Options_Scan_CreateSubDir.Value = True Then

                        Dir_img_temp_card = GetEditionDir(MasterBaseDataSet.Tables("card").Rows(variation_stored_value), True)

                    Else

                        Dir_img_temp_card = "\"

                    End If

                    'Récupération des Fichiers qui seront RENOMMES
                    If (Options_Scan_Nomenclature.Value = "ID" Or Options_Scan_Nomenclature.Value = "Name" Or Options_Scan_Nomenclature.Value = "Number") Then
                        Scan_file_img_temp_card = RemoveForbiddenChar(NoAccent(CStr(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)(LCase(Options_Scan_Nomenclature.Value)))))
                    ElseIf Options_Scan_Nomenclature.Value = "IDNameNumber" Then
                        Scan_file_img_temp_card = MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("id") + " - " + RemoveForbiddenChar(NoAccent(CStr(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("name")))) + " - " + Add0ToNumber(CStr(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("number")))
                    End If
                    If Options_Scan_Nomenclature.Value = "Number" Then
                        Scan_file_img_temp_card = Add0ToNumber(Scan_file_img_temp_card)
                    End If

                    If Not IsDBNull(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("variation")) And Options_Scan_Nomenclature.Value = "Name" Then
                        If Not String.IsNullOrWhiteSpace(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("variation")) Then
                            Scan_file_img_temp_card_Standard_Saved = Options_Alt_Separator.Value + CStr(MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("variation"))
                        End If
                    End If


                    If Options_Scan_URLSource.Value = URL_gatherer Then

                        _status = 1

                        _source_changed = False

                        If Not (IO.File.Exists(String.Concat(Options_Scan_Directory.Value, Dir_img_temp_card, Scan_file_img_temp_card, Scan_file_img_temp_card_Standard_Saved, Options_Scan_Format.Value))) Or Options_Scan_NotOverwrite.Value = False Then

                            AffichageImage_Gatherer(variation_stored_value)

                            If _status = 0 And Options_Scan_AutoSwitch.Value = True Then
                                AffichageImage_Scryfall(variation_stored_value)
                                _source_changed = True
                            End If

                        End If

                    ElseIf Options_Scan_URLSource.Value = URL_scryfall Then
                        _status = 1
                        _source_changed = False

                        If Not (IO.File.Exists(String.Concat(Options_Scan_Directory.Value, Dir_img_temp_card, Scan_file_img_temp_card, Scan_file_img_temp_card_Standard_Saved, Options_Scan_Format.Value))) Or Options_Scan_NotOverwrite.Value = False Then

                            AffichageImage_Scryfall(variation_stored_value)

                            If _status = 0 And Options_Scan_AutoSwitch.Value = True Then
                                AffichageImage_Gatherer(variation_stored_value)
                                _source_changed = True
                            End If

                        End If

                    End If

                    _saved = False
                    ' Save_scan gets the row index and the three parts of the file name, and the
                    ' thread spins until _saved turns True.
                    Invoke(New deleg10(AddressOf Save_scan), CInt(variation_stored_value), CStr(Dir_img_temp_card), CStr(Scan_file_img_temp_card), CStr(Scan_file_img_temp_card_Standard_Saved))


                    Do While _saved = False
                    Loop


                    compteur_card_treated = compteur_card_treated + 1

                    Invoke(New deleg7(AddressOf Update_Lbl_Data_Handled), compteur_card_treated)

                    ' Progress is the handled share of all rows: 250 of 1000 gives 25.
                    Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * (compteur_card_treated / ReadArray3.Length))

                End If

            Next

        ElseIf nbre_tache = 6 Then

            ' Task 6 refreshes the prices of every card row, without touching its other data.
            Dim compteur_card_treated As Integer

            compteur_card_treated = 0

            ReadArray = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")

            ReadArray3 = ReadArray

            For index1 = 0 To ReadArray3.Length - 1

                variation_stored_value = Array.IndexOf(ReadArray, ReadArray3(index1))
                selected_edition_before = Array.IndexOf(ReadArray4, MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("set"))

                If worker.CancellationPending = True Then

                    e.Cancel = True

                Else

                    Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 13) + " [" + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("set_code") + "] " + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("name"))

                    ' A blank row carrying only the id is priced, then passed to
                    ' Update_DataSetRowPrice with the row index.
                    card_tempRow = MasterBaseDataSet.Tables("card").NewRow

                    card_tempRow("id") = MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("id")

                    If InStr(card_tempRow("id"), "SF-") > 0 Then
                        Dim table_strings() As String
                        ' Ids starting with "SF-" are looked up by set and number with every "a"
                        ' removed. Example: "SF-XYZ_7a" gives set "xyz" and number "7".
                        table_strings = Split(Replace(CStr(card_tempRow("id")), "SF-", ""), "_")
                        card_id_gatherer = table_strings(0)
                        CardID_entry = table_strings(1)

                        String_URL_Card_source_code_scry_setcode = CodeSourceDirect(Replace(Replace(URL_scryfall_card, "[scryfall_setcode]", LCase(card_id_gatherer)), "[card_number]", Replace(CardID_entry, "a", "")))

                    Else

                        ' Only lookups by id are followed by the pause; lookups of "SF-" ids go
                        ' straight on.
                        String_URL_Card_source_code_scry_setcode = CodeSourceDirect(Replace(URL_scryfall_card_by_id, "[card_id]", CStr(card_tempRow("id"))))

                        'Pour être sûr de pas bloquer le compteur
                        System.Threading.Thread.Sleep(Scryfall_delay)
                    End If

                    ' Get_Price always runs with pricing on here, whatever Options_GetPricing
                    ' says.
                    card_tempRow = Get_Price(card_tempRow, String_URL_Card_source_code_scry_setcode, True)

                    Invoke(New deleg8(AddressOf Update_DataSetRowPrice), New Object() {CInt(variation_stored_value), card_tempRow})

                    compteur_card_treated = compteur_card_treated + 1

                    Invoke(New deleg7(AddressOf Update_Lbl_Data_Handled), compteur_card_treated)

                    Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * (compteur_card_treated / ReadArray3.Length))

                End If

            Next

        ElseIf nbre_tache = 7 Then

            ' Task 7 sets legality format by format. Cards are sorted by name into a copy table,
            ' so all printings of a name are adjacent; ReadArray3 lists the ids in that sorted
            ' order, and ReadArray maps each one back to its row in the card table.
            Dim cards_treated_count As Integer
            cards_treated_count = 0

            Dim dt_Gatherer_urls_array As System.Data.DataView

            Dim All_urls_double_array As DataTable

            dt_Gatherer_urls_array = New System.Data.DataView()

            All_urls_double_array = New DataTable()

            dt_Gatherer_urls_array.Table = MasterBaseDataSet.Tables("card")

            dt_Gatherer_urls_array.Sort = "name ASC"

            All_urls_double_array = dt_Gatherer_urls_array.ToTable()

            ReadArray = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")
            ReadArray3 = DataColumnToArray(All_urls_double_array, "id")

            ' One pass over all cards for each entry of FormatDataSet, and ReadArray4 lists the
            ' set names of the format.
            For iFormat = 0 To FormatDataSet.Length - 1

                cards_treated_count = 0

                ReadArray4 = DataColumnToArray(FormatDataSet(iFormat).Tables("setlist_in_format"), "set_name_gatherer")

                Try

                    ' The list comes from the text column of "banned_card". If that fails, a single name
                    ' is read from row 0 of "banned_cards", and if that fails too the list is
                    ' empty. The restricted and commander lists below use the same fallback.
                    Cards_arrayFormat_banned = DataColumnToArray(FormatDataSet(iFormat).Tables("banned_card"), "banned_card_Text")

                Catch ex As Exception

                    Try

                        ReDim Preserve Cards_arrayFormat_banned(0)

                        Cards_arrayFormat_banned(0) = FormatDataSet(iFormat).Tables("banned_cards").Rows(0)("banned_card")

                    Catch ex2 As Exception

                        ReDim Cards_arrayFormat_banned(-1)

                    End Try

                End Try

                Try

                    ' Same fallback order for the restricted names: first the text column, then
                    ' row 0 of "restricted_cards", then an empty list.
                    Cards_arrayFormat_restricted = DataColumnToArray(FormatDataSet(iFormat).Tables("restricted_card"), "restricted_card_Text")

                Catch ex As Exception

                    Try
                        ReDim Preserve Cards_arrayFormat_restricted(0)
                        Cards_arrayFormat_restricted(0) = FormatDataSet(iFormat).Tables("restricted_cards").Rows(0)("restricted_card")

                    Catch ex2 As Exception

                        ReDim Cards_arrayFormat_restricted(-1)

                    End Try

                End Try

                Try
                    ' Same fallback order for the banned-as-general names, using "commander_cards"
                    ' as the single-row source.
                    Cards_arrayFormat_commander = DataColumnToArray(FormatDataSet(iFormat).Tables("banned_commander"), "banned_commander_Text")

                Catch ex As Exception

                    Try
                        ReDim Preserve Cards_arrayFormat_commander(0)
                        Cards_arrayFormat_commander(0) = FormatDataSet(iFormat).Tables("commander_cards").Rows(0)("banned_commander")

                    Catch ex2 As Exception

                        ReDim Cards_arrayFormat_commander(-1)

                    End Try

                End Try

                card_index = 0

                Do While card_index <= All_urls_double_array.Rows.Count - 1

                    ' Row index of the group's first printing, used for the log line.
                    variation_stored_value = Array.IndexOf(ReadArray, ReadArray3(card_index))

                    Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(3, 20) + " [" + AvailableFormatCode(iFormat) + "] " + AvailableFormatNametxt(iFormat) + "  " + Chr(151) + "  " + Lbl_LT(4, 13) + " " + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("name"))

                    counter_legality = 0

                    Do

                        counter_legality = counter_legality + 1

                        If (card_index + counter_legality) >= All_urls_double_array.Rows.Count Then
                            Exit Do
                        End If

                    Loop While All_urls_double_array.Rows(card_index + counter_legality)("name") = All_urls_double_array.Rows(card_index)("name")

                    ' The loop overshoots by one, so counter_legality ends as the number of extra
                    ' rows that share the first row's name. Example: names A, A, A, B from index 0
                    ' give 2, and the last row alone gives 0.
                    counter_legality = counter_legality - 1

                    ' The default is banned; any printing in a set of the format makes the name
                    ' legal.
                    legality_value = Options_Legality_Banned.Value

                    set_in_format = False

                    For index_in_group = 0 To counter_legality
                        If Array.IndexOf(ReadArray4, All_urls_double_array.Rows(card_index + index_in_group)("set")) > -1 Then
                            set_in_format = True
                            Exit For
                        End If
                    Next

                    If set_in_format = True Then
                        legality_value = Options_Legality_Legal.Value
                    End If

                    ' For the format coded "TLC", a legal name becomes the text "False" when any
                    ' face's converted mana cost, split on " // ", is above 3: "2 // 4" fails on
                    ' the 4. Only the group's first printing is read.
                    If AvailableFormatCode(iFormat) = "TLC" And set_in_format = True Then

                        Dim name_mana_array As String()

                        name_mana_array = Split(All_urls_double_array.Rows(card_index)("converted_manacost"), " // ")

                        For index1 = 0 To name_mana_array.Length - 1
                            If Val(name_mana_array(index1)) > 3 Then
                                legality_value = CStr(False)
                            End If
                        Next

                    End If

                    ' For "PPM" the result is decided again, with rarity: legal only when the set
                    ' is in the format and a printing of rarity "C" is met. A DBNull rarity met
                    ' before such a printing makes the value empty; otherwise it is banned. The
                    ' search stops at the first "C".
                    If AvailableFormatCode(iFormat) = "PPM" Then

                        premodern_unque_ok = False
                        badPremodern_commons_rarity = False

                        For index_in_group = 0 To counter_legality

                            If Not IsDBNull(All_urls_double_array.Rows(card_index + index_in_group)("rarity")) = True Then

                                If All_urls_double_array.Rows(card_index + index_in_group)("rarity") = "C" Then

                                    premodern_unque_ok = True
                                    Exit For

                                End If

                            Else
                                badPremodern_commons_rarity = True
                            End If

                        Next

                        If set_in_format = True And premodern_unque_ok = True Then
                            legality_value = Options_Legality_Legal.Value
                        ElseIf badPremodern_commons_rarity = True Then
                            legality_value = ""
                        Else
                            legality_value = Options_Legality_Banned.Value
                        End If

                    ElseIf AvailableFormatCode(iFormat) = "PSM" Then

                        ' For "PSM", rarities "U" and "C" are collected over the group, and when
                        ' both occur only "C" counts. With the set in the format, "C" gives
                        ' Options_Legality_LegalC and "U" alone gives Options_Legality_LegalU.
                        ' With neither, a DBNull rarity makes the value empty, otherwise banned;
                        ' when one was found but no set matched, the earlier value stays.
                        all_rarity_ok = False
                        premodern_commons_ok = False
                        badPremodern_commons_rarity = False

                        For index_in_group = 0 To counter_legality

                            If Not IsDBNull(All_urls_double_array.Rows(card_index + index_in_group)("rarity")) = True Then

                                If All_urls_double_array.Rows(card_index + index_in_group)("rarity") = "U" Then
                                    all_rarity_ok = True
                                ElseIf All_urls_double_array.Rows(card_index + index_in_group)("rarity") = "C" Then
                                    premodern_commons_ok = True
                                End If
                            Else
                                badPremodern_commons_rarity = True
                            End If

                        Next

                        If premodern_commons_ok = True And all_rarity_ok = True Then
                            all_rarity_ok = False
                        End If

                        If set_in_format = True And premodern_commons_ok = True Then
                            legality_value = Options_Legality_LegalC.Value
                        End If

                        If set_in_format = True And all_rarity_ok = True Then
                            legality_value = Options_Legality_LegalU.Value
                        End If

                        If all_rarity_ok = False And premodern_commons_ok = False Then
                            If badPremodern_commons_rarity = True Then
                                legality_value = ""
                            Else
                                legality_value = Options_Legality_Banned.Value
                            End If
                        End If

                    End If

                    ' The name lists are applied in the order banned, restricted, banned as
                    ' general, each overriding the result so far. So a name in both the banned and
                    ' the commander list ends as Options_Legality_BannedAsGeneral.
                    warning_leg = False

                    If Array.IndexOf(Cards_arrayFormat_banned, All_urls_double_array.Rows(card_index)("name")) > -1 Then
                        warning_leg = True
                    End If

                    If warning_leg = True Then
                        legality_value = Options_Legality_Banned.Value
                    End If

                    warning_leg = False

                    If Array.IndexOf(Cards_arrayFormat_restricted, All_urls_double_array.Rows(card_index)("name")) > -1 Then
                        warning_leg = True
                    End If

                    If warning_leg = True Then
                        legality_value = Options_Legality_Restricted.Value
                    End If

                    warning_leg = False

                    If Array.IndexOf(Cards_arrayFormat_commander, All_urls_double_array.Rows(card_index)("name")) > -1 Then
                        warning_leg = True
                    End If

                    If warning_leg = True Then
                        legality_value = Options_Legality_BannedAsGeneral.Value
                    End If

                    ' Update_Legality receives the group's first sorted index, its extra-row
                    ' count, the value, both id arrays and the format index.
                    Invoke(New deleg12(AddressOf Update_Legality), New Object() {card_index, counter_legality, legality_value, ReadArray3, ReadArray, iFormat})

                    ' Skips past the whole group, and the handled count moves by the group size.
                    card_index = card_index + 1 + counter_legality
                    cards_treated_count = cards_treated_count + 1 + counter_legality

                    Invoke(New deleg7(AddressOf Update_Lbl_Data_Handled), cards_treated_count)

                    ' Each format takes 100 divided by the length of AvailableFormatCode, and
                    ' within it the handled share is (count + 1) / (rows + 1).
                    Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * iFormat / AvailableFormatCode.Length + 100 * ((cards_treated_count + 1) / (ReadArray3.Length + 1)) / AvailableFormatCode.Length)

                Loop

            Next

        ElseIf nbre_tache = 8 Then

            ' Task 8 finds, for each card name, the printing whose set has the smallest positive
            ' date_num, then hands the group to Update_CountOriginal.
            Dim compteur_card_treated As Integer

            compteur_card_treated = 0

            Dim dt_Gatherer_urls_array As System.Data.DataView

            Dim All_urls_double_array As DataTable

            Dim min_date_num, date_num As Integer

            dt_Gatherer_urls_array = New System.Data.DataView()

            All_urls_double_array = New DataTable()

            dt_Gatherer_urls_array.Table = MasterBaseDataSet.Tables("card")

            dt_Gatherer_urls_array.Sort = "name ASC"

            ' Sorted by name, as in task 7, so the printings of a name are adjacent; ReadArray
            ' maps the sorted ids back to card-table rows.
            All_urls_double_array = dt_Gatherer_urls_array.ToTable()

            ReadArray = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")
            ReadArray3 = DataColumnToArray(All_urls_double_array, "id")
            ReadArray4 = New String() {}

            ReadArray4 = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")

            card_index = 0

            Do While card_index <= All_urls_double_array.Rows.Count - 1

                variation_stored_value = Array.IndexOf(ReadArray, ReadArray3(card_index))

                Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 13) + " [" + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("set_code") + "] " + MasterBaseDataSet.Tables("card").Rows(variation_stored_value)("name"))

                counter_legality = 0

                min_date_num = Integer.MaxValue

                ' Unlike task 7, the group's first row is visited too, because the comparison
                ' starts at offset 0. Example: with names A, A, B from index 0, rows 0 and 1 are
                ' visited, the counter reaches 2 and ends as 1 extra row.
                Do While All_urls_double_array.Rows(card_index + counter_legality)("name") = All_urls_double_array.Rows(card_index)("name")

                    ' The card's set column is matched against the set table's "name_gatherer" column, and
                    ' the match gives the set row for date_num.
                    selected_edition_before = Array.IndexOf(ReadArray4, All_urls_double_array.Rows(card_index + counter_legality)("set"))

                    date_num = MasterBaseDataSet.Tables("set").Rows(selected_edition_before)("date_num")

                    ' date_num values of 0 or less are ignored. Example: values 0, 30 and 20 give
                    ' 20, with earliest_index set to the sorted index of that row.
                    If date_num > 0 And date_num < min_date_num Then

                        min_date_num = date_num
                        earliest_index = card_index + counter_legality

                    End If

                    counter_legality = counter_legality + 1

                    If (card_index + counter_legality) >= All_urls_double_array.Rows.Count Then
                        Exit Do
                    End If

                Loop

                counter_legality = counter_legality - 1

                ' Update_CountOriginal receives the start index, the extra rows, the group size,
                ' both id arrays and the chosen row's sorted index.
                Invoke(New deleg13(AddressOf Update_CountOriginal), New Object() {card_index, counter_legality, counter_legality + 1, ReadArray3, ReadArray, earliest_index})

                ' Moves to the first row of the next name.
                card_index = card_index + 1 + counter_legality

                compteur_card_treated = compteur_card_treated + 1 + counter_legality

                Invoke(New deleg7(AddressOf Update_Lbl_Data_Handled), compteur_card_treated)

                Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * ((compteur_card_treated + 1) / (ReadArray3.Length + 1)))

            Loop

        ElseIf nbre_tache = 9 Then
            ' Task 9 copies shared fields from a base row onto other rows with the same name. In
            ' DataTable filter expressions only * and % are wildcards, so "*_*" matches ids that
            ' contain an underscore.
            Dim compteur_card_treated, index_main_id, indexFounded As Integer

            compteur_card_treated = 0
            Dim All_URL_Array_id_Not_Base As DataTable
            Dim ARTTableItems2, Rows_ID_NOT_Base As DataRow()
            Dim Names_array_ID_NOT_Base As String()
            Dim headerLabels As String()

            ' Targets are ids with an underscore whose color does not contain "K". Sources are ids
            ' without an underscore, copied into a table so that a name's position in
            ' Names_array_ID_NOT_Base is its row there; the first source row with that name is
            ' used.
            ARTTableItems2 = MasterBaseDataSet.Tables("card").Select("id LIKE '*_*' AND color NOT LIKE '*K*'")
            Rows_ID_NOT_Base = MasterBaseDataSet.Tables("card").Select("id NOT LIKE '*_*'")
            All_URL_Array_id_Not_Base = Rows_ID_NOT_Base.CopyToDataTable

            Names_array_ID_NOT_Base = DataColumnToArray(All_URL_Array_id_Not_Base, "name")
            ReadArray = DataColumnToArray(MasterBaseDataSet.Tables("card"), "id")

            ' The eleven columns copied from the source row to each target.
            headerLabels = New String() {"ability", "manacost", "converted_manacost", "type", "color", "color_identity", "generated_mana", "ruling", "power", "toughness", "loyalty"}

            For index_ability = 0 To ARTTableItems2.Length - 1

                index_main_id = Array.IndexOf(Names_array_ID_NOT_Base, ARTTableItems2(index_ability)("name"))

                If worker.CancellationPending = True Then

                    e.Cancel = True

                Else


                    Invoke(New deleg2(AddressOf TraitementIOStreamReader), Lbl_LT(4, 13) + " [" + ARTTableItems2(index_ability)("set_code") + "] " + ARTTableItems2(index_ability)("name"))


                    ' Targets whose name has no source row are only counted.
                    If index_main_id > -1 Then

                        card_tempRow = MasterBaseDataSet.Tables("card").NewRow

                        For Each header In headerLabels

                            card_tempRow(header) = All_URL_Array_id_Not_Base.Rows(index_main_id)(header)

                        Next

                        ' Row index of the target in the card table, taken from the id snapshot.
                        indexFounded = Array.IndexOf(ReadArray, ARTTableItems2(index_ability)("id"))

                        ' Update_DataSetRowHarmonize gets the target's row index, the row holding
                        ' the copied values and the list of columns to copy.
                        Invoke(New deleg14(AddressOf Update_DataSetRowHarmonize), New Object() {indexFounded, card_tempRow, headerLabels})

                    End If
                    compteur_card_treated = compteur_card_treated + 1

                    Invoke(New deleg7(AddressOf Update_Lbl_Data_Handled), compteur_card_treated)

                    ' Progress is the handled share of the target rows.
                    Invoke(New deleg11(AddressOf UpdateProgressBar_Total), 100 * (compteur_card_treated / ARTTableItems2.Length))

                End If

            Next

        End If

        Dim task_value As Long

        ' The value returned is 1 on every path, whatever task ran and whether it was cancelled.
        task_value = 1

        Return task_value

    End Function

End Class
