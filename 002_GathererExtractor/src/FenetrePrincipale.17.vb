' Fetches a Scryfall card picture for one row of the card table and shows it in the form's card
' picture box, setting the shared _status field to 1 when the picture is shown or 0 when a step
' throws. AffichageImage_Scryfall first builds two candidate image addresses, either parsed from
' an "SF-" id or found through a by-id page lookup, with a set/number page lookup when the by-id
' page is not found. It then works down a chain of nested fallbacks until one download returns a
' picture. The scan type option sets the picture box bounds and the post-processing: none for
' Original, OriginalToFullSF for Fullscan and Border cropped (Border cropped is also resized), and
' OriginalToCroppedSF for Art cropped. Brightness and contrast are applied last in every mode.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO

Partial Public Class FenetrePrincipale
   Inherits Form

#Region "Extraction functions"
   ''' <summary>
   ''' ii indexes a row of MasterBaseDataSet's "card" table. URL_Good_2 is the first address tried
   ''' and URL_Good_3 the second. SetCode_Number holds the lowercased set code in slot 0 and the
   ''' card number in slot 1, and the later fallbacks reuse them. Page fetches through
   ''' CodeSourceDirect are each followed by a Scryfall_delay pause.
   ''' </summary>
   Private Sub AffichageImage_Scryfall(ii As Integer) ' Affichage image pour scryfall
      Dim URL_Good_2 As String = ""
      Dim URL_Good_3 As String = ""
      ' Declared with three slots. In the "SF-" branch Split replaces the whole array. In the
      ' other branch only slots 0 and 1 are filled, and only when the set is found.
      Dim SetCode_Number(2) As String
      ' Non-numeric ids starting with "SF-" carry the set code and number as "SF-<set>_<number>".
      ' For example "SF-abc_12" gives set "abc" with number "12" for the first address, and "12a"
      ' for the second. The id must contain an underscore, otherwise SetCode_Number(1) does not
      ' exist.
      If Not IsNumeric(MasterBaseDataSet.Tables("card").Rows(ii).Item("id")) And (InStr(MasterBaseDataSet.Tables("card").Rows(ii).Item("id"), "SF-") > 0) Then
         SetCode_Number = Split(Replace(MasterBaseDataSet.Tables("card").Rows(ii).Item("id"), "SF-", ""), "_")
         URL_Good_2 = Replace(Replace(URL_scryfall_scan, "[card_number]", SetCode_Number(1)), "[scryfall_setcode]", LCase(SetCode_Number(0)))
         URL_Good_3 = Replace(Replace(URL_scryfall_scan, "[card_number]", SetCode_Number(1) & "a"), "[scryfall_setcode]", LCase(SetCode_Number(0)))
      Else
         ' Val reads the leading digits of the id, so a non-numeric id without "SF-" gives 0 here.
         Dim Card_ID As Integer = Val(MasterBaseDataSet.Tables("card").Rows(ii).Item("id"))
         ' One id is swapped for another before any address is built. The substituted value also
         ' feeds URL_Good_3 below.
         If Card_ID = 247125 Then
            Card_ID = 247122
         End If
         Dim URL_Good As String = Replace(URL_scryfall_card_by_id, "[card_id]", Card_ID)
         Dim Card_Page As String = CodeSourceDirect(URL_Good)
         Thread.Sleep(Scryfall_delay)
         ' CodeSourceDirect's result is compared with this marker text to tell a missing page from
         ' a real one.
         If Not Card_Page = "!! NOT FOUND !!" Then
            ' Scan_link gets the fetched page, the card name and the card address template, and
            ' its result becomes the first candidate.
            URL_Good_2 = Scan_link(Card_Page, MasterBaseDataSet.Tables("card").Rows(ii).Item("name"), URL_scryfall_card)
            ' The second candidate asks the same by-id address for the image itself through the
            ' format=image query.
            URL_Good_3 = Replace(URL_scryfall_card_by_id, "[card_id]", Card_ID) & "?format=image"
            ' Set code and number from the tables, for the set/number and name-search fallbacks.
            If Not IsDBNull(MasterBaseDataSet.Tables("card").Rows(ii).Item("number")) Then
               ' The card's "set" value is matched against the "name_gatherer" column, and the
               ' matching row supplies the official code.
               Dim Index_d As Integer = Array.IndexOf(DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer"), MasterBaseDataSet.Tables("card").Rows(ii).Item("set"))
               If Index_d > -1 Then
                  SetCode_Number(0) = LCase(MasterBaseDataSet.Tables("set").Rows(Index_d).Item("code_official"))
                  SetCode_Number(1) = MasterBaseDataSet.Tables("card").Rows(ii).Item("number")
               End If
            End If
         ElseIf Not IsDBNull(MasterBaseDataSet.Tables("card").Rows(ii).Item("number")) Then
            ' Reached only when the by-id page was not found and the row has a number. The
            ' set/number card page then supplies the first candidate, and URL_Good_3 stays empty.
            Dim Set_Names_Gatherer(-1) As String
            Set_Names_Gatherer = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")
            ' Array.IndexOf returns -1 for an unknown set name; the addresses then stay empty and
            ' the fallbacks below decide _status.
            Dim Index_b As Integer = Array.IndexOf(Set_Names_Gatherer, MasterBaseDataSet.Tables("card").Rows(ii).Item("set"))
            If Index_b > -1 Then
               SetCode_Number(0) = LCase(MasterBaseDataSet.Tables("set").Rows(Index_b).Item("code_official"))
               SetCode_Number(1) = MasterBaseDataSet.Tables("card").Rows(ii).Item("number")
               ' URL_Good is reused here for the set/number card page address.
               URL_Good = Replace(Replace(URL_scryfall_card, "[card_number]", SetCode_Number(1)), "[scryfall_setcode]", LCase(SetCode_Number(0)))
               Card_Page = CodeSourceDirect(URL_Good)
               Thread.Sleep(Scryfall_delay)
               URL_Good_2 = Scan_link(Card_Page, MasterBaseDataSet.Tables("card").Rows(ii).Item("name"), URL_scryfall_card)
            End If
         End If
      End If
      ' If the option holds none of the four handled values, no download happens and _status keeps
      ' its previous value.
      If Options_Scan_Type.Value = "Original" Then
         ' Invoke runs the bounds setter on the thread that owns the form. The four integers are
         ' left, top, width and height for this mode.
         Invoke(New deleg9(AddressOf Set_PictureBoxCarte_LocationSize), 7, 20, 223, 311)
         ' The same six-step fallback chain appears in all three mode branches, so a change to one
         ' must be copied to the other two.
         Try
            Dim Bmp_Final As BitmapFast
            Try
               Bmp_Final = CodeSourceSpecialPicture(URL_Good_2, "")
            Catch ex2 As Exception
               Try
                  Bmp_Final = CodeSourceSpecialPicture(URL_Good_3, "")
               Catch ex3 As Exception
                  Try
                     ' The replacements run in order over the whole string, so a later one can act
                     ' on text an earlier one produced. For example "bsa" becomes "bas" after the
                     ' first replacement, and the third then turns it into "abs".
                     Bmp_Final = CodeSourceSpecialPicture(Replace(Replace(Replace(URL_Good_3, "sa", "as"), "sb", "bs"), "ba", "ab"), "")
                  Catch ex4 As Exception
                     Try
                        ' Fourth attempt: fetch the set/number card page, extract a link with
                        ' Scan_link and download from it.
                        Dim URL_2_1 As String = Replace(Replace(URL_scryfall_card, "[card_number]", SetCode_Number(1)), "[scryfall_setcode]", LCase(SetCode_Number(0)))
                        Dim Card_Page_Set_Number As String = CodeSourceDirect(URL_2_1)
                        Thread.Sleep(Scryfall_delay)
                        URL_Good_3 = Scan_link(Card_Page_Set_Number, MasterBaseDataSet.Tables("card").Rows(ii).Item("name"), URL_scryfall_card)
                        Bmp_Final = CodeSourceSpecialPicture(URL_Good_3, "")
                     Catch ex5 As Exception
                        Dim Set_Names_Gatherer(-1) As String
                        Set_Names_Gatherer = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")
                        ' The set index is looked up again from the card's set name, independently
                        ' of SetCode_Number.
                        Dim Index_c As Integer = Array.IndexOf(Set_Names_Gatherer, MasterBaseDataSet.Tables("card").Rows(ii).Item("set"))
                        ' When slot 0 equals "t" followed by the set's official code (for example
                        ' "tabc" against "abc"), the next download is attempted with the literal
                        ' text "skip". Otherwise a scan address is built from the table's code and
                        ' number.
                        If LCase(SetCode_Number(0)) = "t" + LCase(MasterBaseDataSet.Tables("set").Rows(Index_c).Item("code_official")) Then
                           URL_Good_3 = "skip"
                        Else
                           URL_Good_3 = Replace(Replace(URL_scryfall_scan, "[scryfall_setcode]", LCase(MasterBaseDataSet.Tables("set").Rows(Index_c).Item("code_official"))), "[card_number]", MasterBaseDataSet.Tables("card").Rows(ii).Item("number"))
                        End If
                        Try
                           Bmp_Final = CodeSourceSpecialPicture(URL_Good_3, "")
                        Catch ex6 As Exception
                           ' Last attempt: the search address adds the raw card name, a set filter
                           ' with the lowercased code, English language and all printings.
                           ' Scan_link then picks a card link from the results page.
                           Dim URL_2_2 As String = URL_scryfall_search + MasterBaseDataSet.Tables("card").Rows(ii).Item("name") + "%E2%80%9D+set%3A" + LCase(SetCode_Number(0)) + "+lang=en&unique=prints"
                           Dim Search_Page As String = CodeSourceDirect(URL_2_2)
                           URL_Good_3 = Scan_link(Search_Page, MasterBaseDataSet.Tables("card").Rows(ii).Item("name"), URL_scryfall_card)
                           Bmp_Final = CodeSourceSpecialPicture(URL_Good_3, "")
                        End Try
                     End Try
                  End Try
               End Try
            End Try
            ' Brightness and contrast run only for non-zero option values, and brightness runs
            ' before contrast.
            If Not Options_scan_Brightness.Value = 0 Then
               Bmp_Final.ModifierBrightness(Options_scan_Brightness.Value)
            End If
            If Not Options_scan_Contrast.Value = 0 Then
               Bmp_Final.ModifierContrast(Options_scan_Contrast.Value)
            End If
            ' WaitOnLoad is set before Image is assigned.
            PictureBoxCarte.WaitOnLoad = True
            PictureBoxCarte.Image = Bmp_Final.Get_Bitmap
            Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), True)
            ' Reached only when a download succeeded and every later step ran without throwing.
            _status = 1
         Catch ex11 As Exception
            ' Any exception that escapes the inner chain, including one from the final search
            ' attempt or the image steps, ends here.
            _status = 0
         End Try
      ElseIf Options_Scan_Type.Value = "Fullscan" Or Options_Scan_Type.Value = "Border cropped" Then
         ' Full-scan bounds are smaller and further inset than the Original bounds.
         Invoke(New deleg9(AddressOf Set_PictureBoxCarte_LocationSize), 19, 32, 199, 285)
         ' Récupération de id set pour déterminer si un offset scryfall doit être appliqué ou non (basé sur la date)
         Dim SetDate As String
         ' This lookup matches the row's "set_code" against the set table's "code" column, not
         ' against "name_gatherer" as the address steps do.
         Dim SearchSetID As String = MasterBaseDataSet.Tables("card").Rows(ii).Item("set_code")
         Dim SearchSetID_list As String() = DataColumnToArray(MasterBaseDataSet.Tables("set"), "code")
         Dim Index_x As Integer = Array.IndexOf(Of String)(SearchSetID_list, SearchSetID)
         ' With no matching set, SetDate stays empty and OriginalToFullSF receives "".
         If Index_x > -1 Then
            SetDate = MasterBaseDataSet.Tables("set").Rows(Index_x).Item("date")
         Else
            SetDate = ""
         End If
         Try
            Dim Bmp_Final_2 As BitmapFast
            ' The downloaded picture goes into Bmp_Final_2 first, because it is converted
            ' afterwards.
            Try
               Bmp_Final_2 = CodeSourceSpecialPicture(URL_Good_2, "")
            Catch ex2 As Exception
               Try
                  Bmp_Final_2 = CodeSourceSpecialPicture(URL_Good_3, "")
               Catch ex3 As Exception
                  Try
                     Bmp_Final_2 = CodeSourceSpecialPicture(Replace(Replace(Replace(URL_Good_3, "sa", "as"), "sb", "bs"), "ba", "ab"), "")
                  Catch ex4 As Exception
                     Try
                        Dim URL_2_1 As String = Replace(Replace(URL_scryfall_card, "[card_number]", SetCode_Number(1)), "[scryfall_setcode]", LCase(SetCode_Number(0)))
                        Dim Card_Page_Set_Number As String = CodeSourceDirect(URL_2_1)
                        Thread.Sleep(Scryfall_delay)
                        URL_Good_3 = Scan_link(Card_Page_Set_Number, MasterBaseDataSet.Tables("card").Rows(ii).Item("name"), URL_scryfall_card)
                        Bmp_Final_2 = CodeSourceSpecialPicture(URL_Good_3, "")
                     Catch ex5 As Exception
                        Dim Set_Names_Gatherer(-1) As String
                        Set_Names_Gatherer = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")
                        Dim Index_c As Integer = Array.IndexOf(Set_Names_Gatherer, MasterBaseDataSet.Tables("card").Rows(ii).Item("set"))
                        If LCase(SetCode_Number(0)) = "t" + LCase(MasterBaseDataSet.Tables("set").Rows(Index_c).Item("code_official")) Then
                           URL_Good_3 = "skip"
                        Else
                           URL_Good_3 = Replace(Replace(URL_scryfall_scan, "[scryfall_setcode]", LCase(MasterBaseDataSet.Tables("set").Rows(Index_c).Item("code_official"))), "[card_number]", MasterBaseDataSet.Tables("card").Rows(ii).Item("number"))
                        End If
                        Try
                           Bmp_Final_2 = CodeSourceSpecialPicture(URL_Good_3, "")
                        Catch ex6 As Exception
                           Dim URL_2_2 As String = URL_scryfall_search + MasterBaseDataSet.Tables("card").Rows(ii).Item("name") + "%E2%80%9D+set%3A" + LCase(SetCode_Number(0)) + "+lang=en&unique=prints"
                           Dim Search_Page As String = CodeSourceDirect(URL_2_2)
                           URL_Good_3 = Scan_link(Search_Page, MasterBaseDataSet.Tables("card").Rows(ii).Item("name"), URL_scryfall_card)
                           Bmp_Final_2 = CodeSourceSpecialPicture(URL_Good_3, "")
                        End Try
                     End Try
                  End Try
               End Try
            End Try
            ' Application de l'offset si nécessaire
            Dim Offset As Integer = 0
            ' Fullscan keeps offset 0, and only Border cropped passes Scryfall_offset_BorderCrop.
            If Options_Scan_Type.Value = "Border cropped" Then
               Offset = Scryfall_offset_BorderCrop
            End If
            ' The conversion receives the set date, the set name, the card id and the offset.
            Dim Bmp_Final As BitmapFast = OriginalToFullSF(Bmp_Final_2, SetDate, MasterBaseDataSet.Tables("card").Rows(ii).Item("set"), MasterBaseDataSet.Tables("card").Rows(ii).Item("id"), Offset)
            If Options_Scan_Type.Value = "Border cropped" Then
               Dim Temp_Img As Image = Bmp_Final.Get_Bitmap
               ' The Border cropped result is resized to 480 by 680 and wrapped in a new
               ' BitmapFast so brightness and contrast apply to the resized picture.
               Temp_Img = ResizeImage(Temp_Img, New Size(480, 680), False)
               Bmp_Final = New BitmapFast(Temp_Img)
            End If
            If Not Options_scan_Brightness.Value = 0 Then
               Bmp_Final.ModifierBrightness(Options_scan_Brightness.Value)
            End If
            If Not Options_scan_Contrast.Value = 0 Then
               Bmp_Final.ModifierContrast(Options_scan_Contrast.Value)
            End If
            PictureBoxCarte.WaitOnLoad = True
            PictureBoxCarte.Image = Bmp_Final.Get_Bitmap
            Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), True)
            _status = 1
         Catch ex11 As Exception
            _status = 0
         End Try
      ElseIf Options_Scan_Type.Value = "Art cropped" Then
         ' The art-only bounds are a short wide box placed lower in the card area.
         Invoke(New deleg9(AddressOf Set_PictureBoxCarte_LocationSize), 34, 110, 169, 128)
         Try
            Dim Bmp_Final As BitmapFast
            Try
               Bmp_Final = CodeSourceSpecialPicture(URL_Good_2, "")
            Catch ex2 As Exception
               Try
                  Bmp_Final = CodeSourceSpecialPicture(URL_Good_3, "")
               Catch ex3 As Exception
                  Try
                     Bmp_Final = CodeSourceSpecialPicture(Replace(Replace(Replace(URL_Good_3, "sa", "as"), "sb", "bs"), "ba", "ab"), "")
                  Catch ex4 As Exception
                     Try
                        Dim URL_2_1 As String = Replace(Replace(URL_scryfall_card, "[card_number]", SetCode_Number(1)), "[scryfall_setcode]", LCase(SetCode_Number(0)))
                        Dim Card_Page_Set_Number As String = CodeSourceDirect(URL_2_1)
                        Thread.Sleep(Scryfall_delay)
                        URL_Good_3 = Scan_link(Card_Page_Set_Number, MasterBaseDataSet.Tables("card").Rows(ii).Item("name"), URL_scryfall_card)
                        Bmp_Final = CodeSourceSpecialPicture(URL_Good_3, "")
                     Catch ex5 As Exception
                        Dim Set_Names_Gatherer(-1) As String
                        Set_Names_Gatherer = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")
                        Dim Index_c As Integer = Array.IndexOf(Set_Names_Gatherer, MasterBaseDataSet.Tables("card").Rows(ii).Item("set"))
                        If LCase(SetCode_Number(0)) = "t" + LCase(MasterBaseDataSet.Tables("set").Rows(Index_c).Item("code_official")) Then
                           URL_Good_3 = "skip"
                        Else
                           URL_Good_3 = Replace(Replace(URL_scryfall_scan, "[scryfall_setcode]", LCase(MasterBaseDataSet.Tables("set").Rows(Index_c).Item("code_official"))), "[card_number]", MasterBaseDataSet.Tables("card").Rows(ii).Item("number"))
                        End If
                        Try
                           Bmp_Final = CodeSourceSpecialPicture(URL_Good_3, "")
                        Catch ex6 As Exception
                           Dim URL_2_2 As String = URL_scryfall_search + MasterBaseDataSet.Tables("card").Rows(ii).Item("name") + "%E2%80%9D+set%3A" + LCase(SetCode_Number(0)) + "+lang=en&unique=prints"
                           Dim Search_Page As String = CodeSourceDirect(URL_2_2)
                           URL_Good_3 = Scan_link(Search_Page, MasterBaseDataSet.Tables("card").Rows(ii).Item("name"), URL_scryfall_card)
                           Bmp_Final = CodeSourceSpecialPicture(URL_Good_3, "")
                        End Try
                     End Try
                  End Try
               End Try
            End Try
            ' The art crop runs before brightness and contrast, so those adjustments touch only
            ' the cropped region.
            Dim Bmp_Final_2 As BitmapFast = OriginalToCroppedSF(Bmp_Final)
            If Not Options_scan_Brightness.Value = 0 Then
               Bmp_Final_2.ModifierBrightness(Options_scan_Brightness.Value)
            End If
            If Not Options_scan_Contrast.Value = 0 Then
               Bmp_Final_2.ModifierContrast(Options_scan_Contrast.Value)
            End If
            PictureBoxCarte.WaitOnLoad = True
            PictureBoxCarte.Image = Bmp_Final_2.Get_Bitmap
            Invoke(New deleg6(AddressOf Set_PictureBoxCarte_Visible), True)
            ' As in the other modes, _status is set only after the picture is visible.
            _status = 1
         Catch ex11 As Exception
            _status = 0
         End Try
      End If
   End Sub

#End Region

End Class
