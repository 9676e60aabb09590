''' <summary>
''' Extracts card fields from two kinds of downloaded text: Gatherer HTML pages (websource =
''' URL_gatherer) and Scryfall JSON (websource = URL_scryfall_card). It does not parse either
''' format; every field is cut out by searching for a fixed start marker and the next end marker
''' with case-insensitive InStr. Get_Data is the entry point. It splits multi-face text with
''' Get_Logs_side, calls the per-field extractors, and writes their results into a DataRow; later
''' fields such as color, color identity and generated mana read fields written earlier in the same
''' call. Scryfall values mostly go through Get_prop_API_Scryfall, and all text formatting uses the
''' global line-break and italic marker options.
''' </summary>
Module Extract_Fct
    '#################################################################################################################
    '################################################## GENERAL INFO #################################################
    '#################################################################################################################
    Public Function NameForeign(ByVal logs As String, ByVal websource As String) As String()
        ' s_return is assigned only in the URL_gatherer branch, so for any other websource the
        ' function returns Nothing instead of an array.
        Dim s_return() As String
        '#########################################################################################################################
        '#####  Name in other Language
        '#########################################################################################################################
        If websource = URL_gatherer Then
            ' ReDim takes an upper bound, so LangueDispo_Abr.Length gives one slot more than there
            ' are abbreviations; slots are filled by the abbreviation index, which starts at 1, so
            ' slot 0 is never written here.
            ReDim s_return(LangueDispo_Abr.Length)
            Dim t_C1, t_C2 As String
            Dim P1, P2 As Integer
            t_C1 = "<br><u><b>Languages:</b></u><br>"
            t_C2 = "<br><br><a href="
            ' Rewrites the indented form of the closing sequence into t_C2, so one end marker
            ' finds the end of the languages block whether or not the page indents it.
            logs = Replace(logs, "<br><br>    <a href=", t_C2)

            ' Lookup pattern used throughout the module: InStr returns 0 for a missing marker,
            ' which makes P1 exactly Len(t_C1), so any P1 greater than Len(t_C1) means the marker
            ' was found and P1 points just past it. Example: a 10-character marker found at
            ' position 5 gives P1 = 15; an end marker at 18 gives nbr_char 3 and Mid(logs, 15, 3).
            P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            P2 = InStr(P1, logs, t_C2, vbTextCompare)

            Dim nbr_char As Integer = P2 - P1
            Dim logs_lang As String = ""
            ' logs_lang stays empty when the Languages heading is absent; the first search for
            ' "/images/" then fails and the loop exits on its first pass.
            If P1 > Len(t_C1) Then
                logs_lang = Mid(logs, P1, nbr_char)
            End If

            Dim P1_double As Integer = P1 + 1
            ' From here on nbr_char also serves as the start position of the next search inside
            ' logs_lang: 1 for the first entry, then one past the previous entry's end marker.
            nbr_char = 1
            t_C2 = "</a><br>"
            Dim ChaineVar As String

            While P1_double < (P2 - Len(t_C2) - 5)
                '##  Name
                t_C1 = "/images/"
                t_C2 = "</a><br>"
                ' One entry runs from just after "/images/" up to the next "</a><br>", so
                ' ChaineVar holds a flag image path followed by the name text for one language.
                P1_double = InStr(nbr_char, logs_lang, t_C1, vbTextCompare) + Len(t_C1)
                Dim P2_double As Integer = InStr(P1_double, logs_lang, t_C2, vbTextCompare)
                nbr_char = P2_double - P1_double
                ' A length of zero or less means no further entry was found, and the While loop is
                ' left.
                If nbr_char > 0 Then
                    ChaineVar = Mid(logs_lang, P1_double, nbr_char)
                Else : Exit While
                End If

                For cnt_foreign As Integer = 1 To LangueDispo_Abr.Length - 1
                    ' A language is recognised by its abbreviation followed by ".gif" anywhere in
                    ' the entry, i.e. by the flag image file name; both sides are lowercased so
                    ' case does not matter.
                    If InStr(LCase(ChaineVar), LCase(LangueDispo_Abr(cnt_foreign)) & ".gif") <> 0 Then
                        If InStr(ChaineVar, "/salvat/") > 0 Then
                            ' Splitting on a quote followed by ">" leaves the visible text after
                            ' the last tag opening as the last array element.
                            Dim ChaineVar_tblindirect() As String = Split(ChaineVar, chr(34) & ">")
                            ' For entries with "/salvat/" in their path, slashes inside the name
                            ' are shown as " // ".
                            s_return(cnt_foreign) = Replace(ChaineVar_tblindirect(UBound(ChaineVar_tblindirect)), "/", " // ")
                        Else
                            '##  words could be all linked
                            Dim ChaineVar_tblindirect() As String = Split(ChaineVar, chr(34) & ">")
                            ' A slash in the remaining text means a link is merged into the name;
                            ' the part after the last "(" is kept, with quotes and ")" removed and
                            ' slashes shown as " // ".
                            If InStr(ChaineVar_tblindirect(UBound(ChaineVar_tblindirect)), "/") > 0 Then
                                '##  Its a Name merged with a link
                                ChaineVar_tblindirect = Split(ChaineVar_tblindirect(UBound(ChaineVar_tblindirect)), "(")
                                s_return(cnt_foreign) = Replace(Replace(Replace(ChaineVar_tblindirect(UBound(ChaineVar_tblindirect)), chr(34), ""), ")", ""), "/", " // ")
                            Else
                                ' Plain names only have their quote characters removed.
                                s_return(cnt_foreign) = Replace(ChaineVar_tblindirect(UBound(ChaineVar_tblindirect)), chr(34), "")
                            End If

                        End If
                    End If
                Next

                ' P1_double is pushed forward so the While test can end the loop, and nbr_char
                ' becomes the next search start one past the previous "</a><br>", so each entry is
                ' read once.
                P1_double += P1 + 1 + nbr_char
                nbr_char = P2_double + 1
            End While


        End If
        Return s_return
    End Function

    ''' <summary>
    ''' Returns the collector number as text; only the URL_gatherer and URL_scryfall_card sources
    ''' are read, and both results go through the final letter removal.
    ''' </summary>
    Public Function Number(ByVal logs As String, ByVal websource As String) As String
        Dim ChaineVar As String
        '################################################################
        '################ Number of the card ############################
        '################################################################
        If websource = URL_gatherer Then
            Dim t_C1 As String = "Card Number:</div><div class=" & chr(34) & "value" & chr(34) & ">"
            Dim t_C2 As String = "</div>"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            ' Besides requiring the marker, the capture must be 1 to 4 characters long; a longer
            ' one means the end marker was not the one closing this value, and the layout whose
            ' value div carries an element id is tried instead.
            If P1 > Len(t_C1) And nbr_char > 0 And nbr_char < 5 Then
                ChaineVar = Mid(logs, P1, nbr_char)
            Else : t_C1 = "Card Number:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_CardNumberValue" & chr(34) & " class=" & chr(34) & "value" & chr(34) & ">"
                t_C2 = "</div>"
                P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, logs, t_C2, vbTextCompare)
                nbr_char = P2 - P1
                If P1 > Len(t_C1) And nbr_char > 0 And nbr_char < 5 Then
                    ChaineVar = Mid(logs, P1, nbr_char)
                End If
            End If

        ElseIf websource = URL_scryfall_card Then
            ' collector_number is a quoted JSON string, so the general quoted pattern of
            ' Get_prop_API_Scryfall reads it directly.
            ChaineVar = Get_prop_API_Scryfall(logs, "collector_number", 1)
        End If
        ' Every "a" and "b" is removed wherever it occurs, so a face suffix disappears: "12a" and
        ' "12b" both become "12".
        ChaineVar = Replace(Replace(ChaineVar, "a", ""), "b", "")

        Return ChaineVar
    End Function
    ''' <summary>
    ''' Finds the multiverse id of the other face; for URL_gatherer it is the id in the first card
    ''' image handler link of the given text, and Nothing when that link is absent.
    ''' </summary>
    Public Function ID_back(ByVal logs As String, ByVal card_id As String, ByVal websource As String) As String
        Dim ChaineVar As String
        '################################################################
        '################ Lien IMG du verso des cartes ##################
        '################################################################
        If websource = URL_gatherer Then
            Dim t_C1 As String = "../../Handlers/Image.ashx?multiverseid="
            Dim t_C2 As String = "&amp;type=card"
            ' The end marker is the HTML-escaped "&amp;type=card", matching the link exactly as it
            ' appears in the page source.
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If nbr_char > 0 And P1 > Len(t_C1) Then
                ChaineVar = Mid(logs, P1, nbr_char)
            Else : ChaineVar = Nothing
            End If
        ElseIf websource = URL_scryfall Then
            Dim t_C1 As String = "multiverse_ids" & Chr(34) & ":["
            Dim t_C2 As String = "]"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If nbr_char > 0 And P1 > Len(t_C1) Then
                ' The multiverse_ids array lists every face; after removing commas and the card's
                ' own id only the other face's id is left. Example: "123,456" with card_id "123"
                ' becomes "123456" and then "456".
                ChaineVar = Replace(Replace(Mid(logs, P1, nbr_char), ",", ""), card_id, "")
            Else : ChaineVar = Nothing
            End If
        End If

        Return ChaineVar
    End Function
    ''' <summary>
    ''' Reads the rarity text and returns it after MTG_Rarity; the Gatherer branch falls back to a
    ''' second text when the first lacks the rarity block.
    ''' </summary>
    Public Function Rarity(ByVal logs As String, ByVal logs_double_faced As String, ByVal websource As String) As String
        Dim ChaineVar As String, ChaineVar_B As String
        '###################################################################################
        '################ Rarity ###########################################################
        '###################################################################################
        If websource = URL_gatherer Then
            ' On Gatherer the rarity is the class name of a span, so the value ends at the closing
            ' single quote, not at a tag.
            Dim t_C1 As String = "<div class=" & chr(34) & "label" & chr(34) & ">Rarity:</div><div class=" & chr(34) & "value" & chr(34) & "><span class='"
            Dim t_C2 As String = "'"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If nbr_char > 0 And P1 > Len(t_C1) Then
                ChaineVar_B = Mid(logs, P1, nbr_char)
            Else
                ' Retries on logs_double_faced; Get_Data passes the other face there for front
                ' faces, and the same text for the second half of a split card.
                logs = logs_double_faced
                t_C1 = "<div class=" & chr(34) & "label" & chr(34) & ">Rarity:</div><div class=" & chr(34) & "value" & chr(34) & "><span class='"
                t_C2 = "'"
                P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, logs, t_C2, vbTextCompare)
                nbr_char = P2 - P1
                If nbr_char > 0 And P1 > Len(t_C1) Then
                    ChaineVar_B = Mid(logs, P1, nbr_char)
                End If
            End If

        ElseIf websource = URL_scryfall_card Then
            ChaineVar_B = Get_prop_API_Scryfall(logs, "rarity", 1)
        End If
        ' Both sources hand their raw value to MTG_Rarity, and its result is what the row
        ' receives.
        ChaineVar = MTG_Functions.MTG_Rarity(ChaineVar_B)

        Return ChaineVar
    End Function
    ''' <summary>
    ''' Bracketed because Type is a keyword; the Gatherer branch returns Nothing when the Types
    ''' block is missing.
    ''' </summary>
    Public Function [Type](ByVal logs As String, ByVal websource As String) As String
        Dim ChaineVar As String
        '###################################################################################
        '################ Type #############################################################
        '###################################################################################
        If websource = URL_gatherer Then
            Dim t_C1 As String = "<div class=" & Chr(34) & "label" & Chr(34) & ">Types:</div><div class=" & Chr(34) & "value" & Chr(34) & ">"
            Dim t_C2 As String = "</div>"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If nbr_char > 0 And P1 > Len(t_C1) Then
                ' Character code 151 gets a leading space and double spaces then collapse to one,
                ' so the separator ends with exactly one space before it whether or not the page
                ' already had one.
                ChaineVar = Replace(Replace(Mid(logs, P1, nbr_char), Chr(151), " " & Chr(151)), "  ", " ")
            Else : ChaineVar = Nothing
            End If


        ElseIf websource = URL_scryfall_card Then
            ChaineVar = Get_prop_API_Scryfall(logs, "type_line", 1)
            ' The same spacing rule is applied to type_line, so both sources produce the same
            ' spacing for the same type line.
            ChaineVar = Replace(Replace(ChaineVar, Chr(151), " " & Chr(151)), "  ", " ")
        End If

        Return ChaineVar
    End Function
    ''' <summary>
    ''' Returns the watermark passed through Capitalize; a missing Gatherer block yields an empty
    ''' string rather than Nothing.
    ''' </summary>
    Public Function Watermark(ByVal logs As String, ByVal websource As String) As String
        Dim ChaineVar As String
        '###################################################################################
        '################ Watermarque ######################################################
        '###################################################################################
        If websource = URL_gatherer Then
            Dim t_C1 As String = "<div class=" & Chr(34) & "label" & Chr(34) & ">Watermark:</div><div id=" & Chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_Watermark" & Chr(34) & " class=" & Chr(34) & "value" & Chr(34) & "><div class=" & Chr(34) & "cardtextbox" & Chr(34) & ">"
            Dim t_C2 As String = "</div>"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If nbr_char > 0 And P1 > Len(t_C1) Then
                ' Italic tags are stripped and character 151 gets the same spacing as in [Type].
                ChaineVar = Replace(Replace(Replace(Replace(Mid(logs, P1, nbr_char), Chr(151), " " & Chr(151)), "  ", " "), "<i>", ""), "</i>", "")
            Else : ChaineVar = ""
            End If


        ElseIf websource = URL_scryfall_card Then
            ChaineVar = Get_prop_API_Scryfall(logs, "watermark", 1)
            ' Keeps only the text before the first quote, so nothing from the following JSON is
            ' carried into the watermark.
            If InStr(ChaineVar, Chr(34)) > 0 Then
                Dim ChaineVar_tblindirect() As String = Split(ChaineVar, Chr(34))
                ChaineVar = ChaineVar_tblindirect(0)
            End If

        End If
        ' Capitalize runs on whichever source produced the value, including the empty result for a
        ' card without a watermark.
        ChaineVar = Capitalize(ChaineVar)

        Return ChaineVar
    End Function
    ''' <summary>
    ''' Returns the mana cost as text, always a string for both handled sources: "" when the card
    ''' has none.
    ''' </summary>
    Public Function Manacost(ByVal logs As String, ByVal websource As String) As String
        Dim ChaineVar As String
        '###################################################################################
        '################ Mana Cost ########################################################
        '###################################################################################
        If websource = URL_gatherer Then
            Dim t_C1 As String = "Mana Cost:</div><div class=" & Chr(34) & "value" & Chr(34) & ">"
            Dim t_C2 As String = "</div>"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            ' Only the presence of the marker is checked here, not the capture length; the
            ' captured markup with mana symbol images goes through MTG_ManaIMGtoTXT in its
            ' "medium" form.
            If P1 > Len(t_C1) Then
                ChaineVar = MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "medium", False)
                ' A "<br />" in the converted text means the capture held more than a cost, so the
                ' cost is treated as empty.
                If InStr(ChaineVar, "<br />") <> 0 Then ChaineVar = ""
            Else : ChaineVar = ""
            End If


        ElseIf websource = URL_scryfall_card Then
            ChaineVar = Get_prop_API_Scryfall(logs, "mana_cost", 1)
            ChaineVar = MTG_ManaSFtoTXT(ChaineVar)
            ' MTG_ManaSFtoTXT can give Nothing, which is turned into "" so the row always receives
            ' a string.
            If IsNothing(ChaineVar) Then ChaineVar = ""
        End If

        Return ChaineVar
    End Function
    ''' <summary>
    ''' Returns the converted mana cost as text; the Gatherer branch never returns an empty value,
    ''' falling back to "0".
    ''' </summary>
    Public Function ConvertedManaCost(ByVal logs As String, ByVal websource As String) As String
        Dim ChaineVar As String, s_conv As Integer
        '###################################################################################
        '################ Converted Mana Cost ##############################################
        '###################################################################################

        If websource = URL_gatherer Then
            Dim t_C1 As String = "Converted Mana Cost:</div><div class=" & Chr(34) & "value" & Chr(34) & ">"
            Dim t_C2 As String = "</div>"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            ' Accepts 1 to 8 characters ending at "</div>".
            If P1 > Len(t_C1) And nbr_char > 0 And nbr_char < 9 Then
                ChaineVar = Mid(logs, P1, nbr_char)
            Else : t_C2 = "<br />"
                P2 = InStr(P1, logs, t_C2, vbTextCompare)
                nbr_char = P2 - P1
                If P1 > Len(t_C1) And nbr_char > 0 And nbr_char < 9 Then
                    ChaineVar = Mid(logs, P1, nbr_char)
                Else : ChaineVar = "0"
                End If
            End If

        ElseIf websource = URL_scryfall_card Then
            ' cmc is an unquoted JSON number, read with the "cmc" pattern of Get_prop_API_Scryfall
            ' that ends at the next comma.
            ChaineVar = Get_prop_API_Scryfall(logs, "cmc", 1)
            If String.IsNullOrWhiteSpace(ChaineVar) = True Then
                ChaineVar = "0"
            Else
                ' The round trip through CInt turns the number into a whole-number string; a blank
                ' value becomes "0" instead.
                s_conv = CInt(ChaineVar)
                ChaineVar = s_conv.ToString
            End If
        End If

        Return ChaineVar
    End Function
    '#################################################################################################################
    '################################################## PUISSANCE ####################################################
    '#################################################################################################################
    Public Function PowerToughness(ByVal logs As String, ByVal multiverse_id As String, ByVal websource As String) As String()
        Dim ChaineVar As String, logs_pt As String, ChaineVar_tblindirect() As String
        Dim retour(1) As String
        retour(0) = Nothing
        retour(1) = Nothing
        '#######################################################################################
        '################ Puissance / Toughness (Pouvoir / endurance)  #########################
        '#######################################################################################
        If websource = URL_gatherer Then
            Dim t_C1 As String = "<div class=" & chr(34) & "label" & chr(34) & "><b>P/T:</b></div><div class=" & chr(34) & "value" & chr(34) & ">"
            Dim t_C2 As String = "</div>"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If P1 > Len(t_C1) Then
                ' Cards whose page states it is one part of a multi-part card do not take P/T from
                ' logs; it is re-read from a fresh download of the printed details page for
                ' multiverse_id.
                If InStr(logs, "This is one part of the multi-part card") = 0 Then       'fuse
                    ChaineVar = Mid(logs, P1, nbr_char)
                    ' Splitting on " / " turns "2 / 3" into {"2", "3"}, and that array replaces
                    ' retour.
                    ChaineVar_tblindirect = Split(ChaineVar, " / ")
                    retour = ChaineVar_tblindirect
                Else
                    logs_pt = GetCodeSource(URL_gatherer & "/Pages/Card/Details.aspx?printed=true&multiverseid=" + multiverse_id)
                    ' Double spaces, line feeds, carriage returns and tabs are removed from the
                    ' downloaded page so the whitespace-free marker can match.
                    ChaineVar = Replace(Replace(Replace(Replace(logs_pt, "  ", ""), vbLf, ""), vbCr, ""), vbTab, "")
                    t_C1 = "<div class=" & chr(34) & "label" & chr(34) & "><b>P/T:</b></div><div class=" & chr(34) & "value" & chr(34) & ">"
                    t_C2 = "</div>"
                    P1 = InStr(1, ChaineVar, t_C1, vbTextCompare) + Len(t_C1)
                    P2 = InStr(P1, ChaineVar, t_C2, vbTextCompare)
                    nbr_char = P2 - P1

                    If P1 > Len(t_C1) And nbr_char > 0 Then
                        ChaineVar = Mid(ChaineVar, P1, nbr_char)
                        ChaineVar_tblindirect = Split(ChaineVar, " / ")
                        retour = ChaineVar_tblindirect
                    Else
                        ' A missing P/T on the printed page gives empty strings, the same result
                        ' as a card without a P/T block.
                        retour(0) = ""
                        retour(1) = ""
                    End If
                End If

            Else
                retour(0) = ""
                retour(1) = ""
            End If

        ElseIf websource = URL_scryfall_card Then
            ' Each value is read as a quoted string; a card without power or toughness gets ""
            ' from Get_prop_API_Scryfall.
            retour(0) = Get_prop_API_Scryfall(logs, "power", 1)
            retour(1) = Get_prop_API_Scryfall(logs, "toughness", 1)
        End If

        ' Applied to both sources after extraction: "{1/2}" becomes "½" and "{^2}" becomes "²", so
        ' a power written "{1/2}" is stored as "½".
        For i_c = 0 To 1
            retour(i_c) = Replace(retour(i_c), "{1/2}", "½")
            retour(i_c) = Replace(retour(i_c), "{^2}", "²")
        Next

        Return retour
    End Function
    '#################################################################################################################
    '################################################## LOYAUTE ######################################################
    '#################################################################################################################
    Public Function Loyalty(ByVal logs As String, ByVal websource As String) As String
        Dim ChaineVar As String
        '#############################################################################################
        '################ Loyalty (Only Planeswalker !!!)  ###########################################
        '#############################################################################################

        If websource = URL_gatherer Then
            Dim t_C1 As String = "<div class=" & Chr(34) & "label" & Chr(34) & ">Loyalty:</div><div class=" & Chr(34) & "value" & Chr(34) & ">"
            Dim t_C2 As String = "</div>"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If P1 > Len(t_C1) Then
                ChaineVar = Mid(logs, P1, nbr_char)
            Else : ChaineVar = ""
            End If


        ElseIf websource = URL_scryfall_card Then
            ChaineVar = Get_prop_API_Scryfall(logs, "loyalty", 1)
        End If

        Return ChaineVar
    End Function
    '#################################################################################################################
    '################################################## TEXTE ########################################################
    '#################################################################################################################
    Public Function Ability(ByVal logs As String, ByVal card_name As String, ByVal boo_get_flipped As Boolean, ByVal websource As String) As String
        Dim ChaineVar As String, Tbl_ChaineVar() As String, ChaineVar_name As String, ChaineVar_type As String, ChaineVar_ability As String
        '######################################################################################################
        '################ Texte / Habilitées de la carte (Ability)  ###########################################
        '######################################################################################################
        If websource = URL_gatherer Then
            Dim t_C1 As String = "<div class=" & chr(34) & "label" & chr(34) & ">Card Text:</div><div class=" & chr(34) & "value" & chr(34) & "><div class=" & chr(34) & "cardtextbox" & chr(34) & ">"
            Dim t_C2 As String = "</div></div>"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If P1 > Len(t_C1) And nbr_char > 0 Then
                ' The first "Card Text" box is converted with the "small" symbol size; a missing
                ' box gives "".
                ChaineVar = MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", False)
            Else : ChaineVar = ""
            End If

            ' Each of the following lookups starts at the previous P2, so the second half's name,
            ' types, text and P/T are taken in page order after the first text box; a section that
            ' isn't found adds nothing.
            If boo_get_flipped = True Then
                'flipped,flipcard,mutate
                t_C1 = "<div class=" & chr(34) & "label" & chr(34) & ">Card Name:</div><div class=" & chr(34) & "value" & chr(34) & ">"
                t_C2 = "</div></div>"
                P1 = InStr(P2, logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, logs, t_C2, vbTextCompare)
                nbr_char = P2 - P1
                If P1 > Len(t_C1) And nbr_char > 0 Then
                    ' The separator is a line break, "-------", two line breaks, then the second
                    ' half's name.
                    ChaineVar = ChaineVar & Options_SautLigne.Value & "-------" & Options_SautLigne.Value & Options_SautLigne.Value & MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", False)
                End If

                t_C1 = "<div class=" & chr(34) & "label" & chr(34) & ">Types:</div><div class=" & chr(34) & "value" & chr(34) & ">"
                t_C2 = "</div></div>"
                P1 = InStr(P2, logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, logs, t_C2, vbTextCompare)
                nbr_char = P2 - P1
                If P1 > Len(t_C1) And nbr_char > 0 Then
                    ChaineVar = ChaineVar & Options_SautLigne.Value & MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", False)
                End If

                t_C1 = "<div class=" & chr(34) & "label" & chr(34) & ">Card Text:</div><div class=" & chr(34) & "value" & chr(34) & ">"
                t_C2 = "</div></div>"
                P1 = InStr(P2, logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, logs, t_C2, vbTextCompare)
                nbr_char = P2 - P1
                If P1 > Len(t_C1) And nbr_char > 0 Then
                    ChaineVar = ChaineVar & Options_SautLigne.Value & Options_SautLigne.Value & MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", False)
                End If

                t_C1 = "<div class=" & chr(34) & "label" & chr(34) & "><b>P/T:</b></div><div class=" & chr(34) & "value" & chr(34) & ">"
                t_C2 = "</div></div>"
                P1 = InStr(P2, logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, logs, t_C2, vbTextCompare)
                nbr_char = P2 - P1
                If P1 > Len(t_C1) And nbr_char > 0 Then
                    ' Spaces are removed from the P/T, so "2 / 3" is appended as "2/3".
                    ChaineVar = ChaineVar & Options_SautLigne.Value & Replace(MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", False), " ", "")
                End If
            End If

        ElseIf websource = URL_scryfall_card Then
            ' Splits at each card_face boundary: element 0 holds the top-level data plus the first
            ' face, element 1 the second face.
            Dim logs_double_faced() As String = Split(logs, "},{" & chr(34) & "object" & chr(34) & ":" & chr(34) & "card_face" & chr(34))
            If boo_get_flipped = False Then
                logs = logs_double_faced(0)
                Dim t_C1 As String = "oracle_text" & chr(34) & ":"
                Dim t_C2 As String = "," & chr(34)
                Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
                Dim nbr_char As Integer = P2 - P1
                ' nbr_char must exceed 2 because the surrounding quotes are dropped. Example: for
                ' oracle_text":"Flying"," the capture is "Flying" with its quotes (8 characters),
                ' and Mid from P1 + 1 for 6 characters gives Flying; escaped quotes are then
                ' unescaped.
                If nbr_char > 2 And P1 > Len(t_C1) Then
                    ChaineVar = Replace(Mid(logs, P1 + 1, nbr_char - 2), "\" & chr(34), chr(34))
                    ChaineVar = MTG_ManaSFtoTXT(ChaineVar)
                    ' Literal \n sequences become the configured line break, each parenthesised
                    ' part is wrapped in the italic markers, and a leftover "}]" is removed.
                    ChaineVar = Replace(Replace(Replace(Replace(ChaineVar, "\n", Options_SautLigne.Value), "(", Options_OuvreItalique.Value & "("), ")", ")" & Options_FermeItalique.Value), "}]", "")
                Else : ChaineVar = ""
                End If
            Else
                logs = logs_double_faced(0)
                Dim logs_double_faced_back As String = logs_double_faced(1)
                Dim t_C1 As String = "oracle_text" & chr(34) & ":"
                Dim t_C2 As String = "," & chr(34)
                Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
                Dim nbr_char As Integer = P2 - P1
                If nbr_char > 0 And P1 > Len(t_C1) Then
                    ' In the flipped branch every quote is removed instead of trimming the outer
                    ' pair, and the closing italic marker goes before ")" rather than after it.
                    ChaineVar = Replace(Mid(logs, P1, nbr_char), chr(34), "")
                    ChaineVar = MTG_ManaSFtoTXT(ChaineVar)
                    ChaineVar = Replace(Replace(Replace(ChaineVar, "\n", Options_SautLigne.Value), "(", Options_OuvreItalique.Value & "("), ")", Options_FermeItalique.Value & ")")
                Else : ChaineVar = ""
                End If


                ' Narrows the back face text to what lies between a face boundary and "}}"; when
                ' that is not found the element is used as it is.
                t_C1 = "},{" & chr(34) & "object" & chr(34) & ":" & chr(34) & "card_face" & chr(34)
                t_C2 = "}}"
                P1 = InStr(1, logs_double_faced_back, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, logs_double_faced_back, t_C2, vbTextCompare)
                nbr_char = P2 - P1
                If nbr_char > 0 And P1 > Len(t_C1) Then
                    logs_double_faced_back = Mid(logs_double_faced_back, P1, nbr_char)
                End If

                ' P1 is taken before adding the marker length, so the search for the closing
                ' quote-comma starts at the name marker; the three replacements turn escaped and
                ' HTML-encoded ampersands and apostrophes back into plain characters.
                t_C1 = chr(34) & "name" & chr(34) & ":" & chr(34)
                t_C2 = chr(34) & ","
                P1 = InStr(1, logs_double_faced_back, t_C1, vbTextCompare)
                P2 = InStr(P1, logs_double_faced_back, t_C2, vbTextCompare)
                P1 = P1 + Len(t_C1)
                nbr_char = P2 - P1
                ChaineVar_name = Mid(logs_double_faced_back, P1, nbr_char)
                ChaineVar_name = Trim(Replace(Replace(Replace(ChaineVar_name, "\u0026", "&"), "&amp;", "&"), "&#39;", "'"))

                ' Type, text and P/T of the back face reuse the single-face extractors on the back
                ' face text.
                ChaineVar_type = [Type](logs_double_faced_back, URL_scryfall_card)
                ChaineVar_ability = Ability(logs_double_faced_back, card_name, False, URL_scryfall_card)
                Dim ChaineVar_PT() As String = PowerToughness(logs_double_faced_back, Nothing, URL_scryfall_card)

                ChaineVar = ChaineVar & Options_SautLigne.Value & "-------" & Options_SautLigne.Value & Options_SautLigne.Value & ChaineVar_name
                ChaineVar = ChaineVar & Options_SautLigne.Value & ChaineVar_type
                ChaineVar = ChaineVar & Options_SautLigne.Value & Options_SautLigne.Value & MTG_ManaSFtoTXT(ChaineVar_ability)

                ' Toughness is cut at its first "}" and joined to power with "/", so power "4" and
                ' toughness "4" are appended as "4/4".
                If Not IsNothing(ChaineVar_PT(0)) And Not IsNothing(ChaineVar_PT(1)) Then
                    Tbl_ChaineVar = Split(ChaineVar_PT(1), "}")
                    ChaineVar = ChaineVar & Options_SautLigne.Value & ChaineVar_PT(0) & "/" & Tbl_ChaineVar(0)

                End If

            End If
        End If

        Return ChaineVar
    End Function
    '#################################################################################################################
    '################################################## FLAVOR #######################################################
    '#################################################################################################################
    Public Function Flavor(ByVal logs As String, ByVal card_name As String, ByVal status_double_faced As String, ByVal websource As String) As Object
        Dim ChaineVar As String
        '#########################################################################################################
        '################ Flavor ################################################################################
        '#########################################################################################################
        If websource = URL_gatherer Then
            If status_double_faced = "a" Then
                Dim t_C1 As String = "<div class=" & chr(34) & "label" & chr(34) & ">Flavor Text:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl03_FlavorText" & chr(34) & " class=" & chr(34) & "value" & chr(34) & "><div class=" & chr(34) & "cardtextbox" & chr(34) & ">"
                Dim t_C2 As String = "</div></div>"
                Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
                Dim nbr_char As Integer = P2 - P1
                If P1 > Len(t_C1) Then
                    ' The True argument is passed to MTG_ManaIMGtoTXT only for flavor text; all
                    ' other converted fields pass False.
                    ChaineVar = MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", True)
                Else
                    t_C1 = "<div class=" & chr(34) & "label" & chr(34) & ">Flavor Text:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl03_FlavorText" & chr(34) & " class=" & chr(34) & "value" & chr(34) & "><div class=" & chr(34) & "cardtextbox" & chr(34) & ">"
                    t_C2 = "</div></div>"
                    P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                    P2 = InStr(P1, logs, t_C2, vbTextCompare)
                    nbr_char = P2 - P1
                    If P1 > Len(t_C1) Then
                        ChaineVar = MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", True)
                    Else
                        t_C1 = "<div class=" & chr(34) & "label" & chr(34) & ">Flavor Text:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl02_FlavorText" & chr(34) & " class=" & chr(34) & "value" & chr(34) & "><div class=" & chr(34) & "cardtextbox" & chr(34) & ">"
                        t_C2 = "</div></div>"
                        P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                        P2 = InStr(P1, logs, t_C2, vbTextCompare)
                        nbr_char = P2 - P1
                        If P1 > Len(t_C1) Then
                            ChaineVar = MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", True)
                        Else : ChaineVar = ""
                        End If
                    End If
                End If
            ElseIf status_double_faced = "b" Then   'fuse
                ' Status "b" tries the ctl04 id with the "cardtextbox" class, then ctl04 with
                ' "flavortextbox", then ctl03 with "cardtextbox".
                Dim t_C1 As String = "<div class=" & chr(34) & "label" & chr(34) & ">Flavor Text:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl04_FlavorText" & chr(34) & " class=" & chr(34) & "value" & chr(34) & "><div class=" & chr(34) & "cardtextbox" & chr(34) & ">"
                Dim t_C2 As String = "</div></div>"
                Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
                Dim nbr_char As Integer = P2 - P1
                If P1 > Len(t_C1) Then
                    ChaineVar = MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", True)
                Else
                    t_C1 = "<div class=" & chr(34) & "label" & chr(34) & ">Flavor Text:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl04_FlavorText" & chr(34) & " class=" & chr(34) & "value" & chr(34) & "><div class=" & chr(34) & "flavortextbox" & chr(34) & ">"
                    t_C2 = "</div></div>"
                    P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                    P2 = InStr(P1, logs, t_C2, vbTextCompare)
                    nbr_char = P2 - P1
                    If P1 > Len(t_C1) Then
                        ChaineVar = MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", True)
                    Else
                        t_C1 = "<div class=" & chr(34) & "label" & chr(34) & ">Flavor Text:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl03_FlavorText" & chr(34) & " class=" & chr(34) & "value" & chr(34) & "><div class=" & chr(34) & "cardtextbox" & chr(34) & ">"
                        t_C2 = "</div></div>"
                        P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                        P2 = InStr(P1, logs, t_C2, vbTextCompare)
                        nbr_char = P2 - P1
                        If P1 > Len(t_C1) Then
                            ChaineVar = MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", True)
                        Else
                            ChaineVar = ""
                        End If
                    End If
                End If
            Else : Dim t_C1 As String = "<div class=" & chr(34) & "label" & chr(34) & ">Flavor Text:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_FlavorText" & chr(34) & " class=" & chr(34) & "value" & chr(34) & "><div class=" & chr(34) & "flavortextbox" & chr(34) & ">"
                Dim t_C2 As String = "</div></div>"
                Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
                Dim nbr_char As Integer = P2 - P1
                If P1 > Len(t_C1) Then
                    ChaineVar = MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", True)
                Else
                    t_C1 = "<div class=" & chr(34) & "label" & chr(34) & ">Flavor Text:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_FlavorText" & chr(34) & " class=" & chr(34) & "value" & chr(34) & "><div class=" & chr(34) & "cardtextbox" & chr(34) & ">"
                    t_C2 = "</div></div>"
                    P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                    P2 = InStr(P1, logs, t_C2, vbTextCompare)
                    nbr_char = P2 - P1
                    If P1 > Len(t_C1) Then
                        ChaineVar = MTG_ManaIMGtoTXT(Mid(logs, P1, nbr_char), "small", True)
                    Else : ChaineVar = ""
                    End If
                End If
            End If

        ElseIf websource = URL_scryfall_card Then
            ' Get_prop_API_Scryfall already wraps a non-blank flavor text in the italic markers
            ' and converts \n to line breaks.
            ChaineVar = Get_prop_API_Scryfall(logs, "flavor_text", 1)
        End If

        Return ChaineVar
    End Function
    '#################################################################################################################
    '################################################## Artiste ######################################################
    '#################################################################################################################
    Public Function Artist(ByVal logs As String, ByVal status_double_faced As String, ByVal card_number As String, ByVal websource As String) As String
        Dim t_C1, t_C2, ChaineVar As String, Tbl_ChaineVar() As String, ChaineVar_indirect() As String
        '#########################################################################################################
        '################ Artist ################################################################################
        '#########################################################################################################

        If websource = URL_gatherer Then
            If status_double_faced = "0" Then
                t_C1 = "Artist:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ArtistCredit" & chr(34) & " class=" & chr(34) & "value" & chr(34) & ">"
            End If
            If status_double_faced = "a" Then
                t_C1 = "Artist:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl02_ArtistCredit" & chr(34) & " class=" & chr(34) & "value" & chr(34) & ">"
            End If
            If status_double_faced = "b" Then
                t_C1 = "Artist:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl03_ArtistCredit" & chr(34) & " class=" & chr(34) & "value" & chr(34) & ">"
            End If
            ' The capture ends at the closing anchor tag, because the artist name is the text of a
            ' link.
            t_C2 = "</a>"

            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If P1 > Len(t_C1) Then
                ' After decoding "&amp;", splitting on ">" makes element 1 the text following the
                ' first ">" of the capture; for a capture like <a href="...">Name the result is
                ' Name.
                Tbl_ChaineVar = Split(Replace(Mid(logs, P1, nbr_char), "&amp;", "&"), ">")
                ' An element 1 equal to "</div" means the value div closed before any link text,
                ' so the artist is blank.
                If Tbl_ChaineVar(1) = "</div" Then Tbl_ChaineVar(1) = ""
                ChaineVar = MTG_CorrectionArtist(Tbl_ChaineVar(1))
            Else    'fuse
                ' Fallbacks for status "a": the plain id, then ctl02, then ctl03.
                If status_double_faced = "a" Then
                    t_C1 = "Artist:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ArtistCredit" & chr(34) & " class=" & chr(34) & "value" & chr(34) & ">"
                    t_C2 = "</a>"
                    P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                    P2 = InStr(P1, logs, t_C2, vbTextCompare)
                    nbr_char = P2 - P1
                    If P1 > Len(t_C1) Then
                        Tbl_ChaineVar = Split(Replace(Mid(logs, P1, nbr_char), "&amp;", "&"), ">")
                        If Tbl_ChaineVar(1) = "</div" Then Tbl_ChaineVar(1) = ""
                        ChaineVar = MTG_CorrectionArtist(Tbl_ChaineVar(1))
                    Else
                        t_C1 = "Artist:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl02_ArtistCredit" & chr(34) & " class=" & chr(34) & "value" & chr(34) & ">"
                        t_C2 = "</a>"
                        P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                        P2 = InStr(P1, logs, t_C2, vbTextCompare)
                        nbr_char = P2 - P1
                        If P1 > Len(t_C1) Then
                            ChaineVar_indirect = Split(Replace(Mid(logs, P1, nbr_char), "&amp;", "&"), ">")
                            ChaineVar = MTG_CorrectionArtist(ChaineVar_indirect(1))
                        Else
                            t_C1 = "Artist:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl03_ArtistCredit" & chr(34) & " class=" & chr(34) & "value" & chr(34) & ">"
                            t_C2 = "</a>"
                            P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                            P2 = InStr(P1, logs, t_C2, vbTextCompare)
                            nbr_char = P2 - P1
                            If P1 > Len(t_C1) Then
                                ChaineVar_indirect = Split(Replace(Mid(logs, P1, nbr_char), "&amp;", "&"), ">")
                                ChaineVar = MTG_CorrectionArtist(ChaineVar_indirect(1))
                            End If
                        End If
                    End If
                ElseIf status_double_faced = "b" Then
                    ' Status "b" falls back to the ctl04 id; when it is also missing the artist is
                    ' "".
                    t_C1 = "Artist:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl04_ArtistCredit" & chr(34) & " class=" & chr(34) & "value" & chr(34) & ">"
                    t_C2 = "</a>"
                    P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                    P2 = InStr(P1, logs, t_C2, vbTextCompare)
                    nbr_char = P2 - P1
                    If P1 > Len(t_C1) Then
                        Tbl_ChaineVar = Split(Replace(Mid(logs, P1, nbr_char), "&amp;", "&"), ">")
                        ChaineVar = MTG_CorrectionArtist(Tbl_ChaineVar(1))
                    Else : ChaineVar = ""
                    End If
                Else    'fuse a
                    ' Any other status tries ctl02 and then ctl03.
                    t_C1 = "Artist:</div><div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl02_ArtistCredit" & chr(34) & " class=" & chr(34) & "value" & chr(34) & ">"
                    t_C2 = "</a>"
                    P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                    P2 = InStr(P1, logs, t_C2, vbTextCompare)
                    nbr_char = P2 - P1
                    If P1 > Len(t_C1) Then
                        Tbl_ChaineVar = Split(Replace(Mid(logs, P1, nbr_char), "&amp;", "&"), ">")
                        ChaineVar = MTG_CorrectionArtist(Tbl_ChaineVar(1))
                    Else
                        t_C1 = "Artist:</div><div id=" & Chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl03_ArtistCredit" & Chr(34) & " class=" & Chr(34) & "value" & Chr(34) & ">"
                        t_C2 = "</a>"
                        P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                        P2 = InStr(P1, logs, t_C2, vbTextCompare)
                        nbr_char = P2 - P1
                        If P1 > Len(t_C1) Then
                            Tbl_ChaineVar = Split(Replace(Mid(logs, P1, nbr_char), "&amp;", "&"), ">")
                            ChaineVar = MTG_CorrectionArtist(Tbl_ChaineVar(1))
                        End If
                    End If

                End If
            End If

        ElseIf websource = URL_scryfall_card Then
            ChaineVar = Replace(MTG_CorrectionArtist(Replace(Get_prop_API_Scryfall(logs, "artist", 1), Chr(34), "")), "\u0026", "&")
        End If
        Return ChaineVar
    End Function
    '#################################################################################################################
    '################################################## Côte de l'oeuvre ##############################################
    '#################################################################################################################
    Public Function Rating(ByVal logs As String, ByVal websource As String) As String
        Dim ChaineVar As String
        '#########################################################################################################
        '################ Rating ################################################################################
        '#########################################################################################################
        If websource = URL_gatherer Then
            Dim t_C1 As String = "class=" & chr(34) & "textRatingValue" & chr(34) & ">"
            Dim t_C2 As String = "</span>"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If P1 > Len(t_C1) Then
                ChaineVar = Mid(logs, P1, nbr_char)
            Else : ChaineVar = ""
            End If
        End If

        Return ChaineVar
    End Function
    '#################################################################################################################
    '################################################## Remarques sur la carte########################################
    '#################################################################################################################
    Public Function Rulings(ByVal logs As String, ByVal websource As String) As String
        ' Turns the rulings table into text lines of the form date : ruling, each starting with
        ' the configured line break.
        Dim t_C1, t_C2, ChaineVar As String
        '############################################################################################################################
        '############ Rulings (Remarques) ###########################################################################################
        '############################################################################################################################

        If websource = URL_gatherer Then
            t_C1 = "<table class=" & chr(34) & "rulingsTable" & chr(34) & " cellpadding=" & chr(34) & "0" & chr(34) & " cellspacing=" & chr(34) & "0" & chr(34) & ">"
            t_C2 = "</table>"
            Dim P1 As Integer = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            ' When the rulings table marker is absent (P1 equals Len(t_C1)) or no closing tag
            ' follows it, the container layout with the "_rulingsContainer" id suffix is tried
            ' instead.
            If nbr_char < 0 Or P1 = Len(t_C1) Then      'If oldstyle Rulings
                t_C1 = "_rulingsContainer" & chr(34) & " class=" & chr(34) & "postContainer" & chr(34) & "><table cellpadding=" & chr(34) & "0" & chr(34) & " cellspacing=" & chr(34) & "0" & chr(34) & ">"
                t_C2 = "</table>"
                P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, logs, t_C2, vbTextCompare)
                nbr_char = P2 - P1
            End If

            If P1 > Len(t_C1) And nbr_char > 0 Then
                ChaineVar = Mid(logs, P1, nbr_char)
                ' Row opening tags are removed for each of the row styles the page uses; these
                ' must match the page character for character.
                ChaineVar = Replace(ChaineVar, chr(60) & "tr class=" & chr(34) & "post evenItem" & chr(34) & " style=" & chr(34) & "background-color: #3a3939;" & chr(34) & ">", "")
                ChaineVar = Replace(ChaineVar, chr(60) & "tr class=" & chr(34) & "post evenItem" & chr(34) & " style=" & chr(34) & "background-color: #efefef;" & chr(34) & ">", "")
                ChaineVar = Replace(ChaineVar, chr(60) & "tr class=" & chr(34) & "post oddItem" & chr(34) & ">", "")
                ChaineVar = Replace(ChaineVar, chr(60) & "tr style=" & chr(34) & "background-color: rgba(255,255,366, 0.08);" & chr(34) & " class=" & chr(34) & "post oddItem" & chr(34) & ">", "")
                ChaineVar = Replace(ChaineVar, chr(60) & "tr class=" & chr(34) & "post oddItem" & chr(34) & " style=" & chr(34) & "background-color: rgba(255,255,366, 0.08);" & chr(34) & ">", "")
                ChaineVar = Replace(ChaineVar, "<autocard>", "")
                ChaineVar = Replace(ChaineVar, "</autocard>", "")
                ChaineVar = Replace(ChaineVar, "&lt;autocard&gt;", "")
                ChaineVar = Replace(ChaineVar, "&lt;/autocard&gt;", "")
                ChaineVar = Replace(ChaineVar, chr(60) & "/td>", "")
                ChaineVar = Replace(ChaineVar, chr(60) & "/tr>", "")
                ' Triple and then double spaces collapse to single spaces so the cell tags below
                ' match exactly.
                ChaineVar = Replace(ChaineVar, "   ", " ")
                ChaineVar = Replace(ChaineVar, "  ", " ")


                ' Cell ids carry two zero-padded counters from 00 to 20, e.g. i = 3 gives "03".
                ' Each date cell opening becomes a line break and each text cell opening becomes "
                ' : ", giving "date : text" lines.
                For i As Integer = 0 To 20
                    Dim i_string As String = i.ToString()
                    If i < 10 Then i_string = "0" & i.ToString()
                    For j As Integer = 0 To 20
                        Dim j_string As String = j.ToString()
                        If j < 10 Then j_string = "0" & j.ToString()
                        ChaineVar = Replace(ChaineVar, chr(60) & "td id=" & Chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl" & i_string & "_rulingsRepeater_ctl" & j_string & "_rulingDate" & Chr(34) & " style=" & Chr(34) & "width: 70px; padding-left: 10px; font-weight: bold;" & Chr(34) & ">", Options_SautLigne.Value)
                        ChaineVar = Replace(ChaineVar, chr(60) & "td id=" & Chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_ctl" & i_string & "_rulingsRepeater_ctl" & j_string & "_rulingText" & Chr(34) & " style=" & Chr(34) & "width: 610px; padding-right: 5px;" & Chr(34) & ">", " : ")
                    Next
                    ' The same replacement for the id form that has only one counter.
                    ChaineVar = Replace(ChaineVar, chr(60) & "td id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_rulingsRepeater_ctl" & i_string & "_rulingDate" & chr(34) & " style=" & chr(34) & "width: 70px; padding-left: 10px; font-weight: bold;" & chr(34) & ">", Options_SautLigne.Value)
                    ChaineVar = Replace(ChaineVar, chr(60) & "td id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_rulingsRepeater_ctl" & i_string & "_rulingText" & chr(34) & " style=" & chr(34) & "width: 610px; padding-right: 5px;" & chr(34) & " class=" & chr(34) & "rulingsText" & chr(34) & ">", " : ")
                Next

                ' Final tidy: "  :" becomes ":", leftover "</td></tr>" is removed and a space
                ' before a line break is dropped.
                ChaineVar = Replace(Replace(Replace(ChaineVar, "  :", ":"), "</td></tr>", ""), " " & Options_SautLigne.Value, Options_SautLigne.Value)

            Else : ChaineVar = ""
            End If
        End If
        ' Mana symbol images inside ruling text become text symbols; this runs after the source
        ' branch, on whatever value it left.
        ChaineVar = MTG_ManaIMGtoTXT(ChaineVar, "small", False)

        Return ChaineVar
    End Function
    ''' <summary>
    ''' Returns the color letters of a card, built by MTG_Color or MTG_ColorFaceBack from the cost,
    ''' type, text and name fields already extracted, plus any color indicator in the page or JSON.
    ''' </summary>
    Public Function Colors(ByVal logs As String, ByVal status_double_faced As String, ByVal card_manacost As String, ByVal card_type As String, ByVal card_ability As String, ByVal card_name As String, ByVal websource As String) As String
        Dim t_C1, t_C2, Chainevide, ChaineVar, s_ColorIdentity, GetSymbole As String
        Dim P1, P2 As Integer
        '######################################################################################
        '################ Color ###############################################################
        '######################################################################################
        If websource = URL_gatherer Then
            ' Back faces (status "b") with a color indicator take their colors from
            ' MTG_ColorFaceBack alone; without an indicator MTG_Color derives them from cost,
            ' type, text and name.
            If status_double_faced = "b" Then
                t_C1 = "Color Indicator:</div><div class=" & chr(34) & "value" & chr(34) & ">"
                t_C2 = "</div>"
                P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, logs, t_C2, vbTextCompare)
                Dim nbr_char As Integer = P2 - P1
                If P1 > Len(t_C1) Then
                    ChaineVar = MTG_ColorFaceBack(Mid(logs, P1, nbr_char), Nothing)
                Else : ChaineVar = MTG_Color(card_manacost, card_type, card_ability, card_name)
                End If
            Else
                t_C1 = "Color Indicator:</div><div class=" & chr(34) & "value" & chr(34) & ">"
                t_C2 = "</div>"
                P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, logs, t_C2, vbTextCompare)
                Dim nbr_char As Integer = P2 - P1
                If P1 > Len(t_C1) Then
                    ' Front faces with an indicator also compute MTG_Color; that result is dropped
                    ' when it contains "C", otherwise it is passed to MTG_ColorFaceBack and
                    ' appended to its output.
                    Chainevide = MTG_Color(card_manacost, card_type, card_ability, card_name)
                    If InStr(Chainevide, "C") > 0 Then Chainevide = ""
                    ChaineVar = MTG_ColorFaceBack(Mid(logs, P1, nbr_char), Chainevide) + Chainevide
                Else : ChaineVar = MTG_Color(card_manacost, card_type, card_ability, card_name)
                End If
            End If
        ElseIf websource = URL_scryfall_card Then
            t_C1 = "color_indicator" & chr(34) & ":"
            t_C2 = chr(34) & ","
            P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            P2 = InStr(P1, logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If nbr_char > 0 And P1 > Len(t_C1) Then
                ' Quotes, brackets and commas are stripped from the captured array text, leaving
                ' bare letters.
                ChaineVar = Replace(Replace(Replace(Replace(Mid(logs, P1, nbr_char), chr(34), ""), "[", ""), "]", ""), ",", "")
            End If
            t_C1 = "colors" & chr(34) & ":"
            t_C2 = "]," & chr(34)
            P1 = InStr(1, logs, t_C1, vbTextCompare) + Len(t_C1)
            P2 = InStr(P1, logs, t_C2, vbTextCompare)
            nbr_char = P2 - P1
            If nbr_char > 0 And P1 > Len(t_C1) Then
                ' colors is read up to the "]," that closes the array: "colors":["W","U"]," gives
                ' "WU", appended after any indicator letters.
                ChaineVar = ChaineVar & Replace(Replace(Replace(Replace(Mid(logs, P1, nbr_char), chr(34), ""), "[", ""), "]", ""), ",", "")
            End If
            ' The JSON letters are appended to the mana cost before MTG_Color, so colors listed in
            ' the JSON count even without matching mana symbols.
            ChaineVar = MTG_Color(card_manacost & ChaineVar, card_type, card_ability, card_name)

            ' With Options_Specify_Gold set and a "K" in the result, the letters K, M, C, L, A, E,
            ' P and S are removed from a copy; if more than one letter remains, " (O)" is appended
            ' to the color.
            If InStr(ChaineVar, "K") And Options_Specify_Gold.Value Then
                s_ColorIdentity = ChaineVar
                Dim tbl_color_base_gold() As String = {"K", "M", "C", "L", "A", "E", "P", "S"}
                For i_Colors_base_gold1 As Integer = 0 To tbl_color_base_gold.Length - 1
                    Dim GetSymbole_base As String = tbl_color_base_gold(i_Colors_base_gold1)
                    s_ColorIdentity = Replace(s_ColorIdentity, GetSymbole_base, "")
                Next
                If Not IsNothing(s_ColorIdentity) Then
                    If s_ColorIdentity.Length > 1 Then ChaineVar = ChaineVar & " (O)"
                End If
            End If
        End If
        Return ChaineVar
    End Function
    '#########################################################################################################
    '################ COLOR IDENTITY #########################################################################
    '#########################################################################################################
    Public Function ColorIdentity(ByVal card_color As String, ByVal card_manacost As String, ByVal card_ability As String, ByVal status_double_faced As String, ByVal logs_double_faced As String) As String
        Dim ChaineVar_card_color, GetSymbole, retour, new_card_ability As String, Tbl_couleur() As String
        Dim nbr As Integer
        retour = ""

        If status_double_faced = URL_scryfall_card Then
            Dim t_C1, t_C2 As String, P1, P2, nbr_char As Integer
            t_C1 = "color_identity" & chr(34) & ":"
            t_C2 = "]," & chr(34)
            P1 = InStr(1, card_color, t_C1, vbTextCompare) + Len(t_C1)
            P2 = InStr(P1, card_color, t_C2, vbTextCompare)
            nbr_char = P2 - P1
            If nbr_char > 0 And P1 > Len(t_C1) Then
                ' Same array cleanup as in Colors: quotes, brackets and commas are removed, so
                ' ["G","W"] becomes "GW".
                ChaineVar_card_color = Replace(Replace(Replace(Replace(Mid(card_color, P1, nbr_char), chr(34), ""), "[", ""), "]", ""), ",", "")
            End If
            retour = ChaineVar_card_color

        Else
            ' Removes the non-color letters and the " (O)", " (H)" and " // " markers, keeping
            ' only letters that can belong to the identity.
            ChaineVar_card_color = Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(card_color, "C", ""), "L", ""), "A", ""), "S", ""), "P", ""), " (O)", ""), " (H)", ""), " // ", ""), "K", ""), "M", "") 'clean couleur
            ' With no color letters left, the colors are read from the mana cost instead, in the
            ' order G, W, U, R, B.
            If String.IsNullOrEmpty(ChaineVar_card_color) Then      'if ChaineVar_card_color= Empty or Nothing
                Dim manacost_ChaineVar_card_color As String = card_manacost
                If InStr(manacost_ChaineVar_card_color, "G") > 0 Then ChaineVar_card_color = ChaineVar_card_color & "G"
                If InStr(manacost_ChaineVar_card_color, "W") > 0 Then ChaineVar_card_color = ChaineVar_card_color & "W"
                If InStr(manacost_ChaineVar_card_color, "U") > 0 Then ChaineVar_card_color = ChaineVar_card_color & "U"
                If InStr(manacost_ChaineVar_card_color, "R") > 0 Then ChaineVar_card_color = ChaineVar_card_color & "R"
                If InStr(manacost_ChaineVar_card_color, "B") > 0 Then ChaineVar_card_color = ChaineVar_card_color & "B"
            End If
            new_card_ability = ""

            'fuse
            If status_double_faced <> "0" Then
                Dim name_ChaineVar_card_color As String = ""
                new_card_ability = Ability(logs_double_faced, name_ChaineVar_card_color, False, URL_gatherer)
                Dim manacost_ChaineVar_card_color As String = Manacost(logs_double_faced, URL_gatherer)
                Dim type_ChaineVar_card_color As String = [Type](logs_double_faced, URL_gatherer)
                Dim color_ChaineVar_card_color As String = Colors(logs_double_faced, status_double_faced, manacost_ChaineVar_card_color, type_ChaineVar_card_color, new_card_ability, name_ChaineVar_card_color, URL_gatherer) 'card_ability
                Dim ChaineVar_card_color_face_b As String = Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(color_ChaineVar_card_color, "C", ""), "L", ""), "A", ""), "S", ""), "P", ""), " (O)", ""), " (H)", ""), "K", ""), "M", "") 'color face b  'clean couleur
                If String.IsNullOrEmpty(ChaineVar_card_color_face_b) Then      'if ChaineVar_card_color= Empty or Nothing
                    Dim manacost_ChaineVar_card_color_face_b As String = manacost_ChaineVar_card_color
                    If InStr(manacost_ChaineVar_card_color_face_b, "G") > 0 Then ChaineVar_card_color_face_b = ChaineVar_card_color_face_b & "G"
                    If InStr(manacost_ChaineVar_card_color_face_b, "W") > 0 Then ChaineVar_card_color_face_b = ChaineVar_card_color_face_b & "W"
                    If InStr(manacost_ChaineVar_card_color_face_b, "U") > 0 Then ChaineVar_card_color_face_b = ChaineVar_card_color_face_b & "U"
                    If InStr(manacost_ChaineVar_card_color_face_b, "R") > 0 Then ChaineVar_card_color_face_b = ChaineVar_card_color_face_b & "R"
                    If InStr(manacost_ChaineVar_card_color_face_b, "B") > 0 Then ChaineVar_card_color_face_b = ChaineVar_card_color_face_b & "B"
                End If
                ChaineVar_card_color = ChaineVar_card_color & ChaineVar_card_color_face_b
            End If

            ' Each character becomes one array element; ChaineVar_card_color can still be Nothing
            ' here, and reading .Length on Nothing throws, which the Catch turns into an empty
            ' array.
            Try
                ReDim Tbl_couleur(ChaineVar_card_color.Length - 1)
                For i_Colors As Integer = 0 To Tbl_couleur.Length - 1
                    Tbl_couleur(i_Colors) = Mid(ChaineVar_card_color, i_Colors + 1, 1)
                Next
            Catch ex As Exception
                ReDim Tbl_couleur(-1)
            End Try

            ' Italic spans are cut out of the combined text before the scan below, so symbols
            ' inside reminder text don't count. Example: "{T}: Add {G}. (Also {R}.)" inside the
            ' italic markers loses the {R} part.
            Dim ChaineVar_card_ability As String = card_ability & new_card_ability
            While InStr(ChaineVar_card_ability, Options_OuvreItalique.Value) > 0
                Dim start_char As Integer = InStr(1, ChaineVar_card_ability, Options_OuvreItalique.Value, vbTextCompare)
                Dim end_char As Integer = InStr(start_char + 1, ChaineVar_card_ability, Options_FermeItalique.Value, vbTextCompare)
                ChaineVar_card_ability = Replace(ChaineVar_card_ability, Mid(ChaineVar_card_ability, start_char, end_char - start_char + 1), "")
            End While


            ' A symbol in the text (written "{X" or "X}") is added to the array, and each of W, U,
            ' B, G, R found in the array is appended once. Example: color "G" with text containing
            ' "{R}" gives "GR" before reordering.
            For Each GetSymbole In {"W", "U", "B", "G", "R"}
                If InStr(ChaineVar_card_ability, "{" & GetSymbole) > 0 Or InStr(ChaineVar_card_ability, GetSymbole & "}") > 0 Then
                    ReDim Preserve Tbl_couleur(Tbl_couleur.Length)
                    Tbl_couleur(Tbl_couleur.Length - 1) = GetSymbole
                End If
                nbr = Array.IndexOf(Tbl_couleur, GetSymbole)
                If nbr > -1 Then retour = retour & GetSymbole
            Next

            ' Reorder_id_color fixes the order of the letters, and any "C" is removed from the
            ' result.
            retour = Reorder_id_color(retour)
            If InStr(retour, "C") > 0 Then retour = Replace(retour, "C", "")

        End If
        Return retour
    End Function
    '#################################################################################################################
    '############################################# 4 Scryfall only ###################################################
    '#################################################################################################################
    Public Function Scan_link(ByVal Logs As String, ByVal CardName As String, ByVal websource As String) As String
        Dim t_C1, t_C2, ChaineVar As String
        Dim P1, P2, nbr_char As Integer
        If websource = URL_scryfall_card Then
            If InStr(CardName, "//") <= 0 Then      'If a not Fuse card
                t_C1 = chr(34) & "name" & chr(34) & ":" & chr(34) & CardName
                t_C2 = "}}"
                P1 = InStr(1, Logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, Logs, t_C2, vbTextCompare)
                nbr_char = P2 - P1

                If nbr_char > 0 And P1 > Len(t_C1) Then Logs = Mid(Logs, P1, nbr_char)

            End If
            t_C1 = chr(34) & "large" & chr(34) & ":" & chr(34)
            t_C2 = chr(34) & ","
            P1 = InStr(1, Logs, t_C1, vbTextCompare) + Len(t_C1)
            P2 = InStr(P1, Logs, t_C2, vbTextCompare)
            nbr_char = P2 - P1
            If nbr_char > 0 And P1 > Len(t_C1) Then ChaineVar = Replace(Mid(Logs, P1, nbr_char), chr(34), "")

        End If

        Return ChaineVar
    End Function
    ''' <summary>
    ''' Returns the quoted set_name value with any quotes removed; only the URL_scryfall_card source
    ''' is read.
    ''' </summary>
    Public Function Set_name(ByVal Logs As String, ByVal websource As String) As String
        Dim t_C1, t_C2, ChaineVar As String
        If websource = URL_scryfall_card Then
            t_C1 = chr(34) & "set_name" & chr(34) & ":" & chr(34)
            t_C2 = chr(34) & ","
            Dim P1 As Integer = InStr(1, Logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, Logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            If nbr_char > 0 And P1 > Len(t_C1) Then ChaineVar = Replace(Mid(Logs, P1, nbr_char), chr(34), "")
        End If

        Return ChaineVar
    End Function
    ''' <summary>
    ''' Returns {EUR, USD, TIX} prices as text; a missing or empty price becomes "N/A". The "tix"
    ''' value uses its own end marker in Get_prop_API_Scryfall.
    ''' </summary>
    Public Function Pricing(ByVal Logs_SF As String) As String()
        Dim retour(2) As String
        retour(0) = Get_prop_API_Scryfall(Logs_SF, "eur", 1)
        retour(1) = Get_prop_API_Scryfall(Logs_SF, "usd", 1)
        retour(2) = Get_prop_API_Scryfall(Logs_SF, "tix", 1)
        For i_c = 0 To 2
            If String.IsNullOrEmpty(retour(i_c)) Then retour(i_c) = "N/A"
        Next
        Return retour
    End Function
    ''' <summary>
    ''' Writes the three prices into the row's pricing_EUR, pricing_USD and pricing_TIX columns only
    ''' when boo is True, then returns the same row.
    ''' </summary>
    Public Function Get_Price(ByVal TempRow As Data.DataRow, ByVal Logs_SF As String, ByVal boo As Boolean)
        If boo = True Then
            Dim tbl_price() As String = Pricing(Logs_SF)
            TempRow("pricing_EUR") = tbl_price(0)
            TempRow("pricing_USD") = tbl_price(1)
            TempRow("pricing_TIX") = tbl_price(2)
        End If
        Return TempRow
    End Function
    '#################################################################################################################
    '############################################# VARIABLES et FUNCTIONS GATHERER ###################################
    '#################################################################################################################
    Public Function Get_ID_var_List(ByVal Logs As String, ByVal multiverseID As String, ByVal websource As String) As String()
        Dim t_C1, t_C2, ChaineVar, ChaineVar_withlink As String
        Dim Result() As String
        ReDim Result(-1)
        If websource = URL_gatherer Then
            t_C1 = "Other Variations:<div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_overlayVariationLinks" & chr(34) & " style=" & chr(34) & "display: inline;" & chr(34) & ">"
            t_C2 = "</div>"
            Dim P1 As Integer = InStr(1, Logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, Logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            ' P1 equal to Len(t_C1) means the overlay variation block is absent, so the plain
            ' "variationLinks" block is looked up instead.
            If P1 = Len(t_C1) Then
                t_C1 = "Other Variations:<div id=" & chr(34) & "ctl00_ctl00_ctl00_MainContent_SubContent_SubContent_variationLinks" & chr(34) & " style=" & chr(34) & "display: inline;" & chr(34) & ">"
                t_C2 = "</div>"
                P1 = InStr(1, Logs, t_C1, vbTextCompare) + Len(t_C1)
                P2 = InStr(P1, Logs, t_C2, vbTextCompare)
                nbr_char = P2 - P1
            End If

            If P1 > Len(t_C1) Then
                ' The scan starts at the beginning of the block and each search restarts at the
                ' previous P2, so every variation link is read once.
                P2 = P1
                nbr_char = 1
                ChaineVar_withlink = ""
                While nbr_char > 0
                    t_C1 = "Details.aspx?multiverseid="
                    t_C2 = chr(34) & " onclick=" & chr(34) & "return SwitchImage(event"
                    P1 = InStr(P2, Logs, t_C1, vbTextCompare) + Len(t_C1)
                    P2 = InStr(P1, Logs, t_C2, vbTextCompare)
                    ' A missing link marker ends the loop by setting nbr_char to 0.
                    If P1 > Len(t_C1) Then nbr_char = P2 - P1 Else nbr_char = 0
                    If nbr_char > 0 Then
                        ChaineVar_withlink = Mid(Logs, P1, nbr_char)
                        ' Ids equal to the current card's are skipped; the array grows by one for
                        ' each other id. Example: links 111, 222, 333 with current id 222 give
                        ' {"111", "333"}.
                        If ChaineVar_withlink <> multiverseID Then
                            ReDim Preserve Result(Result.Length)
                            Result(Result.Length - 1) = ChaineVar_withlink
                        End If
                    End If
                End While

            End If
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Reads one JSON property as text, starting the search at position strt. The leading quote in
    ''' the marker keeps "name" from matching inside "printed_name", and the quote after the colon
    ''' means only string values match, so null or numeric values give "".
    ''' </summary>
    Public Function Get_prop_API_Scryfall(ByVal Logs As String, ByVal prop As String, ByVal strt As Integer) As String
        Dim t_C1, t_C2, ChaineVar As String
        ChaineVar = ""
        If prop = "cmc" Then
            ' cmc is an unquoted number, so its marker has no opening quote and the value ends at
            ' the next comma.
            t_C1 = chr(34) & prop & chr(34) & ":"
            t_C2 = ","
        ElseIf prop = "tix" Then
            t_C1 = chr(34) & prop & chr(34) & ":" & chr(34)
            ' The "tix" value is read up to the quote and closing brace that end the prices
            ' object.
            t_C2 = chr(34) & "},"
        Else
            t_C1 = chr(34) & prop & chr(34) & ":" & chr(34)
            t_C2 = chr(34) & ","
        End If

        Dim P1 As Integer = InStr(strt, Logs, t_C1, vbTextCompare)
        '##### If not property
        If P1 = 0 Then
            ChaineVar = ""
        Else
            ' The end marker is searched from the start of the property marker, before P1 is moved
            ' past it.
            Dim P2 As Integer = InStr(P1, Logs, t_C2, vbTextCompare)
            P1 = P1 + Len(t_C1)
            Dim nbr_char As Integer = P2 - P1
            If nbr_char > 0 Then
                ChaineVar = Mid(Logs, P1, nbr_char)
                ' A quote followed by "]" inside the capture means the value was an array element;
                ' only the text before it is kept.
                If InStr(ChaineVar, chr(34) & "]") > 0 Then
                    Dim ChaineVartblindirect() As String = Split(ChaineVar, chr(34) & "]")
                    ChaineVar = ChaineVartblindirect(0)
                End If
            End If
        End If
        ' printed_text gets the same formatting as oracle text in Ability: symbols converted, \n
        ' turned into line breaks and parenthesised parts wrapped in italic markers.
        If prop = "printed_text" Then
            ChaineVar = MTG_ManaSFtoTXT(ChaineVar)
            ChaineVar = Replace(Replace(Replace(Replace(ChaineVar, "\n", Options_SautLigne.Value), "(", Options_OuvreItalique.Value & "("), ")", Options_FermeItalique.Value & ")"), "}]", "")
        ElseIf prop = "flavor_text" Then
            ' Non-blank flavor text has escaped quotes unescaped, \n turned into line breaks, and
            ' is wrapped in the italic markers.
            If Not String.IsNullOrWhiteSpace(ChaineVar) Then ChaineVar = Options_OuvreItalique.Value & Replace(Replace(ChaineVar, "\" & chr(34), chr(34)), "\n", Options_SautLigne.Value) & Options_FermeItalique.Value
        End If

        Return ChaineVar
    End Function
    ''' <summary>
    ''' Fills TempRow for one card and returns it. The is_special column decides how the text is
    ''' split into faces; English rows get every field from the Gatherer or Scryfall text, other
    ''' languages only printed name, type, text and flavor from the Scryfall JSON.
    ''' </summary>
    Public Function Get_Data(ByVal TempRow As Data.DataRow, ByVal Logs As String, ByVal LogsSF As String, ByVal websource As String, ByVal lang As String)
        Dim boo_get_flipped As Boolean = False
        Dim status_str As String = TempRow("is_special")
        Dim status_double_faced As String = "0"
        Dim logs_double_faced As String = ""
        ' The unsplit text is kept for rulings and for the Scryfall converted cost of split cards.
        Dim Logs_save As String = Logs
        Dim side_face As Integer = 0


        ' "transform_a" and "transform_b" become status "a" or "b", which selects the face text
        ' here and the element ids used by Flavor and Artist.
        If status_str.StartsWith("transform_") Then
            status_double_faced = Replace(status_str, "transform_", "")

            Dim tbl_twofacedLogs(1) As String      'Gatherer logs are different in function of wanted face
            tbl_twofacedLogs = Get_Logs_side(Logs, websource)
            If status_double_faced = "a" Then
                Logs = tbl_twofacedLogs(0)
                logs_double_faced = tbl_twofacedLogs(1)
            ElseIf status_double_faced = "b" Then
                ' Face "b" uses the second part as its own text and the first as the other face;
                ' if there is no second part it keeps the first part and has no other face.
                If Not String.IsNullOrEmpty(tbl_twofacedLogs(1)) Then
                    Logs = tbl_twofacedLogs(1)
                    logs_double_faced = tbl_twofacedLogs(0)
                Else
                    Logs = tbl_twofacedLogs(0)
                    logs_double_faced = ""

                End If

            End If
        ElseIf status_str = "split" Then
            Dim tbl_twofacedLogs(1) As String      'Gatherer logs are different for Fuse card
            tbl_twofacedLogs = Get_Logs_side(Logs, websource)
            Logs = tbl_twofacedLogs(0)
            logs_double_faced = tbl_twofacedLogs(1)
            ' Split cards are processed in two passes, one per half, by the side loop below.
            side_face = 1


        ElseIf status_str = "flip" And websource = URL_scryfall_card Then
            ' For a Scryfall flip card, only the text after the first "card_faces" is kept, so
            ' property searches find the faces' values first.
            Dim tbl_twofacedLogs() As String = Split(Logs, "card_faces")
            Logs = tbl_twofacedLogs(1)

        End If

        If lang = "EN" Then
            '###############################################################
            '####################### ONLY ENGLISH ##########################
            '###############################################################
            If Not IsDBNull(TempRow("number")) Then
                ' A number that previously contained "K" keeps a "K" prefix on the newly read
                ' number, e.g. "K12" stays "K" followed by the read number.
                If InStr(TempRow("number"), "K") > 0 Then
                    Dim varnumber As String = Number(Logs, websource)
                    TempRow("number") = "K" & varnumber
                Else : TempRow("number") = Number(Logs, websource)
                End If
            Else : TempRow("number") = Number(Logs, websource)
            End If
            ' If the number field still holds DBNull, it is read from the Scryfall JSON, and "" is
            ' the last fallback.
            If IsDBNull(TempRow("number")) Then
                TempRow("number") = Number(LogsSF, URL_scryfall_card)
                If IsDBNull(TempRow("number")) Then TempRow("number") = ""
            End If
            TempRow("number_int") = numberToInteger(TempRow("number"))


            ' Only double-faced cards from the Gatherer source get a back image id, read from the
            ' other face's text.
            If status_double_faced <> "0" Then
                If websource = URL_gatherer Then
                    Dim IDimgB As String = ID_back(logs_double_faced, TempRow("id"), websource)
                    TempRow("back_id") = IDimgB
                End If
            Else : TempRow("back_id") = Nothing
            End If

            For i_side As Integer = 0 To side_face
                If i_side = 0 Then
                    TempRow("rarity") = Rarity(Logs, logs_double_faced, websource)
                    TempRow("type") = [Type](Logs, websource)
                    ' Adds " Token" to the name once when the type contains "Token" and the name
                    ' doesn't already end with it.
                    If InStr(TempRow("type"), "Token") > 0 And InStr(TempRow("name"), " Token") = 0 Then TempRow("name") = TempRow("name") + " Token"
                    TempRow("watermark") = Watermark(Logs, websource)
                    TempRow("manacost") = Manacost(Logs, websource)
                    TempRow("converted_manacost") = ConvertedManaCost(Logs, websource)
                    Dim tbl_PT() As String = PowerToughness(Logs, TempRow("id"), websource)
                    TempRow("power") = tbl_PT(0)
                    TempRow("toughness") = tbl_PT(1)
                    TempRow("loyalty") = Loyalty(Logs, websource)
                    ' Ability appends the other half only for flip cards.
                    TempRow("ability") = Ability(Logs, TempRow("name"), status_str = "flip", websource)
                    ' Flavor is read after ability and receives the face status.
                    TempRow("flavor") = Flavor(Logs, TempRow("name"), status_double_faced, websource)         'cause ability_b hooking
                    TempRow("artist") = Artist(Logs, status_double_faced, TempRow("number"), websource)


                Else
                    ' The second pass for split cards appends " // " and the second half's value
                    ' to each field.
                    Dim Chainevide As String = " // "
                    TempRow("rarity") = TempRow("rarity") + Chainevide + Rarity(logs_double_faced, logs_double_faced, websource)
                    TempRow("type") = TempRow("type") + Chainevide + [Type](logs_double_faced, websource)
                    TempRow("watermark") = TempRow("watermark") + Chainevide + Watermark(logs_double_faced, websource)
                    TempRow("manacost") = TempRow("manacost") + Chainevide + Manacost(logs_double_faced, websource)

                    If websource = URL_gatherer Then
                        TempRow("converted_manacost") = TempRow("converted_manacost") + Chainevide + ConvertedManaCost(logs_double_faced, websource)
                    ElseIf websource = URL_scryfall_card Then
                        ' For Scryfall the converted cost is read from the whole card text,
                        ' replacing the first pass value instead of joining two values.
                        TempRow("converted_manacost") = ConvertedManaCost(Logs_save, websource)
                    End If
                    Dim tbl_PT() As String = PowerToughness(logs_double_faced, TempRow("id"), websource)
                    TempRow("power") = TempRow("power") + Chainevide + tbl_PT(0)
                    TempRow("toughness") = TempRow("toughness") + Chainevide + tbl_PT(1)
                    TempRow("loyalty") = TempRow("loyalty") + Chainevide + Loyalty(logs_double_faced, websource)
                    TempRow("ability") = TempRow("ability") + Chainevide + Options_SautLigne.Value + Ability(logs_double_faced, TempRow("name"), status_str = "flip", websource)
                    ' MTG_FuseCorrection adjusts the joined text of both halves.
                    TempRow("ability") = MTG_FuseCorrection(TempRow("ability"))         'For Scryfall fuse Ur Dragon and Planeswalker inside the same zone
                    TempRow("flavor") = TempRow("flavor") + Options_SautLigne.Value + Chainevide + Options_SautLigne.Value + Flavor(logs_double_faced, TempRow("name"), status_double_faced, websource)
                    TempRow("artist") = TempRow("artist") + Chainevide + Artist(logs_double_faced, "b", TempRow("number"), websource)
                    For Each aspectString As String In {"rarity", "type", "watermark", "manacost", "converted_manacost", "power", "toughness", "loyalty", "ability", "flavor", "artist"}
                        ' A field that holds only the separator, with or without the line breaks
                        ' around it, had empty values on both halves and is cleared. Example:
                        ' rarity "" + " // " + "" gives " // ", which becomes "".
                        If TempRow(aspectString) = Chainevide Or TempRow(aspectString) = Options_SautLigne.Value & Chainevide & Options_SautLigne.Value Or TempRow(aspectString) = (Chainevide & Options_SautLigne.Value) Then TempRow(aspectString) = ""
                    Next
                End If
            Next

            TempRow("rating") = Rating(Logs, URL_gatherer)
            ' The rulings are read from the unsplit text with line breaks and tabs removed and
            ' spaces reduced, so the table markers in Rulings can match.
            Dim ChaineVar_rul As String = Replace(Replace(Replace(Replace(Logs_save, "  ", " "), vbLf, ""), vbCr, ""), vbTab, "")

            ChaineVar_rul = Replace(ChaineVar_rul, vbTab, "")
            ChaineVar_rul = Replace(ChaineVar_rul, vbTab, "")
            ChaineVar_rul = Replace(ChaineVar_rul, "  ", " ")
            ChaineVar_rul = Replace(ChaineVar_rul, "  ", "")
            TempRow("ruling") = Rulings(ChaineVar_rul, websource)
            ' Order matters: Colors reads manacost, type and ability written above, ColorIdentity
            ' reads the color just written, and MTG_Mana_produit reads ability and type.
            TempRow("color") = Colors(Logs, status_double_faced, TempRow("manacost"), TempRow("type"), TempRow("ability"), TempRow("name"), websource)
            TempRow("color_identity") = ColorIdentity(TempRow("color"), TempRow("manacost"), TempRow("ability"), status_double_faced, logs_double_faced)
            TempRow("generated_mana") = MTG_Mana_produit(TempRow("ability"), TempRow("type"), TempRow("name"))


        Else
            '#################################################################################
            '################### For foreign Language ########################################
            '#################################################################################
            For i_side As Integer = 0 To side_face
                If i_side = 0 Then
                    ' Foreign fields come from the printed_* properties of the JSON for that
                    ' language.
                    TempRow("name_" & lang) = Get_prop_API_Scryfall(Logs, "printed_name", 1)
                    TempRow("type_" & lang) = Get_prop_API_Scryfall(Logs, "printed_type_line", 1)
                    TempRow("ability_" & lang) = Get_prop_API_Scryfall(Logs, "printed_text", 1)
                    TempRow("flavor_" & lang) = Get_prop_API_Scryfall(Logs, "flavor_text", 1)
                Else
                    Dim Chainevide As String = " // "
                    TempRow("name_" & lang) = TempRow("name_" & lang) + Chainevide + Get_prop_API_Scryfall(logs_double_faced, "printed_name", 1)
                    TempRow("type_" & lang) = TempRow("type_" & lang) + Chainevide + Get_prop_API_Scryfall(logs_double_faced, "printed_type_line", 1)
                    TempRow("ability_" & lang) = TempRow("ability_" & lang) + Chainevide + Get_prop_API_Scryfall(logs_double_faced, "printed_text", 1)
                    TempRow("flavor_" & lang) = TempRow("flavor_" & lang) + Chainevide + Get_prop_API_Scryfall(logs_double_faced, "flavor_text", 1)
                    ' Same clearing of separator-only values as for English, limited to type,
                    ' flavor and ability.
                    For Each aspectString As String In {"type_" & lang, "flavor_" & lang, "ability_" & lang}
                        If TempRow(aspectString) = Chainevide Or TempRow(aspectString) = Options_SautLigne.Value & Chainevide & Options_SautLigne.Value Or TempRow(aspectString) = (Chainevide & Options_SautLigne.Value) Then TempRow(aspectString) = ""
                    Next
                End If
            Next

        End If

        Return TempRow
    End Function
    ''' <summary>
    ''' Splits the text into {face a, face b}. Face a defaults to the whole text and face b to "",
    ''' which is what a source other than the two handled ones returns.
    ''' </summary>
    Public Function Get_Logs_side(ByVal Logs As String, ByVal websource As String) As String()
        Dim t_C1, t_C2, ChaineVar_face_a, ChaineVar_face_b As String
        Dim Result(1) As String
        ChaineVar_face_a = Logs
        ChaineVar_face_b = ""
        If websource = URL_gatherer Then
            t_C1 = "<table"
            t_C2 = "<!-- End Card Details Table -->"
            Dim P1 As Integer = InStr(1, Logs, t_C1, vbTextCompare) + Len(t_C1)
            Dim P2 As Integer = InStr(P1, Logs, t_C2, vbTextCompare)
            Dim nbr_char As Integer = P2 - P1
            ' Gatherer face a runs from just after the first "<table" up to the end-of-details
            ' comment.
            ChaineVar_face_a = Mid(Logs, P1, nbr_char)

            'both side for tokens
            t_C1 = "</table>"
            ' Gatherer face b runs from after the first "</table>" to the character before the
            ' last, so it holds the second details table when the page has one.
            P1 = InStr(1, Logs, t_C1, vbTextCompare) + Len(t_C1)
            P2 = Logs.Length - 1
            nbr_char = P2 - P1
            ChaineVar_face_b = Mid(Logs, P1, nbr_char)
        ElseIf websource = URL_scryfall_card Then
            Dim P1 As Integer = InStr(1, Logs, chr(34) & "object" & chr(34) & ":" & chr(34) & "card_face" & chr(34), vbTextCompare)
            t_C2 = "},{" & chr(34) & "object" & chr(34) & ":" & chr(34) & "card_face" & chr(34)
            If P1 > 0 Then
                Dim P2 As Integer = InStr(P1, Logs, t_C2, vbTextCompare)
                Dim nbr_char As Integer = P2 - P1
                ' Scryfall face a is the first card_face object up to the start of the second one.
                If nbr_char > 0 Then ChaineVar_face_a = Mid(Logs, P1, nbr_char)
                If P2 > 0 Then
                    P1 = InStr(P2, Logs, chr(34) & "object" & chr(34) & ":" & chr(34) & "card_face" & chr(34), vbTextCompare)
                    t_C2 = "}]"
                    If P1 > 0 Then
                        P2 = InStr(P1, Logs, t_C2, vbTextCompare)
                        nbr_char = P2 - P1
                        If nbr_char > 0 Then
                            ' The text after the faces array, starting at its closing "]" and
                            ' stopping before the final character, is appended to both faces, so
                            ' top-level properties stay available to each. Example: face a gets
                            ' its own fields plus that top-level tail.
                            Dim qtar As String = Mid(Logs, P2 + 1, Logs.Length - P2 - 1)
                            ChaineVar_face_a &= qtar
                            ChaineVar_face_b = Mid(Logs, P1, nbr_char) & qtar
                        Else
                            ' When no "}]" follows the second face, face a falls back to the whole
                            ' text.
                            ChaineVar_face_a = Logs
                        End If

                    End If
                End If
            End If
        End If
        Result(0) = ChaineVar_face_a
        Result(1) = ChaineVar_face_b
        Return Result
    End Function
    ''' <summary>
    ''' Orders per-language JSON texts by language: each text's "lang" value is lowercased and
    ''' looked up in LangueDispo_AbrSryfall, and that index is the slot in the result, so the result
    ''' is expected to line up with LangueDispo_ToDownload. Texts with a blank or unknown language
    ''' are dropped, and a later text with the same language replaces an earlier one.
    ''' </summary>
    Public Function LogsForeign_prepare(ByVal logs() As String) As String()
        Dim retour(LangueDispo_ToDownload.Length - 1) As String

        For i As Integer = 0 To logs.Length - 1
            Dim langabr As String = Get_prop_API_Scryfall(logs(i), "lang", 1)
            If Not String.IsNullOrWhiteSpace(langabr) Then
                Dim langbr_trad As Integer = Array.IndexOf(LangueDispo_AbrSryfall, LCase(langabr))
                If langbr_trad > -1 Then retour(langbr_trad) = logs(i)
            End If
        Next

        Return retour
    End Function
End Module
