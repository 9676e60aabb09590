' Applies edited option values to the card data in the main window's dataset, and writes one
' format's legality lists to an XML file. Modify_fromOptions compares each option's Value with its
' PreviousValue and redoes only the work those differences require. It also always refreshes set
' codes through Update_BDD_Setcode, then recomputes color and generated mana for every card. Both
' that method and LegalitySave find a set by the position of its name_gatherer in an array built
' from the set table, then use that position as a row index of the set table.
Imports System.XML
Partial Public Class Options
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PreviousValue must still hold each option's value from before the edit, or nothing is
    ''' detected as changed. The order matters: text markers are rewritten before color and mana are
    ''' derived from the ability text.
    ''' </summary>
    Private Sub Modify_fromOptions()

        Dim i As Integer

        ' Language text is reloaded only when the chosen language differs from the previous one.
        If Options_SoftwareChosenAbrLanguage.Value <> Options_SoftwareChosenAbrLanguage.PreviousValue Then
            Load_LT()
        End If

        ' When any of the four markers changed, each old marker is swapped for its new value in
        ' card text. For example, if the line-break marker went from A to B, every A in the text
        ' becomes B. The Replace calls are chained, so a new value equal to a later option's old
        ' value is rewritten again.
        If Options_SautLigne.PreviousValue <> Options_SautLigne.Value Or Options_OuvreItalique.PreviousValue <> Options_OuvreItalique.Value Or Options_FermeItalique.PreviousValue <> Options_FermeItalique.Value Or Options_Flip.PreviousValue <> Options_Flip.Value Then
            For i = 0 To FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows.Count - 1
                If Not (IsDBNull(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("ability"))) Then
                    FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("ability") = Replace(Replace(Replace(Replace(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("ability"), Options_SautLigne.PreviousValue, Options_SautLigne.Value), Options_OuvreItalique.PreviousValue, Options_OuvreItalique.Value), Options_FermeItalique.PreviousValue, Options_FermeItalique.Value), Options_Flip.PreviousValue, Options_Flip.Value)
                End If
                ' Flavor and ruling text get only three of the replacements; the flip marker is
                ' rewritten in ability text alone.
                If Not (IsDBNull(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("flavor"))) Then
                    FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("flavor") = Replace(Replace(Replace(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("flavor"), Options_SautLigne.PreviousValue, Options_SautLigne.Value), Options_OuvreItalique.PreviousValue, Options_OuvreItalique.Value), Options_FermeItalique.PreviousValue, Options_FermeItalique.Value)
                End If
                If Not (IsDBNull(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("ruling"))) Then
                    FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("ruling") = Replace(Replace(Replace(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("ruling"), Options_SautLigne.PreviousValue, Options_SautLigne.Value), Options_OuvreItalique.PreviousValue, Options_OuvreItalique.Value), Options_FermeItalique.PreviousValue, Options_FermeItalique.Value)
                End If
            Next
        End If

        ' Runs on every call, not only when the set code option changed, and may recompute status
        ' itself.
        Update_BDD_Setcode()

        ' Status is recomputed only when the status display was turned back on or a scan path
        ' setting changed; other changes keep the stored status.
        If Options_Scan_ShowStatus.Value Then
            If Options_Scan_ShowStatus.Value <> Options_Scan_ShowStatus.PreviousValue Or Options_Scan_Directory.Value <> Options_Scan_Directory.PreviousValue Or Options_Scan_CreateSubDir.Value <> Options_Scan_CreateSubDir.PreviousValue Or Options_Scan_Nomenclature.Value <> Options_Scan_Nomenclature.PreviousValue Or Options_Scan_SubDirType.Value <> Options_Scan_SubDirType.PreviousValue Or Options_Scan_Format.Value <> Options_Scan_Format.PreviousValue Then
                For i = 0 To FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows.Count - 1
                    FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("status") = FenetrePrincipale.Etablir_Status(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i))
                Next
            End If
        Else
            ' With the status display off, every card's status is set to "-1" whether or not
            ' anything else changed.
            For i = 0 To FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows.Count - 1
                FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("status") = "-1"
            Next
        End If

        ' Despite its name, generated_mana holds the card's ability text here and is passed as
        ' MTG_Color's third argument. Null ability and mana cost become empty strings.
        Dim generated_mana As String
        Dim manacost As String
        Dim booleen As Boolean
        For i = 0 To FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows.Count - 1
            If IsDBNull(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("ability")) Then
                generated_mana = ""
            Else
                generated_mana = FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("ability")
            End If
            If IsDBNull(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("manacost")) Then
                manacost = ""
            Else
                manacost = FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("manacost")
            End If

            booleen = False
            ' A card with no mana cost or a cost of "{0}" keeps its stored color. Only rows that
            ' have a type and a nonzero cost are recolored.
            If String.IsNullOrEmpty(manacost) Or manacost = "{0}" Then
                booleen = True
            End If

            If Not IsDBNull(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("type")) And booleen = False Then
                FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("color") = MTG_Color(manacost, FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("type"), generated_mana, FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("name"))
            End If
        Next

        Dim card_type As Object
        Dim card_ability As Object
        Dim card_name As Object

        ' generated_mana is recomputed from ability, type and name for every card. A row whose
        ' ability is null keeps its previous value.
        For i = 0 To FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows.Count - 1
            With FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)
                card_type = .Item("type")
                card_ability = .Item("ability")
                card_name = .Item("name")
                If Not IsDBNull(card_ability) Then
                    .Item("generated_mana") = MTG_Mana_produit(card_ability, card_type, card_name)
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Writes format ii as XML. name_type picks the set table column used for set names: "name"
    ''' uses name, and "name_official" uses name_gatherer.
    ''' </summary>
    Public Sub LegalitySave(ByVal ii As Integer, ByVal name_type As String)

        Dim Name_ForSearch As String
        Select Case name_type
            Case "name"
                Name_ForSearch = "name"
            Case "name_official"
                Name_ForSearch = "name_gatherer"
        End Select

        Dim SetFormatArray() As String
        Dim found As Integer

        Dim xmlLine As String

        Dim ado As New ADODB.Stream
        Dim writepath As String
        ' Slashes become backslashes, and the name_official folder is swapped for one named after
        ' name_type. For example, "formats/name_official/std.xml" with "name" becomes
        ' "formats\name\std.xml".
        writepath = Replace(Replace(AvailableFormatPath(ii), "/", "\"), "\name_official\", "\" & name_type & "\")

        ReDim SetFormatArray(-1)
        SetFormatArray = DataColumnToArray(FenetrePrincipale.MasterBaseDataSet.Tables("set"), "name_gatherer")

        ' The stream is opened empty and set to UTF-8 before any text is written. Every line
        ' written below ends with vbCr alone.
        With ado
            .Open()
            .Position = 0
            .Charset = "UTF-8"

            ' The XML declaration is followed by an empty line.
            xmlLine = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & "?>"
            .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
            xmlLine = ""
            .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
            xmlLine = "<mtg_format>"
            .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
            xmlLine = "<name><![CDATA[" & AvailableFormatName(ii) & "]]></name>"
            .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
            xmlLine = "<name_txt><![CDATA[" & AvailableFormatNametxt(ii) & "]]></name_txt>"
            .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
            xmlLine = "<code><![CDATA[" & AvailableFormatCode(ii) & "]]></code>"
            .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)

            ' Each list section is written only when FormatDataSet(ii) has that table. An existing
            ' but empty table still writes its opening and closing tags.
            If Not IsNothing(FormatDataSet(ii).Tables("banned_card")) Then
                xmlLine = "<banned_cards>"
                .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
                Dim i As Integer
                For i = 0 To FormatDataSet(ii).Tables("banned_card").Rows.Count - 1
                    ' Card names go inside CDATA, so characters such as & or < need no escaping.
                    xmlLine = "<banned_card><![CDATA[" + FormatDataSet(ii).Tables("banned_card").Rows(i)("banned_card_Text") + "]]></banned_card>"
                    .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
                Next
                xmlLine = "</banned_cards>"
                .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
            End If

            If Not IsNothing(FormatDataSet(ii).Tables("restricted_card")) Then
                xmlLine = "<restricted_cards>"
                .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
                Dim i As Integer
                For i = 0 To FormatDataSet(ii).Tables("restricted_card").Rows.Count - 1
                    xmlLine = "<restricted_card><![CDATA[" + FormatDataSet(ii).Tables("restricted_card").Rows(i)("restricted_card_Text") + "]]></restricted_card>"
                    .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
                Next
                xmlLine = "</restricted_cards>"
                .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
            End If

            ' Banned commander rows are written under a commander_cards element.
            If Not IsNothing(FormatDataSet(ii).Tables("banned_commander")) Then
                xmlLine = "<commander_cards>"
                .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
                Dim i As Integer
                For i = 0 To FormatDataSet(ii).Tables("banned_commander").Rows.Count - 1
                    xmlLine = "<banned_commander><![CDATA[" + FormatDataSet(ii).Tables("banned_commander").Rows(i)("banned_commander_Text") + "]]></banned_commander>"
                    .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
                Next
                xmlLine = "</commander_cards>"
                .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
            End If

            If Not IsNothing(FormatDataSet(ii).Tables("setlist_in_format")) Then
                xmlLine = "<legal_original_sets>"
                .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
                Dim i As Integer
                For i = 0 To FormatDataSet(ii).Tables("setlist_in_format").Rows.Count - 1
                    ' A row with an empty set name still writes an empty set element, so the list
                    ' keeps one entry per row.
                    If Not String.IsNullOrEmpty(FormatDataSet(ii).Tables("setlist_in_format").Rows(i)("set_name_gatherer")) Then
                        ' found is used as a row index into the set table, so this array must list
                        ' name_gatherer in the table's row order. A set that is not loaded keeps its stored name.
                        found = Array.IndexOf(SetFormatArray, FormatDataSet(ii).Tables("setlist_in_format").Rows(i)("set_name_gatherer"))
                        ' A set that is found is written with its name from the column chosen by
                        ' name_type; otherwise the stored name is written unchanged.
                        xmlLine = "<set><![CDATA[" + If(found > -1, FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(found).Item(Name_ForSearch), FormatDataSet(ii).Tables("setlist_in_format").Rows(i)("set_name_gatherer")) + "]]></set>"
                        .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
                    Else
                        xmlLine = "<set><![CDATA[]]></set>"
                        .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
                    End If
                Next
                xmlLine = "</legal_original_sets>"
                .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)
            End If

            xmlLine = "</mtg_format>"
            .WriteText(xmlLine & vbCr, ADODB.StreamWriteEnum.adWriteChar)

            ' adSaveCreateNotExist makes SaveToFile fail when the file already exists, so an old
            ' file is deleted first.
            If System.IO.File.Exists(writepath) Then
                My.Computer.FileSystem.DeleteFile(writepath)
            End If

            .SaveToFile(writepath, ADODB.SaveOptionsEnum.adSaveCreateNotExist)
        End With
    End Sub

    ''' <summary>
    ''' Shows only one of the code and code_official grid columns, following the display option. It
    ''' then fills each card's set_code from that column of its set's row.
    ''' </summary>
    Public Sub Update_BDD_Setcode()

        With FenetrePrincipale.DataGridView_Editions
            .Columns.Item("code").Visible = Not Options_SetCodeDispOfficial.Value
            .Columns.Item("code_official").Visible = Options_SetCodeDispOfficial.Value
        End With

        Dim i As Integer
        Dim i_find As Integer
        Dim SetFormatArray() As String
        ReDim SetFormatArray(-1)
        SetFormatArray = DataColumnToArray(FenetrePrincipale.MasterBaseDataSet.Tables("set"), "name_gatherer")

        For i = 0 To FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows.Count - 1
            ' The card's set name is looked up among the set table's name_gatherer values. A card
            ' whose set is not found keeps its current set_code.
            i_find = Array.IndexOf(SetFormatArray, FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i).Item("set"))
            If i_find > -1 Then
                If Options_SetCodeDispOfficial.Value Then
                    FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i).Item("set_code") = FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(i_find).Item("code_official")
                Else
                    FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i).Item("set_code") = FenetrePrincipale.MasterBaseDataSet.Tables("set").Rows(i_find).Item("code")
                End If
            End If
        Next

        ' When scan subfolders are named by set code, status is recomputed here after set_code
        ' changes. Modify_fromOptions may then recompute it again.
        If Options_Scan_ShowStatus.Value And Options_Scan_SubDirType.Value = "Code" Then
            For i = 0 To FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows.Count - 1
                FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i)("status") = FenetrePrincipale.Etablir_Status(FenetrePrincipale.MasterBaseDataSet.Tables("card").Rows(i))
            Next
        End If
    End Sub

End Class
