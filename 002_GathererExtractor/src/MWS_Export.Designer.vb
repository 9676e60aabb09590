<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MWS_Export
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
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

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
                Me.components = New System.ComponentModel.Container
                Me.Lbl_question = New System.Windows.Forms.Label
                Me.ComboBox_ChooseEd = New System.Windows.Forms.ComboBox
                Me.Button_OK = New System.Windows.Forms.Button
                Me.Button_Cancel = New System.Windows.Forms.Button
                Me.CheckBox_Packaging = New System.Windows.Forms.CheckBox
                Me.ToolTip_Export = New System.Windows.Forms.ToolTip(Me.components)
                Me.RadioButton_SingleSet = New System.Windows.Forms.RadioButton
                Me.RadioButton_OnePerSet = New System.Windows.Forms.RadioButton
                Me.SuspendLayout()
                '
                'Lbl_question
                '
                Me.Lbl_question.AutoSize = True
                Me.Lbl_question.Location = New System.Drawing.Point(6, 43)
                Me.Lbl_question.Name = "Lbl_question"
                Me.Lbl_question.Size = New System.Drawing.Size(67, 13)
                Me.Lbl_question.TabIndex = 0
                Me.Lbl_question.Text = "Lbl_question"
                Me.Lbl_question.TextAlign = System.Drawing.ContentAlignment.BottomCenter
                '
                'ComboBox_ChooseEd
                '
                Me.ComboBox_ChooseEd.FormattingEnabled = True
                Me.ComboBox_ChooseEd.Location = New System.Drawing.Point(9, 62)
                Me.ComboBox_ChooseEd.Name = "ComboBox_ChooseEd"
                Me.ComboBox_ChooseEd.Size = New System.Drawing.Size(386, 21)
                Me.ComboBox_ChooseEd.TabIndex = 1
                '
                'Button_OK
                '
                Me.Button_OK.Location = New System.Drawing.Point(320, 94)
                Me.Button_OK.Name = "Button_OK"
                Me.Button_OK.Size = New System.Drawing.Size(75, 23)
                Me.Button_OK.TabIndex = 2
                Me.Button_OK.Text = "OK"
                Me.Button_OK.UseVisualStyleBackColor = True
                '
                'Button_Cancel
                '
                Me.Button_Cancel.Location = New System.Drawing.Point(240, 94)
                Me.Button_Cancel.Name = "Button_Cancel"
                Me.Button_Cancel.Size = New System.Drawing.Size(75, 23)
                Me.Button_Cancel.TabIndex = 3
                Me.Button_Cancel.Text = "Button_Cancel"
                Me.Button_Cancel.UseVisualStyleBackColor = True
                '
                'CheckBox_Packaging
                '
                Me.CheckBox_Packaging.AutoSize = True
                Me.CheckBox_Packaging.Location = New System.Drawing.Point(9, 94)
                Me.CheckBox_Packaging.Name = "CheckBox_Packaging"
                Me.CheckBox_Packaging.Size = New System.Drawing.Size(132, 17)
                Me.CheckBox_Packaging.TabIndex = 4
                Me.CheckBox_Packaging.Text = "CheckBox_Packaging"
                Me.CheckBox_Packaging.UseVisualStyleBackColor = True
                '
                'RadioButton_SingleSet
                '
                Me.RadioButton_SingleSet.AutoSize = True
                Me.RadioButton_SingleSet.Location = New System.Drawing.Point(9, 25)
                Me.RadioButton_SingleSet.Name = "RadioButton_SingleSet"
                Me.RadioButton_SingleSet.Size = New System.Drawing.Size(135, 17)
                Me.RadioButton_SingleSet.TabIndex = 6
                Me.RadioButton_SingleSet.TabStop = True
                Me.RadioButton_SingleSet.Text = "RadioButton_SingleSet"
                Me.RadioButton_SingleSet.UseVisualStyleBackColor = True
                '
                'RadioButton_OnePerSet
                '
                Me.RadioButton_OnePerSet.AutoSize = True
                Me.RadioButton_OnePerSet.Location = New System.Drawing.Point(9, 6)
                Me.RadioButton_OnePerSet.Name = "RadioButton_OnePerSet"
                Me.RadioButton_OnePerSet.Size = New System.Drawing.Size(142, 17)
                Me.RadioButton_OnePerSet.TabIndex = 7
                Me.RadioButton_OnePerSet.TabStop = True
                Me.RadioButton_OnePerSet.Text = "RadioButton_OnePerSet"
                Me.RadioButton_OnePerSet.UseVisualStyleBackColor = True
                '
                'MWS_Export
                '
                Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
                Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
                Me.ClientSize = New System.Drawing.Size(400, 127)
                Me.ControlBox = False
                Me.Controls.Add(Me.RadioButton_OnePerSet)
                Me.Controls.Add(Me.RadioButton_SingleSet)
                Me.Controls.Add(Me.CheckBox_Packaging)
                Me.Controls.Add(Me.Button_Cancel)
                Me.Controls.Add(Me.Button_OK)
                Me.Controls.Add(Me.ComboBox_ChooseEd)
                Me.Controls.Add(Me.Lbl_question)
                Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
                Me.Name = "MWS_Export"
                Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                Me.Text = "MWS_Export"
                Me.ResumeLayout(False)
                Me.PerformLayout()

        End Sub
        Friend WithEvents Lbl_question As System.Windows.Forms.Label
        Friend WithEvents ComboBox_ChooseEd As System.Windows.Forms.ComboBox
        Friend WithEvents Button_OK As System.Windows.Forms.Button
        Friend WithEvents Button_Cancel As System.Windows.Forms.Button
        Friend WithEvents CheckBox_Packaging As System.Windows.Forms.CheckBox
        Friend WithEvents ToolTip_Export As System.Windows.Forms.ToolTip
        Friend WithEvents RadioButton_SingleSet As System.Windows.Forms.RadioButton
        Friend WithEvents RadioButton_OnePerSet As System.Windows.Forms.RadioButton
End Class
