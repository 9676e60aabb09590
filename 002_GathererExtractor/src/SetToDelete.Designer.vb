<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetToDelete
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.ListBox_Ed = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(288, 314)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(75, 23)
        Me.Button_OK.TabIndex = 1
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'ListBox_Ed
        '
        Me.ListBox_Ed.FormattingEnabled = True
        Me.ListBox_Ed.Location = New System.Drawing.Point(4, 5)
        Me.ListBox_Ed.Name = "ListBox_Ed"
        Me.ListBox_Ed.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox_Ed.Size = New System.Drawing.Size(359, 303)
        Me.ListBox_Ed.TabIndex = 2
        '
        'SetToDelete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(367, 343)
        Me.Controls.Add(Me.ListBox_Ed)
        Me.Controls.Add(Me.Button_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetToDelete"
        Me.Text = "SetToDelete"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents ListBox_Ed As System.Windows.Forms.ListBox
End Class
