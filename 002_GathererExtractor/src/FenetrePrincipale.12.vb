Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilt on every opening, so menu states and the edition list always reflect the current
    ''' card table.
    ''' </summary>
    Private Sub ExporterToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExporterToolStripMenuItem.DropDownOpening

        'Pour tous les formats, il faut au moins une carte dans la base et une edition contenant toutes les cartes (pas de carte manquante)
        'Donc peu importe les cartes qu'on veut sauver, il faut au moins une edition complete pour sauver quoi que ce soit
        Me.XMLToolStripMenuItem.Enabled = True
        If MasterBaseDataSet.Tables("card").Rows.Count <= 0 Then Me.XMLToolStripMenuItem.Enabled = False
        Me.SQLToolStripMenuItem.Enabled = True
        If MasterBaseDataSet.Tables("card").Rows.Count <= 0 Then Me.SQLToolStripMenuItem.Enabled = False
        Me.MicrosoftExcelXLSToolStripMenuItem.Enabled = True
        If MasterBaseDataSet.Tables("card").Rows.Count <= 0 Then Me.MicrosoftExcelXLSToolStripMenuItem.Enabled = False
        ' Cleared first so reopening the menu does not add the editions twice.
        MWS_Export.ComboBox_ChooseEd.Items.Clear()

        ' Three parallel arrays sharing one index. A bound of -1 makes them start empty.
        Dim List_Edition(-1) As String
        Dim List_EditionCode(-1) As String
        Dim List_EditionComplete(-1) As Boolean
        ' The array follows the set table's row order, so an index found in it is also a row index
        ' of that table.
        Dim List_Sets = DataColumnToArray(MasterBaseDataSet.Tables("set"), "name_gatherer")

        Dim SetIndex As Integer
        Dim IndexSet As Integer
        For i = 0 To MasterBaseDataSet.Tables("card").Rows.Count - 1 Step 1

            'Champ Set de la table devient "name_gatherer" par rapport à la table Set
            SetIndex = Array.IndexOf(List_Sets, MasterBaseDataSet.Tables("card").Rows(i).Item("set"))

            'On ajoute chaque nouvel edition au tableau. En premier il n'y a pas besoin de vérifier puisqu'il n'y a rien
            IndexSet = Array.IndexOf(List_Edition, MasterBaseDataSet.Tables("set").Rows(SetIndex).Item("name_gatherer"))
            If IndexSet = -1 Then
                'Etend le tableau de 1 case
                ReDim Preserve List_Edition(List_Edition.Length)
                ' Length as the new upper bound grows each array by one, e.g. length 3 to 4.
                ReDim Preserve List_EditionComplete(List_EditionComplete.Length)
                ReDim Preserve List_EditionCode(List_EditionCode.Length)

                SetIndex = Array.IndexOf(List_Sets, MasterBaseDataSet.Tables("card").Rows(i).Item("set"))
                List_Edition(List_Edition.Length - 1) = MasterBaseDataSet.Tables("set").Rows(SetIndex).Item("name_gatherer")
                ' The code is taken from the first card seen for this edition.
                List_EditionCode(List_EditionCode.Length - 1) = MasterBaseDataSet.Tables("card").Rows(i).Item("set_code")
                'On met le booléean a True par défaut. D'autres clauses viendront le mettre à False si besoin.
                List_EditionComplete(List_EditionComplete.Length - 1) = True
            End If

            'Verifie si la carte manque la regle. Pour la SET_INDEX, voir clause précédente
            IndexSet = Array.IndexOf(List_Edition, MasterBaseDataSet.Tables("card").Rows(i).Item("set"))
            ' List_Edition holds name_gatherer values, so this lookup relies on the card's set
            ' field equalling its set row's name_gatherer. A new edition was added just above, so
            ' it is found here.
            If MasterBaseDataSet.Tables("card").Rows(i).Item("fully_handled") = False Then
                'Attribue la carte a son edition
                List_EditionComplete(IndexSet) = False
            End If
        Next

        'Ajoute le nom de l'edition complete au combobox (On ne peut pas exporter une edition incomplete avec Magic Workstation)
        Me.MWSToolStripMenuItem.Enabled = False
        Me.OctogonToolStripMenuItem.Enabled = False

        ' MWS and Octogon are enabled only if at least one edition has every card fully handled.
        ' With no cards, both stay disabled.
        For i = 0 To List_Edition.Length - 1 Step 1
            If List_EditionComplete(i) = True Then
                Me.MWSToolStripMenuItem.Enabled = True
                Me.OctogonToolStripMenuItem.Enabled = True
                MWS_Export.ComboBox_ChooseEd.Items.Add(List_Edition(i))
            End If
        Next

        'Transfere la liste des codes au formulaire MWS_EXPORT si jamais (editions completes seulement, comme le combobox).
        MWS_Export.EditionCode_Array = List_EditionCode.Where(Function(code, k) List_EditionComplete(k)).ToArray

    End Sub

End Class
