' Handles part of the options dialog: removing set exceptions from a data table, enabling
' probability fields from their check boxes, and adding or deleting special entries in the grid of
' the selected tab. It also shows a preview image and a size label for the chosen scan type and
' web source. The label depends on both combo boxes, so it is refreshed whenever the scan type
' changes. A custom TabControl paints its own gradient tab headers with an optional icon and the
' tab text.
Imports System.Drawing.Drawing2D
Imports System.Xml.XPath


Partial Public Class Options
    Inherits System.Windows.Forms.Form


    ' Buttons ADD et DELETE pour Set_Exceptions
    Private Sub Button_RemoveException_Click(sender As Object, e As EventArgs) Handles Button_RemoveException.Click
        ' The empty Catch swallows any failure, such as having no current row or a name that is
        ' not found (IndexOf returns -1, so RemoveAt throws). When that happens, the refresh calls
        ' below are skipped.
        Try
            Dim currentname As String = DataGrid_Exceptions.Item("set_name", DataGrid_Exceptions.CurrentRow.Index).Value
            ' The grid row index is not used as-is. The name is looked up in the table's set_name
            ' column, and its position is used as the row to remove, which assumes the array
            ' follows the table's row order. With duplicate names, the first match is removed.
            Dim ListeSID() As String = DataColumnToArray(DataSet_Exceptions.Tables("list"), "set_name")
            Dim position As Integer = Array.IndexOf(ListeSID, currentname)
            DataSet_Exceptions.Tables("list").Rows.RemoveAt(position)


            ' Both refreshes run after the table change so that they read the updated rows.
            Rebuild_ComboboxSetExceptions()
            Update_ExceptionsInfo()

        Catch ex As Exception
        End Try
    End Sub


    ' Active et désactive la probabilité d'obtenir l'existence d'une version FOIL
    Private Sub CheckBox_HasFoil_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_HasFoil.CheckedChanged
        If CheckBox_HasFoil.Checked = True Then
            TextBox_F_Proba.Enabled = True
        Else
            ' Unlike the masterpiece id below, the foil probability text is kept when the box is
            ' disabled.
            TextBox_F_Proba.Enabled = False
        End If
    End Sub


    ' Active et désactive la probabilité d'obtenir l'existence d'un Masterpiece
    Private Sub CheckBox_HasMasterpiece_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_HasMasterPiece.CheckedChanged
        If CheckBox_HasMasterPiece.Checked = True Then
            TextBox_MP_Proba.Enabled = True
            TextBox_id_MP.Enabled = True
        Else
            TextBox_MP_Proba.Enabled = False
            ' Unchecking clears the id so that a disabled box holds no stale value.
            TextBox_id_MP.Clear()
            TextBox_id_MP.Enabled = False
        End If
    End Sub


    ' Supprimer Entrees Speciales
    Private Sub ToolStripButton_Spe_DEL_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Spe_DEL.Click
        Dim IsFound As Boolean = False
        Dim currentDataGrid As DataGridView
        ' IsFound guards against tabs other than these three. On those tabs currentDataGrid is
        ' never assigned and nothing is removed.
        If TabControl_Special.SelectedTab Is TabPage_Split Then
            currentDataGrid = DataGridViewSplit
            IsFound = True
        ElseIf TabControl_Special.SelectedTab Is TabPage_Flip Then
            currentDataGrid = DataGridViewFlip
            IsFound = True
        ElseIf TabControl_Special.SelectedTab Is TabPage_Transform Then
            currentDataGrid = DataGridViewTransform
            IsFound = True
        End If

        If IsFound Then
            Remove_Entry(currentDataGrid)
        End If
    End Sub


    ' Ajouter une Entree Speciale
    Private Sub ToolStripButton_Spe_ADD_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Spe_ADD.Click
        ' Uses the same tab-to-grid mapping as the delete button, so both buttons always act on
        ' the grid of the visible tab.
        Dim IsFound As Boolean = False
        Dim currentDataGrid As DataGridView
        If TabControl_Special.SelectedTab Is TabPage_Split Then
            currentDataGrid = DataGridViewSplit
            IsFound = True
        ElseIf TabControl_Special.SelectedTab Is TabPage_Flip Then
            currentDataGrid = DataGridViewFlip
            IsFound = True
        ElseIf TabControl_Special.SelectedTab Is TabPage_Transform Then
            currentDataGrid = DataGridViewTransform
            IsFound = True
        End If

        If IsFound Then
            Add_Entry(currentDataGrid)
        End If
    End Sub


    ' Sélection du Type de Scan
    Private Sub ComboBox_ScanType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_ScanType.SelectedIndexChanged
        ' SelectedItem is an Object compared to a String. "Art cropped" gets a shorter preview (86
        ' x 63) than the other types (86 x 120).
        If ComboBox_ScanType.SelectedItem = "Original" Then
            PictureBoxTestScan.Size = New Size(86, 120)
            PictureBoxTestScan.Image = My.Resources.Scan_Original
        ElseIf ComboBox_ScanType.SelectedItem = "Fullscan" Then
            PictureBoxTestScan.Size = New Size(86, 120)
            PictureBoxTestScan.Image = My.Resources.Scan_Fullscan
        ElseIf ComboBox_ScanType.SelectedItem = "Border cropped" Then
            PictureBoxTestScan.Size = New Size(86, 120)
            PictureBoxTestScan.Image = My.Resources.Scan_Border_cropped
        ElseIf ComboBox_ScanType.SelectedItem = "Art cropped" Then
            PictureBoxTestScan.Size = New Size(86, 63)
            PictureBoxTestScan.Image = My.Resources.Scan_Art_cropped
        End If

        Update_LblScanSize()
    End Sub


    ' Mets à jour le texte indiquant la taille des scans en fonction du choix de type de scan fait par l'utilisateur
    Private Sub Update_LblScanSize()
        If ComboBox_ScanType.SelectedItem = "Original" Then
            ' Each size depends on the web source. If the source matches neither URL, the label
            ' keeps its previous text. "Border cropped" shows 480 x 680 whatever the source.
            If ComboBox_Scan_WebSource.SelectedItem = URL_gatherer Then
                Label_ScanSize.Text = "223 x 311"
            ElseIf ComboBox_Scan_WebSource.SelectedItem = URL_scryfall Then
                Label_ScanSize.Text = "672 × 936"
            End If

        ElseIf ComboBox_ScanType.SelectedItem = "Fullscan" Then
            If ComboBox_Scan_WebSource.SelectedItem = URL_gatherer Then
                Label_ScanSize.Text = "~205 x 292"
            ElseIf ComboBox_Scan_WebSource.SelectedItem = URL_scryfall Then
                Label_ScanSize.Text = "~620 x 886"
            End If

        ElseIf ComboBox_ScanType.SelectedItem = "Border cropped" Then
            Label_ScanSize.Text = "480 x 680"

        ElseIf ComboBox_ScanType.SelectedItem = "Art cropped" Then
            If ComboBox_Scan_WebSource.SelectedItem = URL_gatherer Then
                Label_ScanSize.Text = "128 x 169"
            ElseIf ComboBox_Scan_WebSource.SelectedItem = URL_scryfall Then
                Label_ScanSize.Text = "397 x 511"
            End If
        End If
    End Sub


    Private Sub ComboBox_Extension_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Extension.SelectedIndexChanged
        ' Reuses the quality track bar handler, passing Nothing for sender and e, so that handler
        ' must not rely on its arguments.
        TrackBar_ScanQuality_ValueChanged(Nothing, Nothing)
    End Sub

