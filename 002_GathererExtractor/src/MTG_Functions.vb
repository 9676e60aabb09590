' Conversion helpers that turn card data strings into the forms two outputs expect: OCTGN card
' fields and Magic Workstation ability text. Each function is a stateless chain of string
' replacements over its argument, so the order of the Replace calls inside a function is what
' stops later rewrites from catching the output of earlier ones. The only outside state read is
' Options_SautLigne, Options_OuvreItalique and Options_FermeItalique, which give the line-break
' and italic markers that OCTGN_formatting and GEtoMWSCapa convert or strip. ItaliqCapa takes its
' italic markers as arguments instead, and Add0ToNumber zero-pads short numbers.
Partial Module MTG_Functions
    'Ajoute un zéro dans les numéro à 1 ou 2 chiffres (compatibilité tri alphanumérique dans les logs)
    Public Function Add0ToNumber(ByVal txt_temp As String) As String

        'Recherche d'un null
        If IsDBNull(txt_temp) Then
            ' A null value comes back as an empty string rather than padded.
            txt_temp = ""
            'Recherche d'un Nothing
        ElseIf IsNothing(txt_temp) Then
            txt_temp = ""
            'Addition du 0
        Else
            ' Padding targets three characters: '7' gets two zeros and becomes '007', whose length
            ' of 3 then skips the next test, while '42' becomes '042'. Empty strings and values of
            ' three or more characters come back unchanged.
            If txt_temp.Length = 1 Then
                txt_temp = "00" & txt_temp
            End If
            If txt_temp.Length = 2 Then
                txt_temp = "0" & txt_temp
            End If
        End If
        'Renvoi le Num avec les 0
        Return txt_temp
    End Function
    'Formate les couts de mana avec des "/" entre les couleurs
    Public Function OCTGN_ManaCost(ByVal str As String) As String
        Dim OCTGN_txt As String

        OCTGN_txt = str
        ' Each two-letter hybrid token gets a slash between its halves, e.g. '{2}{WU}' becomes
        ' '{2}{W/U}'. Only the exact pairings listed are matched; a token written in another
        ' order, such as '{UW}', passes through unchanged.
        OCTGN_txt = Replace(OCTGN_txt, "{WU}", "{W/U}")
        OCTGN_txt = Replace(OCTGN_txt, "{BR}", "{B/R}")
        OCTGN_txt = Replace(OCTGN_txt, "{RG}", "{R/G}")
        OCTGN_txt = Replace(OCTGN_txt, "{UB}", "{U/B}")
        OCTGN_txt = Replace(OCTGN_txt, "{GW}", "{G/W}")
        OCTGN_txt = Replace(OCTGN_txt, "{GU}", "{G/U}")
        OCTGN_txt = Replace(OCTGN_txt, "{WB}", "{W/B}")
        OCTGN_txt = Replace(OCTGN_txt, "{UR}", "{U/R}")
        OCTGN_txt = Replace(OCTGN_txt, "{BG}", "{B/G}")
        OCTGN_txt = Replace(OCTGN_txt, "{RW}", "{R/W}")
        OCTGN_txt = Replace(OCTGN_txt, "{2W}", "{2/W}")
        OCTGN_txt = Replace(OCTGN_txt, "{2U}", "{2/U}")
        OCTGN_txt = Replace(OCTGN_txt, "{2B}", "{2/B}")
        OCTGN_txt = Replace(OCTGN_txt, "{2R}", "{2/R}")
        OCTGN_txt = Replace(OCTGN_txt, "{2G}", "{2/G}")
        Return OCTGN_txt
    End Function
    'Formate la la capa des Planeswalkers
    Public Function OCTGN_PlaneswalkerFormat(ByVal str As String) As String

        Dim OCTGN_txt As String
        Dim compteur_negatif As Integer
        Dim compteur_positif As Integer

        OCTGN_txt = str

        'paranthèsage sur chaque capa négative

        For compteur_negatif = -20 To -1
            ' Every negative loyalty cost from -20 to -1 is bracketed, e.g. '-3: Destroy' becomes
            ' '[-3]: Destroy'.
            OCTGN_txt = Replace(OCTGN_txt, compteur_negatif.ToString & ":", "[" & compteur_negatif.ToString & "]:")
        Next compteur_negatif

        'paranthèsage sur chaque capa positive
        For compteur_positif = 1 To 20
            ' Positive costs need the explicit '+' to match, so '+2:' becomes '[+2]:' while an
            ' unsigned '2:' is left alone. Both numbered passes must run before the '0:' rewrite:
            ' afterwards '+10:' reads '[+10]:', whose '0]:' no longer matches, whereas done first
            ' the '0:' rewrite would turn '+10:' into '+1[0]:'.
            OCTGN_txt = Replace(OCTGN_txt, "+" & compteur_positif.ToString & ":", "[+" & compteur_positif.ToString & "]:")
        Next compteur_positif

        'paranthèsage sur la capa 0 
        OCTGN_txt = Replace(OCTGN_txt, "0" & ":", "[0]" & ":")

        ' Variable costs need their own rewrite because the numeric loops only cover 1 to 20, e.g.
        ' '-X:' becomes '[-X]:'.
        OCTGN_txt = Replace(OCTGN_txt, "+X:", "[+X]:")
        OCTGN_txt = Replace(OCTGN_txt, "-X:", "[-X]:")

        Return OCTGN_txt

    End Function
    'Reformate la rareté en toutes lettres, l'identifiant pour le programme lui-même est en majuscule, donc devient dur à lire pour un humain ...
    Public Function OCTGN_Rarity(ByVal str As String, ByVal type As String) As String
        Dim OCTGN_txt As String

        ' The tests run in sequence and each match overwrites the previous one, so the last
        ' matching letter wins: a code containing both 'R' and 'C' yields 'Common'. If no letter
        ' matches and the type is not a basic land, the variable is never assigned and Nothing is
        ' returned.
        If InStr(str, "M") > 0 Then
            OCTGN_txt = "Mythic Rare"
        End If
        If InStr(str, "R") > 0 Then
            OCTGN_txt = "Rare"
        End If
        If InStr(str, "U") > 0 Then
            OCTGN_txt = "Uncommon"
        End If
        If InStr(str, "C") > 0 Then
            OCTGN_txt = "Common"
        End If
        If InStr(str, "T") > 0 Then
            OCTGN_txt = "Timeshifted"
        End If
        ' The card type is checked last, so a type containing 'Basic Land' overrides any rarity
        ' letter.
        If InStr(type, "Basic Land") > 0 Then
            OCTGN_txt = "Basic Land"
        End If
        Return OCTGN_txt
    End Function
    'Reformate les sauts de ligne et retire l'italique, à utiliser sur une carte OCTGN
    Public Function OCTGN_formatting(ByVal txt As String) As String
        Dim txt_renvoi As String
        ' Ampersands must become "+" before any "&#xD;&#xA;" entity is inserted below. Done later,
        ' the entities' own "&" would be rewritten too.
        txt_renvoi = txt
        'remplace les & 
        txt_renvoi = Replace(txt_renvoi, "&", "+")
        'fait ressortir les sauts de ligne
        txt_renvoi = Replace(txt_renvoi, Options_SautLigne.Value, "&#xD;&#xA;")

        'retire les italiques
        txt_renvoi = Replace(txt_renvoi, Options_OuvreItalique.Value, "")
        txt_renvoi = Replace(txt_renvoi, Options_FermeItalique.Value, "")

        ' Chr(151) becomes a spaced dash. When the character already sat between spaces this
        ' yields '  -  ' with two spaces each side, which the next line collapses to a single ' -
        ' '.
        txt_renvoi = Replace(txt_renvoi, Chr(151), " - ")
        txt_renvoi = Replace(txt_renvoi, "  -  ", " - ")
        ' Split-card separators become a line break, '//', then another line break. When the
        ' separator already sat between line breaks, the breaks end up doubled, and the next line
        ' reduces that doubled form back to one break on each side.
        txt_renvoi = Replace(txt_renvoi, " // ", "&#xD;&#xA;//&#xD;&#xA;")
        txt_renvoi = Replace(txt_renvoi, "&#xD;&#xA;&#xD;&#xA;//&#xD;&#xA;&#xD;&#xA;", "&#xD;&#xA;//&#xD;&#xA;")
        ' Quotes are escaped last; because '&' was rewritten at the start, the '&' of '&quot;'
        ' survives.
        txt_renvoi = Replace(txt_renvoi, """", "&quot;")
        Return txt_renvoi
    End Function
    'Convertit le signet de couleur mtg en couleur entière
    Public Function OCTGN_Color(ByVal str As String) As String
        Dim OCTGN_txt As String = ""
        Dim couleurs_tableau() As String
        ' Faces of a multi-face card are separated by '//' and handled one at a time, and each
        ' face's label is joined to the earlier ones with ' // ', e.g. 'W//UB' gives 'White //
        ' Multicolor Blue Black'.
        couleurs_tableau = Split(str, "//")
        For compteur_couleurs As Integer = 0 To couleurs_tableau.Length - 1
            ' The parameter is reused to hold the current face, so all later tests look only at
            ' that face's letters.
            str = couleurs_tableau(compteur_couleurs)
            Dim couleur_dechiffree As String = ""

            ' Any of these letters marks the face as colorless. On the first face a colored letter
            ' on the same face then overwrites the label, so 'CW' gives just 'White'; on later
            ' faces both labels are appended.
            If InStr(str, "A") > 0 Or InStr(str, "L") > 0 Or InStr(str, "P") > 0 Or InStr(str, "S") > 0 Or InStr(str, "C") > 0 Then
                If compteur_couleurs = 0 Then
                    OCTGN_txt = "Colorless"
                Else
                    OCTGN_txt = OCTGN_txt & " // " & "Colorless"
                End If
            End If

            ' Counts how many of the five color letters appear; a repeated letter counts once
            ' because each test only checks presence.
            Dim compteur_couleur As Integer = 0

            If InStr(str, "W") <> 0 Then compteur_couleur = compteur_couleur + 1
            If InStr(str, "U") <> 0 Then compteur_couleur = compteur_couleur + 1
            If InStr(str, "B") <> 0 Then compteur_couleur = compteur_couleur + 1
            If InStr(str, "R") <> 0 Then compteur_couleur = compteur_couleur + 1
            If InStr(str, "G") <> 0 Then compteur_couleur = compteur_couleur + 1

            ' With a count of one, exactly one flag below is true, so the face gets a single color
            ' name.
            If compteur_couleur = 1 Then
                Dim couleur_blanc As Boolean
                Dim couleur_bleu As Boolean
                Dim couleur_noir As Boolean
                Dim couleur_rouge As Boolean
                Dim couleur_vert As Boolean

                If InStr(str, "W") <> 0 Then couleur_blanc = True Else couleur_blanc = False
                If InStr(str, "U") <> 0 Then couleur_bleu = True Else couleur_bleu = False
                If InStr(str, "B") <> 0 Then couleur_noir = True Else couleur_noir = False
                If InStr(str, "R") <> 0 Then couleur_rouge = True Else couleur_rouge = False
                If InStr(str, "G") <> 0 Then couleur_vert = True Else couleur_vert = False

                If couleur_blanc Then
                    couleur_dechiffree = couleur_dechiffree & "White"
                End If
                If couleur_bleu Then
                    couleur_dechiffree = couleur_dechiffree & "Blue"
                End If
                If couleur_noir Then
                    couleur_dechiffree = couleur_dechiffree & "Black"
                End If
                If couleur_rouge Then
                    couleur_dechiffree = couleur_dechiffree & "Red"
                End If
                If couleur_vert Then
                    couleur_dechiffree = couleur_dechiffree & "Green"
                End If

                If compteur_couleurs = 0 Then
                    OCTGN_txt = couleur_dechiffree
                Else
                    OCTGN_txt = OCTGN_txt & " // " & couleur_dechiffree
                End If

            Else
                ' Two or more colors give 'Multicolor' followed by each name in W, U, B, R, G
                ' order whatever the input order, e.g. 'GW' gives 'Multicolor White Green'. A face
                ' with no color letter and no colorless letter adds nothing, so an empty input
                ' returns an empty string.
                If compteur_couleur > 1 Then
                    couleur_dechiffree = "Multicolor"
                    If InStr(str, "W") <> 0 Then
                        couleur_dechiffree = couleur_dechiffree & " White"
                    End If
                    If InStr(str, "U") <> 0 Then
                        couleur_dechiffree = couleur_dechiffree & " Blue"
                    End If
                    If InStr(str, "B") <> 0 Then
                        couleur_dechiffree = couleur_dechiffree & " Black"
                    End If
                    If InStr(str, "R") <> 0 Then
                        couleur_dechiffree = couleur_dechiffree & " Red"
                    End If
                    If InStr(str, "G") <> 0 Then
                        couleur_dechiffree = couleur_dechiffree & " Green"
                    End If
                    If compteur_couleurs = 0 Then
                        OCTGN_txt = couleur_dechiffree
                    Else
                        OCTGN_txt = OCTGN_txt & " // " & couleur_dechiffree
                    End If

                End If
            End If
        Next
        Return OCTGN_txt
    End Function
    'Convertit les capa d'espèces verbales en leur version italique pour la version non UNSETS
    Public Function ItaliqCapa(ByVal str As String, ByVal OpIt As String, ByVal FermIt As String) As Object

        ' Each ability word is wrapped in the OpIt and FermIt markers only when it is followed by
        ' a space and Chr(151), so the same word elsewhere in the text is left as is. For example,
        ' 'Landfall' followed by a space and Chr(151) becomes OpIt, 'Landfall', FermIt, a space
        ' and Chr(151).
        Dim CapaRemplacee As String = str
        Dim tmp As String
        'Définition des variables pour savoir que les espèces verbales (utile pour les capas qui sont sur plusieurs lignes et restent non-détectables pour le moment
        tmp = CapaRemplacee
        ' Each step reads the previous result through tmp, so all replacements accumulate in
        ' CapaRemplacee.
        CapaRemplacee = Replace(tmp, "Battalion " & Chr(151), OpIt & "Battalion" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Bloodrush " & Chr(151), OpIt & "Bloodrush" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Channel " & Chr(151), OpIt & "Channel" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Chroma " & Chr(151), OpIt & "Chroma" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Constellation " & Chr(151), OpIt & "Constellation" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Domain " & Chr(151), OpIt & "Domain" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Fateful hour " & Chr(151), OpIt & "Fateful hour" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Grandeur " & Chr(151), OpIt & "Grandeur" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Hellbent " & Chr(151), OpIt & "Hellbent" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Heroic " & Chr(151), OpIt & "Heroic" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Imprint " & Chr(151), OpIt & "Imprint" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Inspired " & Chr(151), OpIt & "Inspired" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Join Forces " & Chr(151), OpIt & "Join Forces" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Kinship " & Chr(151), OpIt & "Kinship" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Landfall " & Chr(151), OpIt & "Landfall" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Metalcraft " & Chr(151), OpIt & "Metalcraft" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Morbid " & Chr(151), OpIt & "Morbid" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Parley " & Chr(151), OpIt & "Parley" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Radiance " & Chr(151), OpIt & "Radiance" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Sweep " & Chr(151), OpIt & "Sweep" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Tempting offer " & Chr(151), OpIt & "Tempting offer" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Threshold " & Chr(151), OpIt & "Threshold" & FermIt & " " & Chr(151))
        tmp = CapaRemplacee
        CapaRemplacee = Replace(tmp, "Will of the council " & Chr(151), OpIt & "Will of the council" & FermIt & " " & Chr(151))

        ' A null or whitespace-only result is normalised to an empty string, so callers never
        ' receive Nothing from this function.
        If String.IsNullOrWhiteSpace(CapaRemplacee) Then CapaRemplacee = ""

        Return CapaRemplacee
    End Function
    'Traduction du mana de Gatherer vers Magic Workstation
    Public Function GEtoMWSCapa(ByVal str As String) As String
        Dim CapaRemplacee As String

        ' Multi-letter symbols must be mapped to single-character codes before the generic brace
        ' rewrite near the end; otherwise '{GU}' would become '%GU'. For example, '{2}{GU}'
        ' becomes '{2}%S' here and '%2%S' at the end.
        CapaRemplacee = str
        'Inversion des symboles hybride (problème avec la conversion sinon)
        CapaRemplacee = Replace(CapaRemplacee, "{GU}", "%S")
        CapaRemplacee = Replace(CapaRemplacee, "{GW}", "%A")
        CapaRemplacee = Replace(CapaRemplacee, "{BG}", "%Q")
        CapaRemplacee = Replace(CapaRemplacee, "{BR}", "%K")
        CapaRemplacee = Replace(CapaRemplacee, "{RG}", "%L")
        CapaRemplacee = Replace(CapaRemplacee, "{RW}", "%P")
        CapaRemplacee = Replace(CapaRemplacee, "{UB}", "%V")
        CapaRemplacee = Replace(CapaRemplacee, "{UR}", "%I")
        CapaRemplacee = Replace(CapaRemplacee, "{WB}", "%O")
        CapaRemplacee = Replace(CapaRemplacee, "{WU}", "%D")
        'Inversion des symboles hybrides moches (nécessité de savoir à quel jeu appartient le symbole, donc un truc au choix) et phyrexian
        CapaRemplacee = Replace(CapaRemplacee, "{2G}", "%M")
        CapaRemplacee = Replace(CapaRemplacee, "{2W}", "%E")
        CapaRemplacee = Replace(CapaRemplacee, "{2U}", "%F")
        CapaRemplacee = Replace(CapaRemplacee, "{2B}", "%H")
        CapaRemplacee = Replace(CapaRemplacee, "{2R}", "%J")

        ' Phyrexian symbols get their own codes; without these, the generic rewrite would produce
        ' two-letter results such as '%PW'.
        CapaRemplacee = Replace(CapaRemplacee, "{PW}", "%!")
        CapaRemplacee = Replace(CapaRemplacee, "{PG}", "%@")
        CapaRemplacee = Replace(CapaRemplacee, "{PU}", "%`")
        CapaRemplacee = Replace(CapaRemplacee, "{PB}", "%$")
        CapaRemplacee = Replace(CapaRemplacee, "{PR}", "%^")
        'Inversion du one-shot
        CapaRemplacee = Replace(CapaRemplacee, "{Q}", "%&")
        'Inversion des symboles simples
        CapaRemplacee = Replace(CapaRemplacee, "{S}", "%N")
        'remplacement des accolades
        CapaRemplacee = Replace(CapaRemplacee, "{", "%")
        ' Any remaining single symbol keeps its letter or number: '{' becomes '%' and '}' is
        ' dropped, so '{3}{R}' becomes '%3%R'.
        CapaRemplacee = Replace(CapaRemplacee, "}", "")
        'remplacement des sauts de ligne
        CapaRemplacee = Replace(CapaRemplacee, Options_SautLigne.Value, "  ")
        ' Italic markers are removed rather than translated, while line breaks, handled just
        ' before, become two spaces.
        CapaRemplacee = Replace(CapaRemplacee, Options_OuvreItalique.Value, "")
        CapaRemplacee = Replace(CapaRemplacee, Options_FermeItalique.Value, "")

        ' Drops the space before a split-card separator, e.g. 'A // B' becomes 'A// B'.
        CapaRemplacee = Replace(CapaRemplacee, " //", "//")

        Return CapaRemplacee

    End Function
End Module
