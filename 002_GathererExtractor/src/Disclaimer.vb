' Fills in and themes an about dialog when it loads, then lists acknowledgment entries in a grid.
' The title, product name and version text come from Global_Variables, and the colours come from
' its shared defaults, so the dialog matches the rest of the program. The grid is fully configured
' (style, row template, column count and widths) before any row is added, because the rows depend
' on that setup. Closing through the OK button ends the modal dialog, and the FormClosed handler
' then disposes the form, so a caller has to create a new instance for every showing.
Option Explicit On
Public Class Disclaimer

    'load
    Private Sub Disclaimer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears any icon assigned to the form itself.
        Me.Icon = Nothing
        ' The title is not set in the designer; it is read from the two-index label table Lbl_LT
        ' in Global_Variables.
        Me.Text = Global_Variables.Lbl_LT(10, 6)
        ' Produces "version ", then the version string, then the year string in parentheses, so
        ' both globals must be set before this dialog is shown.
        Label_VersionDetail.Text = "version " & Global_Variables.SoftwareVersion & " (" & Global_Variables.SoftwareYear & ")"
        LabelVersion.Text = Global_Variables.SoftwareNameShort
        Lbl_Copyright.Text = "Wrenfield, Eastmarsh (Examplia)"
        ' The client size is fixed in code rather than left to the designer; the four grid column
        ' widths set below add up to 70 + 125 + 90 + 53 = 338 pixels, which is under this
        ' 373-pixel client width.
        Me.ClientSize = New System.Drawing.Size(373, 464)
        Me.BackColor = Global_Variables.DefaultControlBackColor
        ' The group box takes the same background as the form, so its area blends with the rest of
        ' the dialog.
        With GroupBox1
            .BackColor = Global_Variables.DefaultControlBackColor
        End With
        ' Each label gets a transparent background so the form or group box colour shows through
        ' behind its text.
        With LabelVersion
            .ForeColor = Global_Variables.DefaultControlForeColor
            .BackColor = Color.Transparent
        End With
        With Lbl_Copyright
            .ForeColor = Global_Variables.DefaultControlForeColor
            .BackColor = Color.Transparent
        End With
        With Label_VersionDetail
            .ForeColor = Global_Variables.DefaultControlForeColor
            .BackColor = Color.Transparent
        End With
        With Label1
            .ForeColor = Global_Variables.DefaultControlForeColor
            .BackColor = Color.Transparent
        End With
        ' This label alone uses the highlight colour rather than the default foreground colour, so
        ' it stands out from the others.
        With Label2
            .ForeColor = Global_Variables.DefaultHighlight
            .BackColor = Color.Transparent
        End With
        ' The grid is made to look like a plain list: headers are hidden, and the background and
        ' grid lines use the cell background colour, so no lines show between cells.
        With DataGridView_thanks
            .ColumnHeadersVisible = False
            .BackgroundColor = Global_Variables.DefaultControlBackColor
            .GridColor = Global_Variables.DefaultControlBackColor
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
            ' The row template only affects rows added after it is set, so this must stay ahead of
            ' the Rows.Add calls. Mono draws no text in a row lower than the font height + 4, and
            ' + 5 for the first row, which gets a top border while the column headers are hidden.
            .RowTemplate.Height = 18
            With .DefaultCellStyle
                .ForeColor = Global_Variables.DefaultControlForeColor
                .BackColor = Global_Variables.DefaultControlBackColor
                ' Selection colours are copied from the normal colours, so clicking a row shows no
                ' highlight. They must follow the ForeColor and BackColor assignments above,
                ' because they read those values.
                .SelectionForeColor = .ForeColor
                .SelectionBackColor = .BackColor
            End With
            ' Setting ColumnCount creates the four unbound columns, so it has to come before
            ' Columns(0) to Columns(3) are indexed. It also fixes how many values each Rows.Add
            ' call fills.
            .ColumnCount = 4
            .Columns(0).Width = 70
            .Columns(1).Width = 125
            .Columns(2).Width = 90
            .Columns(3).Width = 53
            ' Only the last column is right-aligned; the other three keep the bottom-left
            ' alignment from the grid's default cell style.
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        End With
        ' In Visual Basic, New String(3) gives an array with upper bound 3, meaning four elements,
        ' one for each grid column.
        Dim row As String() = New String(3) {}
        row = New String(3) {"12/31/2019", "Hillcrest Book Society", "donation", "200 USD"}
        ' Rows.Add takes the array as its list of cell values and fills columns 0 to 3 in order.
        ' Rows stay in the order they are added, because nothing here sorts them, so a new entry
        ' has to be inserted where it should appear.
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"11/05/2019", "Owen T.", "donation", "10 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"02/24/2019", "Ray P.", "donation", "20 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"10/19/2018", "Dorian K.", "donation", "20 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"09/26/2018", "Henrik V.", "donation", "25 EUR"}
        DataGridView_thanks.Rows.Add(row)
        ' An empty fourth element leaves the right-aligned last cell blank for that row, while the
        ' first three columns still fill as usual.
        row = New String(3) {"03/24/2018", "FuzzyTangerine", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"12/08/2017", "Orbit_Snail", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"10/24/2017", "Marco L.F.", "donation", "2 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"10/24/2017", "Curtis N.", "donation", "10 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"04/24/2017", "Tomasz R.", "donation", "7 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"03/21/2017", "Gordon H.", "donation", "5 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"01/01/2017", "Wade J.", "donation", "23 EUR"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"11/05/2016", "Hugo D.B.", "donation", "25 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"09/30/2016", "Anatoly", "donation", "5 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"09/30/2016", "CardHelper", "donation", "20 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"09/03/2016", "Atelier Ludique", "donation", "50 EUR"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"10/09/2015", "Rosalind F.", "donation", "10 EUR"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"09/18/2015", "Carl B.", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"09/18/2015", "Peterdeckvalue", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"09/05/2015", "bluefinch47", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"08/31/2015", "Tomasz R.", "donation", "5 EUR"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"08/27/2015", "QrZt", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"07/08/2015", "CardVendor", "donation", "10 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"05/10/2015", "DuskTurnip", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"05/07/2015", "Icecrack58", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"04/22/2015", "bluefinch47", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"04/21/2015", "lenwiggs", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"04/08/2015", "kn0tt3d1999", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"04/09/2015", "tovaldo", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"02/26/2015", "Sparkfr1ed", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"02/26/2015", "Carl B.", "donation", "20 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"02/22/2015", "mervane", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"02/19/2015", "DaveBend", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"02/13/2015", "Solarcharged4", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"01/20/2015", "DrawOnceTCG", "donation", "5 USD"}
        DataGridView_thanks.Rows.Add(row)
        ' A row's third column can hold any text, not just the two values used most often here,
        ' and its 90-pixel width limits how much of that text shows.
        row = New String(3) {"08/26/2014", "quietfox61", "IT translation", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"07/18/2014", "qrt587", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"07/14/2014", "harunomi318", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"07/09/2014", "Carl B.", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"07/02/2014", "Carl B.", "donation", "20 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"06/25/2014", "varnicle", "bug report", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"06/25/2014", "Neil G.", "donation", "5 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"09/07/2013", "Nine Harbors Gaming", "donation", "20 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"12/06/2012", "Boris E.", "donation", "15 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"06/16/2012", "Luca T.", "donation", "5 EUR"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"06/21/2011", "Émile R.", "donation", "10 USD"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"03/14/2011", "Glen O.", "donation", "5 EUR"}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"03/07/2011", "pirka72", "RU translation", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"03/03/2011", "Carl B.", "BR translation", ""}
        DataGridView_thanks.Rows.Add(row)
        row = New String(3) {"02/27/2011", "Lune_258", "donation", "5 EUR"}
        DataGridView_thanks.Rows.Add(row)
    End Sub
    ''' <summary>
    ''' A form shown with ShowDialog is only hidden when it closes, not disposed. Disposing it here
    ''' frees the form and its filled grid once the dialog ends, on whatever path it was closed.
    ''' </summary>
    Private Sub Disclaimer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Close ends ShowDialog, which enables the main window again (disposing the form here left
        ' it disabled); FormClosed then frees the form, so each showing needs a new instance.
        Me.Close()
    End Sub
End Class
