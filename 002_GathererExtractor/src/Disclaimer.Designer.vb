<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Disclaimer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Disclaimer))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Lbl_Copyright = New System.Windows.Forms.Label()
        Me.Label_VersionDetail = New System.Windows.Forms.Label()
        Me.Label_Author = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.DataGridView_thanks = New System.Windows.Forms.DataGridView()
        Me.Lbl_don = New System.Windows.Forms.Label()
        Me.BoutonPaypal = New Gatherer_Extractor.Button_Paypal()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_thanks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BoutonPaypal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Lbl_Copyright)
        Me.GroupBox1.Controls.Add(Me.Label_VersionDetail)
        Me.GroupBox1.Controls.Add(Me.Label_Author)
        Me.GroupBox1.Controls.Add(Me.LabelVersion)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(359, 225)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Gatherer_Extractor_80
        Me.PictureBox1.Location = New System.Drawing.Point(10, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Lbl_Copyright
        '
        Me.Lbl_Copyright.AutoSize = True
        Me.Lbl_Copyright.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Copyright.Location = New System.Drawing.Point(88, 72)
        Me.Lbl_Copyright.Name = "Lbl_Copyright"
        Me.Lbl_Copyright.Size = New System.Drawing.Size(57, 16)
        Me.Lbl_Copyright.TabIndex = 8
        Me.Lbl_Copyright.Text = "copyright"
        '
        'Label_VersionDetail
        '
        Me.Label_VersionDetail.AutoSize = True
        Me.Label_VersionDetail.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_VersionDetail.ForeColor = System.Drawing.Color.Black
        Me.Label_VersionDetail.Location = New System.Drawing.Point(88, 41)
        Me.Label_VersionDetail.Name = "Label_VersionDetail"
        Me.Label_VersionDetail.Size = New System.Drawing.Size(74, 16)
        Me.Label_VersionDetail.TabIndex = 10
        Me.Label_VersionDetail.Text = "version 0.x.x"
        '
        'Label_Author
        '
        Me.Label_Author.AutoSize = True
        Me.Label_Author.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label_Author.Location = New System.Drawing.Point(90, 61)
        Me.Label_Author.Name = "Label_Author"
        Me.Label_Author.Size = New System.Drawing.Size(48, 13)
        Me.Label_Author.TabIndex = 9
        Me.Label_Author.Text = "Author:"
        '
        'LabelVersion
        '
        Me.LabelVersion.Font = New System.Drawing.Font("Trebuchet MS", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.ForeColor = System.Drawing.Color.Black
        Me.LabelVersion.Location = New System.Drawing.Point(81, 12)
        Me.LabelVersion.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(274, 30)
        Me.LabelVersion.TabIndex = 7
        Me.LabelVersion.Text = "Gatherer Extractor"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(347, 117)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(6, 233)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Special thanks to:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(326, 431)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(39, 25)
        Me.ButtonOK.TabIndex = 8
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'DataGridView_thanks
        '
        Me.DataGridView_thanks.AllowUserToAddRows = False
        Me.DataGridView_thanks.AllowUserToDeleteRows = False
        Me.DataGridView_thanks.AllowUserToResizeColumns = False
        Me.DataGridView_thanks.AllowUserToResizeRows = False
        Me.DataGridView_thanks.BackgroundColor = System.Drawing.Color.Gray
        Me.DataGridView_thanks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView_thanks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView_thanks.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView_thanks.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView_thanks.Location = New System.Drawing.Point(6, 249)
        Me.DataGridView_thanks.MultiSelect = False
        Me.DataGridView_thanks.Name = "DataGridView_thanks"
        Me.DataGridView_thanks.ReadOnly = True
        Me.DataGridView_thanks.RowHeadersVisible = False
        Me.DataGridView_thanks.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView_thanks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView_thanks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_thanks.ShowCellToolTips = False
        Me.DataGridView_thanks.Size = New System.Drawing.Size(359, 137)
        Me.DataGridView_thanks.TabIndex = 10
        Me.DataGridView_thanks.TabStop = False
        '
        'Lbl_don
        '
        Me.Lbl_don.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Lbl_don.Location = New System.Drawing.Point(6, 389)
        Me.Lbl_don.Name = "Lbl_don"
        Me.Lbl_don.Size = New System.Drawing.Size(309, 28)
        Me.Lbl_don.TabIndex = 11
        Me.Lbl_don.Text = "You want to support Gatherer Extractor development and maintenance?"
        '
        'BoutonPaypal
        '
        Me.BoutonPaypal.Image = CType(resources.GetObject("BoutonPaypal.Image"), System.Drawing.Image)
        Me.BoutonPaypal.Location = New System.Drawing.Point(5, 419)
        Me.BoutonPaypal.Name = "BoutonPaypal"
        Me.BoutonPaypal.Size = New System.Drawing.Size(170, 40)
        Me.BoutonPaypal.TabIndex = 12
        Me.BoutonPaypal.TabStop = False
        '
        'Disclaimer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(373, 462)
        Me.ControlBox = False
        Me.Controls.Add(Me.BoutonPaypal)
        Me.Controls.Add(Me.Lbl_don)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.DataGridView_thanks)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Disclaimer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Disclaimer"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_thanks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BoutonPaypal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents DataGridView_thanks As System.Windows.Forms.DataGridView
    Friend WithEvents Lbl_Copyright As System.Windows.Forms.Label
    Friend WithEvents Label_VersionDetail As System.Windows.Forms.Label
    Friend WithEvents Label_Author As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents Lbl_don As System.Windows.Forms.Label
    Friend WithEvents BoutonPaypal As Gatherer_Extractor.Button_Paypal
End Class
