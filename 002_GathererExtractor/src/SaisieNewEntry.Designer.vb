<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaisieNewEntry
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox_Entree = New System.Windows.Forms.TextBox()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.LabelInfo = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'TextBox_Entree
        '
        Me.TextBox_Entree.Location = New System.Drawing.Point(3, 6)
        Me.TextBox_Entree.Name = "TextBox_Entree"
        Me.TextBox_Entree.Size = New System.Drawing.Size(359, 20)
        Me.TextBox_Entree.TabIndex = 0
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(310, 30)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(52, 23)
        Me.Button_OK.TabIndex = 1
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(256, 30)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(52, 23)
        Me.Button_Cancel.TabIndex = 2
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'LabelInfo
        '
        Me.LabelInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LabelInfo.Location = New System.Drawing.Point(3, 29)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.LabelInfo.Size = New System.Drawing.Size(250, 32)
        Me.LabelInfo.TabIndex = 3
        Me.LabelInfo.Text = ""
        '
        'SaisieNewEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 57)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.TextBox_Entree)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SaisieNewEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SaisieNewEntry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox_Entree As System.Windows.Forms.TextBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents LabelInfo As System.Windows.Forms.RichTextBox
End Class
