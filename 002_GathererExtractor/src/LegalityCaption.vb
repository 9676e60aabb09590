''' <summary>
''' Shows a small legend window that pairs each card-legality marker with a caption. On load it
''' sizes and colors the form, empties the grid, builds a custom first column plus two text columns,
''' and fills one row per legality option. Each row's first two cells get the same option value, and
''' the third gets the caption. Before each row is drawn, it gets the default colors for both normal
''' and selected states, so selecting a row changes nothing visible.
''' </summary>
Public Class LegalityCaption

    Private Sub LegalityCaption_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'main properties
        Me.Icon = Global_Variables.SoftwareIcon
        Me.Text = Global_Variables.Lbl_LT(14, 34)

        'ADJUSTMENT DE LA TAILLE
        Me.ClientSize = New System.Drawing.Size(391 - Global_Variables.BorderWidth, 139 - Global_Variables.BorderHeight + +6)
        Me.BackColor = Global_Variables.DefaultControlBackColor

        'CONTROLS
        With Me.DataGrid_Legality
            'Clean
            Try
                ' Removing index 0 repeatedly empties the grid. The empty Catch swallows any error
                ' from the removal, so loading always carries on to the column setup.
                For Counter = 0 To .RowCount
                    .Rows.RemoveAt(0)
                Next
            Catch ex As Exception

            End Try
            Try
                ' Columns are cleared the same way, so repeated loads never stack duplicate
                ' columns.
                For Counter = 0 To .ColumnCount
                    .Columns.RemoveAt(0)
                Next
            Catch ex As Exception

            End Try

            'main properties
            .BackgroundColor = Global_Variables.DefaultControlBackColor
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .MultiSelect = False
            ' Mono draws no text in the first row, which gets a top border while the column
            ' headers are hidden, when it is lower than the font height + 5.
            .RowTemplate.Height = 18
            .BackgroundColor = Global_Variables.DefaultControlBackColor
            ' Grid lines drawn in the background color blend in and vanish.
            .GridColor = Global_Variables.DefaultControlBackColor
            ' Columns are defined by hand below, never generated from a data source.
            .AutoGenerateColumns = False
            .DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

            'columns
            Dim ColLegalityImage As New DataGridViewStringImageLegalColumn()
            With ColLegalityImage
                .Name = "legality_image"
                .DataPropertyName = .Name
                .DisplayIndex = 0
                .Width = 24
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Visible = True
                .ReadOnly = False
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            ' The custom column is added first, so it lands at index 0.
            .Columns.Add(ColLegalityImage)
            ' Raising ColumnCount to 3 appends two default text columns at indexes 1 and 2, which
            ' the next blocks configure.
            .ColumnCount = 3

            With .Columns(1)
                .Name = "legality"
                .DataPropertyName = .Name
                .DisplayIndex = 1
                .Width = 24
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Visible = True
                ' Both text columns are read-only, so only the custom column could accept edits.
                .ReadOnly = True
            End With


            With .Columns(2)
                .Name = "lbl"
                .DataPropertyName = .Name
                .DisplayIndex = 2
                .Width = 250
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Visible = True
                .ReadOnly = True
            End With

            'content

            Dim Row_Content(2) As String : Row_Content(0) = Global_Variables.Options_Legality_Legal.Value : Row_Content(1) = Global_Variables.Options_Legality_Legal.Value : Row_Content(2) = "legal card"
            ' Each array element fills the column at the same index. The marker value goes to both
            ' the custom column and the "legality" text column.
            .Rows.Add(Row_Content)
            ' The array is refilled and reused for every row. Rows.Add has already copied the
            ' earlier values into cells, so earlier rows keep their own values.
            Row_Content(0) = Global_Variables.Options_Legality_LegalC.Value : Row_Content(1) = Global_Variables.Options_Legality_LegalC.Value : Row_Content(2) = "legal card as common (Peasant Magic)"
            .Rows.Add(Row_Content)
            Row_Content(0) = Global_Variables.Options_Legality_LegalU.Value : Row_Content(1) = Global_Variables.Options_Legality_LegalU.Value : Row_Content(2) = "legal card as uncommon (Peasant Magic)"
            .Rows.Add(Row_Content)
            Row_Content(0) = Global_Variables.Options_Legality_Restricted.Value : Row_Content(1) = Global_Variables.Options_Legality_Restricted.Value : Row_Content(2) = "restricted card"
            .Rows.Add(Row_Content)
            Row_Content(0) = Global_Variables.Options_Legality_BannedAsGeneral.Value : Row_Content(1) = Global_Variables.Options_Legality_BannedAsGeneral.Value : Row_Content(2) = "banned card as commander (Commander)"
            .Rows.Add(Row_Content)
            Row_Content(0) = Global_Variables.Options_Legality_Banned.Value : Row_Content(1) = Global_Variables.Options_Legality_Banned.Value : Row_Content(2) = "banned card"
            .Rows.Add(Row_Content)
        End With


    End Sub
    ''' <summary>
    ''' Runs before every row paint, so these colors override any style set elsewhere.
    ''' </summary>
    Private Sub DataGrid_Legality_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGrid_Legality.RowPrePaint
        Dim rowindex As Integer = e.RowIndex

        '------------------------------------------------------------------------------------------------------------------------------ MISE EN FORME
        If rowindex > -1 Then
            With DataGrid_Legality.Rows(rowindex).DefaultCellStyle
                .ForeColor = Global_Variables.DefaultControlForeColor
                .BackColor = Global_Variables.DefaultControlBackColor
                .SelectionForeColor = Global_Variables.DefaultControlForeColor
                ' Setting the selection colors equal to the normal colors hides the highlight on
                ' the selected row.
                .SelectionBackColor = Global_Variables.DefaultControlBackColor
            End With
        End If
    End Sub

End Class
