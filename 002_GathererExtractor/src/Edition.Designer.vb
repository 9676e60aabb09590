<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Edition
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button_DelRow = New System.Windows.Forms.Button()
        Me.Button_AddRow = New System.Windows.Forms.Button()
        Me.DataGridEdition = New System.Windows.Forms.DataGridView()
        Me.Button_Save = New System.Windows.Forms.Button()
        CType(Me.DataGridEdition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_DelRow
        '
        Me.Button_DelRow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_DelRow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_DelRow.Location = New System.Drawing.Point(133, 684)
        Me.Button_DelRow.Name = "Button_DelRow"
        Me.Button_DelRow.Size = New System.Drawing.Size(114, 23)
        Me.Button_DelRow.TabIndex = 62
        Me.Button_DelRow.Text = "Button_DelRow"
        Me.Button_DelRow.UseVisualStyleBackColor = True
        Me.Button_DelRow.Visible = False
        '
        'Button_AddRow
        '
        Me.Button_AddRow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_AddRow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_AddRow.Location = New System.Drawing.Point(13, 684)
        Me.Button_AddRow.Name = "Button_AddRow"
        Me.Button_AddRow.Size = New System.Drawing.Size(114, 23)
        Me.Button_AddRow.TabIndex = 61
        Me.Button_AddRow.Text = "Button_AddRow"
        Me.Button_AddRow.UseVisualStyleBackColor = True
        Me.Button_AddRow.Visible = False
        '
        'DataGridEdition
        '
        Me.DataGridEdition.AllowDrop = True
        Me.DataGridEdition.AllowUserToAddRows = False
        Me.DataGridEdition.AllowUserToDeleteRows = False
        Me.DataGridEdition.AllowUserToOrderColumns = True
        Me.DataGridEdition.AllowUserToResizeRows = False
        Me.DataGridEdition.BackgroundColor = System.Drawing.Color.White
        Me.DataGridEdition.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridEdition.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridEdition.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridEdition.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridEdition.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridEdition.GridColor = System.Drawing.Color.Gainsboro
        Me.DataGridEdition.Location = New System.Drawing.Point(13, 8)
        Me.DataGridEdition.MultiSelect = False
        Me.DataGridEdition.Name = "DataGridEdition"
        Me.DataGridEdition.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridEdition.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridEdition.RowHeadersVisible = False
        Me.DataGridEdition.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridEdition.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridEdition.RowTemplate.Height = 17
        Me.DataGridEdition.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridEdition.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridEdition.ShowCellToolTips = False
        Me.DataGridEdition.Size = New System.Drawing.Size(684, 670)
        Me.DataGridEdition.TabIndex = 60
        Me.DataGridEdition.TabStop = False
        '
        'Button_Save
        '
        Me.Button_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_Save.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_Save.Location = New System.Drawing.Point(600, 684)
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.Size = New System.Drawing.Size(97, 23)
        Me.Button_Save.TabIndex = 59
        Me.Button_Save.Text = "Button_Save"
        Me.Button_Save.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button_Save.UseVisualStyleBackColor = True
        '
        'Edition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 714)
        Me.Controls.Add(Me.Button_DelRow)
        Me.Controls.Add(Me.Button_AddRow)
        Me.Controls.Add(Me.DataGridEdition)
        Me.Controls.Add(Me.Button_Save)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Edition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edition"
        CType(Me.DataGridEdition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_DelRow As System.Windows.Forms.Button
    Friend WithEvents Button_AddRow As System.Windows.Forms.Button
    Friend WithEvents DataGridEdition As System.Windows.Forms.DataGridView
    Friend WithEvents Button_Save As System.Windows.Forms.Button
End Class
