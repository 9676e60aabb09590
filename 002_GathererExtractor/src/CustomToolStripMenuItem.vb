' Paints a menu item by hand on top of the base painting: a background band from x=5, the text at
' (38,2) and the item's image scaled to 20x20. Checked items get a Global_Variables.Vert
' background and their image moves right to x=13, while unchecked items use the parent's back
' colour with the image at x=5. A selected item's highlight is drawn over either background. All
' five brushes are made on each paint and disposed at its end.
Imports System.Drawing.Drawing2D

Public Class CustomToolStripMenuItem
    Inherits ToolStripMenuItem

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Starting at x=5 with width-6 leaves a 5-pixel strip on the left and 1 pixel on the right
        ' that keep the base painting.
        Dim fillRect As New Rectangle(5, 0, Me.Width - 6, Me.Height)

        Dim txtBrush As New SolidBrush(Color.FromKnownColor(KnownColor.MenuText))
        Dim txtSelectedBrush As New SolidBrush(Color.FromKnownColor(KnownColor.HighlightText))
        Dim bgSelectedBrush As New SolidBrush(Color.FromKnownColor(KnownColor.MenuHighlight))
        Dim bgSelectedCheckBrush As New SolidBrush(Global_Variables.Vert)
        ' Parent must be set when painting, because its back colour is read here.
        Dim bgBrush As New SolidBrush(Me.Parent.BackColor)


        If Me.Checked Then
            e.Graphics.FillRectangle(bgSelectedCheckBrush, fillRect)

            ' The highlight covers the whole check fill, so the check colour shows only while the
            ' item is not selected.
            If Me.Selected Then
                e.Graphics.FillRectangle(bgSelectedBrush, fillRect)
                e.Graphics.DrawString(Me.Text, Me.Font, txtSelectedBrush, New Point(38, 2))
            Else
                e.Graphics.DrawString(Me.Text, Me.Font, txtBrush, New Point(38, 2))
            End If


            e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            e.Graphics.CompositingQuality = CompositingQuality.HighQuality

            ' The item needs an Image, because Graphics.DrawImage throws ArgumentNullException
            ' when given Nothing; this applies to both branches.
            e.Graphics.DrawImage(Me.Image, 13, 1, 20, 20)

        Else
            e.Graphics.FillRectangle(bgBrush, fillRect)

            If Me.Selected Then
                e.Graphics.FillRectangle(bgSelectedBrush, fillRect)
                e.Graphics.DrawString(Me.Text, Me.Font, txtSelectedBrush, New Point(38, 2))
            Else
                e.Graphics.DrawString(Me.Text, Me.Font, txtBrush, New Point(38, 2))
            End If


            e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            e.Graphics.CompositingQuality = CompositingQuality.HighQuality


            e.Graphics.DrawImage(Me.Image, 5, 1, 20, 20)
        End If

        txtBrush.Dispose()
        txtSelectedBrush.Dispose()
        bgSelectedBrush.Dispose()
        bgSelectedCheckBrush.Dispose()
        bgBrush.Dispose()

    End Sub

End Class