End Class


#Region "Special TabControl"
''' <summary>
''' The framework raises OnDrawItem only when DrawMode is an owner-draw mode. The back color is set
''' to the shared default in the constructor.
''' </summary>
Public Class PrettyTabControl
    Inherits TabControl

    Public Sub New()
        Me.BackColor = DefaultControlBackColor
    End Sub

    ''' <summary>
    ''' Each call repaints the whole header area. It first clears the client rectangle, then draws
    ''' every tab, not just the one in e.Index.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Dim r As RectangleF = RectangleF.Empty
        Dim backBrush As SolidBrush
        Dim tr As System.Drawing.RectangleF = RectangleF.Empty
        tr = Me.ClientRectangle
        backBrush = New SolidBrush(DefaultControlBackColor)
        e.Graphics.FillRectangle(backBrush, tr)
        backBrush.Dispose()

        For i As Integer = 0 To Me.TabCount - 1
            ' Unselected tabs fade vertically from the darker back color. The selected tab fades
            ' from the window color, which makes it stand out.
            If i <> Me.SelectedIndex Then
                r = GetTabRect(i)
                Dim linearBrush As New LinearGradientBrush(r, DefaultDarkControlBackColor, DefaultControlBackColor, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(linearBrush, r)
                linearBrush.Dispose()

            Else
                r = GetTabRect(i)
                Dim linearBrush As New LinearGradientBrush(r, DefaultControlWindowColor, DefaultControlBackColor, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(linearBrush, r)
                linearBrush.Dispose()
            End If

            ' ImageIndex -1 means no icon. The icon is drawn at its own size, 2 pixels inside the
            ' tab's top-left corner.
            If TabPages(i).ImageIndex > -1 Then
                r = GetTabRect(i)
                Using ImageIcon As System.Drawing.Bitmap = ImageList.Images(TabPages(i).ImageIndex)
                    e.Graphics.DrawImage(ImageIcon, r.X + 2, r.Y + 2, ImageIcon.Width, ImageIcon.Height)
                End Using
            End If

            Dim tabTitle As String = TabPages(i).Text
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Near
            Using textBrush As New SolidBrush(TabPages(i).ForeColor)
                ' The text starts 3 pixels inside the tab rectangle, so on tabs with an icon it is
                ' drawn over the icon.
                e.Graphics.DrawString(tabTitle, Me.Font, textBrush, r.X + 3, r.Y + 3, sf)
            End Using
            sf.Dispose()
        Next
    End Sub

End Class
#End Region
