''' <summary>
''' A fixed 166x35 picture box that swaps between three resource images for normal, hover and
''' pressed states and shows a hand cursor while hovered; releasing the mouse calls the main form's
''' USD menu click handler with Nothing arguments, then restores the normal image.
''' </summary>
Public Class Button_Paypal
    Inherits PictureBox

    Public Sub New()
        Me.Width = 166
        Me.Height = 35
        Me.Image = My.Resources.button_paypal
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        Me.Image = My.Resources.button_paypal_hover
        Me.Cursor = Cursors.Hand
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        Me.Image = My.Resources.button_paypal
        Me.Cursor = Cursors.Default
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.Image = My.Resources.button_paypal_click
    End Sub
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        FenetrePrincipale.USDToolStripMenuItem_Click(Nothing, Nothing)
        Me.Image = My.Resources.button_paypal
    End Sub


End Class
