Partial Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip_FenetrePrincipale = New System.Windows.Forms.MenuStrip()
        Me.FichierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OuvrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SauvegarderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExporterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SQLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MicrosoftExcelXLSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OctogonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MWSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelItem_ActionsGenerales = New System.Windows.Forms.ToolStripLabel()
        Me.EditerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadScanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadAllScanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.LabelItem_ActionsListes = New System.Windows.Forms.ToolStripLabel()
        Me.DownloadScanFromListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadPriceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetLegalityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetReprintOriginalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HarmonizeBDDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Aide = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Don = New System.Windows.Forms.ToolStripMenuItem()
        Me.EURToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.USDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_QuoiDeNeuf = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Discussion = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_APropos = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox_Connectivity = New System.Windows.Forms.GroupBox()
        Me.Lbl_OnlineStatus_gatherer = New Gatherer_Extractor.Label_OnlineStatus()
        Me.Lbl_OnlineStatus_scryfall = New Gatherer_Extractor.Label_OnlineStatus()
        Me.Lbl_gatherer = New System.Windows.Forms.Label()
        Me.Lbl_Scryfall = New System.Windows.Forms.Label()
        Me.ToolStrip_Connect = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_Connect = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Disconnect = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip_FenetrePrincipale = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox_Sets = New System.Windows.Forms.GroupBox()
        Me.DataGridView_Editions = New System.Windows.Forms.DataGridView()
        Me.ToolStrip_Warning = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_Warning = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip_Edition_Selection = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSplitButtonSelect = New System.Windows.Forms.ToolStripSplitButton()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectNoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectDownloadedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectNotDownloadedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectPromotionalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectNotPromotionalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Edition_EditAbr = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSplitButtonLanguage = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripSplitButton_DownloadMode = New System.Windows.Forms.ToolStripSplitButton()
        Me.DonwloadSimpleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadScanToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.DownloadFullToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadFullScanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Abort = New System.Windows.Forms.ToolStripButton()
        Me.MasterBaseDataSet = New System.Data.DataSet()
        Me.BGW_Connect = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox_Base = New System.Windows.Forms.GroupBox()
        Me.Lbl_GroupBox_Base = New System.Windows.Forms.Label()
        Me.DataGrid_Base = New Gatherer_Extractor.DataGridViewDB()
        Me.MWS_TempDGV = New System.Windows.Forms.DataGridView()
        Me.WebBrowser_Cote = New System.Windows.Forms.WebBrowser()
        Me.ToolStrip_Base = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_GetScan = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_GetPrice = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_GetLegality = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_GetReprintOriginal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Harmonize_BDD = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Save = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_RestoreSorting = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel_Filtre = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox_Filter = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSplitButton_Delete = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripButton_Remove_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Remove_Set = New System.Windows.Forms.ToolStripMenuItem()
        Me.BWkMAJ = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox_Info = New System.Windows.Forms.GroupBox()
        Me.Lbl_Data_Remain = New System.Windows.Forms.Label()
        Me.Lbl_Data_Elapsed = New System.Windows.Forms.Label()
        Me.Lbl_Data_Handled = New System.Windows.Forms.Label()
        Me.Lbl_Data_Number = New System.Windows.Forms.Label()
        Me.Lbl_Data_Ed = New System.Windows.Forms.Label()
        Me.Lbl_WarningInfo_Cancel = New System.Windows.Forms.Label()
        Me.PictureBox_Warning2 = New System.Windows.Forms.PictureBox()
        Me.PanelLine = New System.Windows.Forms.Panel()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.ProgressBar_Local = New System.Windows.Forms.ProgressBar()
        Me.Lbl_DownloadRate = New System.Windows.Forms.Label()
        Me.Lbl_Avancement_Local = New System.Windows.Forms.Label()
        Me.Lbl_Avancement = New System.Windows.Forms.Label()
        Me.ProgressBar_Total = New System.Windows.Forms.ProgressBar()
        Me.Lbl_TimeRemaining = New System.Windows.Forms.Label()
        Me.Lbl_TimeElapsed = New System.Windows.Forms.Label()
        Me.Lbl_TraitedEdition_Handled = New System.Windows.Forms.Label()
        Me.Lbl_TraitedEditionCardNumber = New System.Windows.Forms.Label()
        Me.Lbl_TraitedEdition = New System.Windows.Forms.Label()
        Me.TimerMAJ = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBoxCarte = New System.Windows.Forms.PictureBox()
        Me.Lbl_don = New System.Windows.Forms.Label()
        Me.LinkLabel_Paypal = New System.Windows.Forms.LinkLabel()
        Me.BGW_UpdateSoftware = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox_Scan = New System.Windows.Forms.GroupBox()
        Me.BGW_OpenBDD = New System.ComponentModel.BackgroundWorker()
        Me.MenuStrip_FenetrePrincipale.SuspendLayout()
        Me.GroupBox_Connectivity.SuspendLayout()
        Me.ToolStrip_Connect.SuspendLayout()
        Me.GroupBox_Sets.SuspendLayout()
        CType(Me.DataGridView_Editions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip_Warning.SuspendLayout()
        Me.ToolStrip_Edition_Selection.SuspendLayout()
        CType(Me.MasterBaseDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Base.SuspendLayout()
        CType(Me.DataGrid_Base, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MWS_TempDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip_Base.SuspendLayout()
        Me.GroupBox_Info.SuspendLayout()
        CType(Me.PictureBox_Warning2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCarte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Scan.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip_FenetrePrincipale
        '
        Me.MenuStrip_FenetrePrincipale.AutoSize = False
        Me.MenuStrip_FenetrePrincipale.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FichierToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.ActionsToolStripMenuItem, Me.ToolStripMenuItem_Aide})
        Me.MenuStrip_FenetrePrincipale.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip_FenetrePrincipale.Name = "MenuStrip_FenetrePrincipale"
        Me.MenuStrip_FenetrePrincipale.Size = New System.Drawing.Size(1016, 24)
        Me.MenuStrip_FenetrePrincipale.TabIndex = 53
        Me.MenuStrip_FenetrePrincipale.Text = "MenuStrip1"
        '
        'FichierToolStripMenuItem
        '
        Me.FichierToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OuvrirToolStripMenuItem, Me.SauvegarderToolStripMenuItem, Me.ExporterToolStripMenuItem})
        Me.FichierToolStripMenuItem.Name = "FichierToolStripMenuItem"
        Me.FichierToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.FichierToolStripMenuItem.Text = "Fichier"
        '
        'OuvrirToolStripMenuItem
        '
        Me.OuvrirToolStripMenuItem.Image = My.Resources.Resources.icone_open
        Me.OuvrirToolStripMenuItem.Name = "OuvrirToolStripMenuItem"
        Me.OuvrirToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.OuvrirToolStripMenuItem.Text = "Ouvrir"
        '
        'SauvegarderToolStripMenuItem
        '
        Me.SauvegarderToolStripMenuItem.Image = My.Resources.Resources.icone_sauvegarde
        Me.SauvegarderToolStripMenuItem.Name = "SauvegarderToolStripMenuItem"
        Me.SauvegarderToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.SauvegarderToolStripMenuItem.Text = "Sauvegarder"
        '
        'ExporterToolStripMenuItem
        '
        Me.ExporterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XMLToolStripMenuItem, Me.SQLToolStripMenuItem, Me.MicrosoftExcelXLSToolStripMenuItem, Me.OctogonToolStripMenuItem, Me.MWSToolStripMenuItem})
        Me.ExporterToolStripMenuItem.Image = My.Resources.Resources.icone_Export
        Me.ExporterToolStripMenuItem.Name = "ExporterToolStripMenuItem"
        Me.ExporterToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ExporterToolStripMenuItem.Text = "Exporter"
        '
        'XMLToolStripMenuItem
        '
        Me.XMLToolStripMenuItem.Name = "XMLToolStripMenuItem"
        Me.XMLToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.XMLToolStripMenuItem.Text = "Extensible Markup Language (XML)"
        '
        'SQLToolStripMenuItem
        '
        Me.SQLToolStripMenuItem.Name = "SQLToolStripMenuItem"
        Me.SQLToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.SQLToolStripMenuItem.Text = "Structured Query Language (SQL)"
        '
        'MicrosoftExcelXLSToolStripMenuItem
        '
        Me.MicrosoftExcelXLSToolStripMenuItem.Name = "MicrosoftExcelXLSToolStripMenuItem"
        Me.MicrosoftExcelXLSToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.MicrosoftExcelXLSToolStripMenuItem.Text = "Microsoft Excel Workbook (XLS)"
        '
        'OctogonToolStripMenuItem
        '
        Me.OctogonToolStripMenuItem.Name = "OctogonToolStripMenuItem"
        Me.OctogonToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.OctogonToolStripMenuItem.Text = "OCTGN 2 Spoiler (XML, XML.RELS)"
        '
        'MWSToolStripMenuItem
        '
        Me.MWSToolStripMenuItem.Name = "MWSToolStripMenuItem"
        Me.MWSToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.MWSToolStripMenuItem.Text = "Magic WorkStation Spoiler (MWS)"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'ActionsToolStripMenuItem
        '
        Me.ActionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelItem_ActionsGenerales, Me.EditerToolStripMenuItem, Me.DownloadToolStripMenuItem, Me.DownloadScanToolStripMenuItem, Me.DownloadAllToolStripMenuItem, Me.DownloadAllScanToolStripMenuItem, Me.ToolStripSeparator11, Me.LabelItem_ActionsListes, Me.DownloadScanFromListToolStripMenuItem, Me.DownloadPriceToolStripMenuItem, Me.GetLegalityToolStripMenuItem, Me.GetReprintOriginalToolStripMenuItem, Me.HarmonizeBDDToolStripMenuItem})
        Me.ActionsToolStripMenuItem.Name = "ActionsToolStripMenuItem"
        Me.ActionsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ActionsToolStripMenuItem.Text = "Actions"
        '
        'LabelItem_ActionsGenerales
        '
        Me.LabelItem_ActionsGenerales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelItem_ActionsGenerales.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelItem_ActionsGenerales.Name = "LabelItem_ActionsGenerales"
        Me.LabelItem_ActionsGenerales.Size = New System.Drawing.Size(121, 13)
        Me.LabelItem_ActionsGenerales.Text = "— Actions générales"
        '
        'EditerToolStripMenuItem
        '
        Me.EditerToolStripMenuItem.Image = My.Resources.Resources.icone_edit
        Me.EditerToolStripMenuItem.Name = "EditerToolStripMenuItem"
        Me.EditerToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.EditerToolStripMenuItem.Text = "Editer"
        '
        'DownloadToolStripMenuItem
        '
        Me.DownloadToolStripMenuItem.Image = My.Resources.Resources.icone_download
        Me.DownloadToolStripMenuItem.Name = "DownloadToolStripMenuItem"
        Me.DownloadToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.DownloadToolStripMenuItem.Text = "Download"
        '
        'DownloadScanToolStripMenuItem
        '
        Me.DownloadScanToolStripMenuItem.Image = My.Resources.Resources.icone_download_scan
        Me.DownloadScanToolStripMenuItem.Name = "DownloadScanToolStripMenuItem"
        Me.DownloadScanToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.DownloadScanToolStripMenuItem.Text = "Download_Scan"
        '
        'DownloadAllToolStripMenuItem
        '
        Me.DownloadAllToolStripMenuItem.Image = My.Resources.Resources.icone_download_all
        Me.DownloadAllToolStripMenuItem.Name = "DownloadAllToolStripMenuItem"
        Me.DownloadAllToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.DownloadAllToolStripMenuItem.Text = "Download_All"
        '
        'DownloadAllScanToolStripMenuItem
        '
        Me.DownloadAllScanToolStripMenuItem.Image = My.Resources.Resources.icone_download_allscan
        Me.DownloadAllScanToolStripMenuItem.Name = "DownloadAllScanToolStripMenuItem"
        Me.DownloadAllScanToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.DownloadAllScanToolStripMenuItem.Text = "Download_AllScan"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(201, 6)
        '
        'LabelItem_ActionsListes
        '
        Me.LabelItem_ActionsListes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelItem_ActionsListes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelItem_ActionsListes.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.LabelItem_ActionsListes.Name = "LabelItem_ActionsListes"
        Me.LabelItem_ActionsListes.Size = New System.Drawing.Size(121, 13)
        Me.LabelItem_ActionsListes.Text = "— Actions générales"
        '
        'DownloadScanFromListToolStripMenuItem
        '
        Me.DownloadScanFromListToolStripMenuItem.Image = My.Resources.Resources.icone_download_scan
        Me.DownloadScanFromListToolStripMenuItem.Name = "DownloadScanFromListToolStripMenuItem"
        Me.DownloadScanFromListToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.DownloadScanFromListToolStripMenuItem.Text = "Download_ScanFromList"
        '
        'DownloadPriceToolStripMenuItem
        '
        Me.DownloadPriceToolStripMenuItem.Image = My.Resources.Resources.icone_download_price
        Me.DownloadPriceToolStripMenuItem.Name = "DownloadPriceToolStripMenuItem"
        Me.DownloadPriceToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.DownloadPriceToolStripMenuItem.Text = "Download_Price"
        '
        'GetLegalityToolStripMenuItem
        '
        Me.GetLegalityToolStripMenuItem.Image = My.Resources.Resources.icone_get_legality
        Me.GetLegalityToolStripMenuItem.Name = "GetLegalityToolStripMenuItem"
        Me.GetLegalityToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.GetLegalityToolStripMenuItem.Text = "Get_Legality"
        '
        'GetReprintOriginalToolStripMenuItem
        '
        Me.GetReprintOriginalToolStripMenuItem.Image = My.Resources.Resources.icone_counting
        Me.GetReprintOriginalToolStripMenuItem.Name = "GetReprintOriginalToolStripMenuItem"
        Me.GetReprintOriginalToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.GetReprintOriginalToolStripMenuItem.Text = "Get_ReprintOriginal"
        '
        'HarmonizeBDDToolStripMenuItem
        '
        Me.HarmonizeBDDToolStripMenuItem.Image = My.Resources.Resources.Icone_Harmonize
        Me.HarmonizeBDDToolStripMenuItem.Name = "HarmonizeBDDToolStripMenuItem"
        Me.HarmonizeBDDToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.HarmonizeBDDToolStripMenuItem.Text = "Harmonize_BDD"
        '
        'ToolStripMenuItem_Aide
        '
        Me.ToolStripMenuItem_Aide.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckUpdateToolStripMenuItem, Me.ToolStripMenuItem_Don, Me.ToolStripSeparator9, Me.ToolStripMenuItem_QuoiDeNeuf, Me.ToolStripMenuItem_Discussion, Me.ToolStripSeparator8, Me.ToolStripMenuItem_APropos})
        Me.ToolStripMenuItem_Aide.Name = "ToolStripMenuItem_Aide"
        Me.ToolStripMenuItem_Aide.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItem_Aide.Text = "?"
        '
        'CheckUpdateToolStripMenuItem
        '
        Me.CheckUpdateToolStripMenuItem.Image = My.Resources.Resources.icone_checkupdates
        Me.CheckUpdateToolStripMenuItem.Name = "CheckUpdateToolStripMenuItem"
        Me.CheckUpdateToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.CheckUpdateToolStripMenuItem.Text = "CheckUpdate"
        '
        'ToolStripMenuItem_Don
        '
        Me.ToolStripMenuItem_Don.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EURToolStripMenuItem, Me.USDToolStripMenuItem})
        Me.ToolStripMenuItem_Don.Image = My.Resources.Resources.icone_paypal
        Me.ToolStripMenuItem_Don.Name = "ToolStripMenuItem_Don"
        Me.ToolStripMenuItem_Don.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuItem_Don.Text = "Don"
        '
        'EURToolStripMenuItem
        '
        Me.EURToolStripMenuItem.Name = "EURToolStripMenuItem"
        Me.EURToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.EURToolStripMenuItem.Text = "Euro (EUR)"
        '
        'USDToolStripMenuItem
        '
        Me.USDToolStripMenuItem.Name = "USDToolStripMenuItem"
        Me.USDToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.USDToolStripMenuItem.Text = "US Dollar (US)"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(142, 6)
        '
        'ToolStripMenuItem_QuoiDeNeuf
        '
        Me.ToolStripMenuItem_QuoiDeNeuf.Name = "ToolStripMenuItem_QuoiDeNeuf"
        Me.ToolStripMenuItem_QuoiDeNeuf.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuItem_QuoiDeNeuf.Text = "QuoiNeuf"
        '
        'ToolStripMenuItem_Discussion
        '
        Me.ToolStripMenuItem_Discussion.Name = "ToolStripMenuItem_Discussion"
        Me.ToolStripMenuItem_Discussion.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuItem_Discussion.Text = "Discussion"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(142, 6)
        '
        'ToolStripMenuItem_APropos
        '
        Me.ToolStripMenuItem_APropos.Name = "ToolStripMenuItem_APropos"
        Me.ToolStripMenuItem_APropos.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuItem_APropos.Text = "Apropos"
        '
        'GroupBox_Connectivity
        '
        Me.GroupBox_Connectivity.Controls.Add(Me.Lbl_OnlineStatus_gatherer)
        Me.GroupBox_Connectivity.Controls.Add(Me.Lbl_OnlineStatus_scryfall)
        Me.GroupBox_Connectivity.Controls.Add(Me.Lbl_gatherer)
        Me.GroupBox_Connectivity.Controls.Add(Me.Lbl_Scryfall)
        Me.GroupBox_Connectivity.Controls.Add(Me.ToolStrip_Connect)
        Me.GroupBox_Connectivity.Location = New System.Drawing.Point(4, 27)
        Me.GroupBox_Connectivity.Name = "GroupBox_Connectivity"
        Me.GroupBox_Connectivity.Size = New System.Drawing.Size(236, 81)
        Me.GroupBox_Connectivity.TabIndex = 54
        Me.GroupBox_Connectivity.TabStop = False
        Me.GroupBox_Connectivity.Text = "GroupBox_Connectivity"
        '
        'Lbl_OnlineStatus_gatherer
        '
        Me.Lbl_OnlineStatus_gatherer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_OnlineStatus_gatherer.ForeColor = System.Drawing.Color.Red
        Me.Lbl_OnlineStatus_gatherer.Location = New System.Drawing.Point(148, 46)
        Me.Lbl_OnlineStatus_gatherer.Name = "Lbl_OnlineStatus_gatherer"
        Me.Lbl_OnlineStatus_gatherer.Size = New System.Drawing.Size(86, 14)
        Me.Lbl_OnlineStatus_gatherer.Status = 0
        Me.Lbl_OnlineStatus_gatherer.TabIndex = 0
        Me.Lbl_OnlineStatus_gatherer.Text = "Lbl_OnlineStatus_gatherer"
        '
        'Lbl_OnlineStatus_scryfall
        '
        Me.Lbl_OnlineStatus_scryfall.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_OnlineStatus_scryfall.ForeColor = System.Drawing.Color.Red
        Me.Lbl_OnlineStatus_scryfall.Location = New System.Drawing.Point(148, 60)
        Me.Lbl_OnlineStatus_scryfall.Name = "Lbl_OnlineStatus_scryfall"
        Me.Lbl_OnlineStatus_scryfall.Size = New System.Drawing.Size(85, 13)
        Me.Lbl_OnlineStatus_scryfall.Status = 0
        Me.Lbl_OnlineStatus_scryfall.TabIndex = 74
        Me.Lbl_OnlineStatus_scryfall.Text = "Lbl_OnlineStatus_scryfall"
        '
        'Lbl_gatherer
        '
        Me.Lbl_gatherer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_gatherer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_gatherer.Location = New System.Drawing.Point(5, 46)
        Me.Lbl_gatherer.Name = "Lbl_gatherer"
        Me.Lbl_gatherer.Size = New System.Drawing.Size(146, 13)
        Me.Lbl_gatherer.TabIndex = 48
        Me.Lbl_gatherer.Text = "http://gatherer.wizards.com :"
        Me.Lbl_gatherer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_Scryfall
        '
        Me.Lbl_Scryfall.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Scryfall.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_Scryfall.Location = New System.Drawing.Point(5, 60)
        Me.Lbl_Scryfall.Name = "Lbl_Scryfall"
        Me.Lbl_Scryfall.Size = New System.Drawing.Size(146, 13)
        Me.Lbl_Scryfall.TabIndex = 73
        Me.Lbl_Scryfall.Text = "https://www.scryfall.com :"
        Me.Lbl_Scryfall.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ToolStrip_Connect
        '
        Me.ToolStrip_Connect.AutoSize = False
        Me.ToolStrip_Connect.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip_Connect.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_Connect.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Connect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_Connect, Me.ToolStripButton_Disconnect})
        Me.ToolStrip_Connect.Location = New System.Drawing.Point(8, 14)
        Me.ToolStrip_Connect.Name = "ToolStrip_Connect"
        Me.ToolStrip_Connect.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip_Connect.Size = New System.Drawing.Size(222, 27)
        Me.ToolStrip_Connect.TabIndex = 72
        Me.ToolStrip_Connect.Text = "ToolStrip1"
        '
        'ToolStripButton_Connect
        '
        Me.ToolStripButton_Connect.AutoSize = False
        Me.ToolStripButton_Connect.AutoToolTip = False
        Me.ToolStripButton_Connect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Connect.Image = My.Resources.Resources.icone_connect
        Me.ToolStripButton_Connect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Connect.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.ToolStripButton_Connect.Name = "ToolStripButton_Connect"
        Me.ToolStripButton_Connect.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButton_Connect.Text = "ToolStripButton3"
        '
        'ToolStripButton_Disconnect
        '
        Me.ToolStripButton_Disconnect.AutoSize = False
        Me.ToolStripButton_Disconnect.AutoToolTip = False
        Me.ToolStripButton_Disconnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Disconnect.Image = My.Resources.Resources.icone_disconnect
        Me.ToolStripButton_Disconnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Disconnect.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.ToolStripButton_Disconnect.Name = "ToolStripButton_Disconnect"
        Me.ToolStripButton_Disconnect.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButton_Disconnect.Text = "ToolStripButton3"
        '
        'GroupBox_Sets
        '
        Me.GroupBox_Sets.Controls.Add(Me.DataGridView_Editions)
        Me.GroupBox_Sets.Controls.Add(Me.ToolStrip_Warning)
        Me.GroupBox_Sets.Controls.Add(Me.ToolStrip_Edition_Selection)
        Me.GroupBox_Sets.Location = New System.Drawing.Point(4, 109)
        Me.GroupBox_Sets.Name = "GroupBox_Sets"
        Me.GroupBox_Sets.Size = New System.Drawing.Size(236, 280)
        Me.GroupBox_Sets.TabIndex = 59
        Me.GroupBox_Sets.TabStop = False
        Me.GroupBox_Sets.Text = "GroupBox_Sets"
        Me.GroupBox_Sets.Visible = False
        '
        'DataGridView_Editions
        '
        Me.DataGridView_Editions.AllowUserToAddRows = False
        Me.DataGridView_Editions.AllowUserToDeleteRows = False
        Me.DataGridView_Editions.AllowUserToResizeColumns = False
        Me.DataGridView_Editions.AllowUserToResizeRows = False
        Me.DataGridView_Editions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView_Editions.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridView_Editions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_Editions.ColumnHeadersVisible = False
        Me.DataGridView_Editions.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView_Editions.Location = New System.Drawing.Point(6, 39)
        Me.DataGridView_Editions.MultiSelect = False
        Me.DataGridView_Editions.Name = "DataGridView_Editions"
        Me.DataGridView_Editions.RowHeadersVisible = False
        Me.DataGridView_Editions.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView_Editions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView_Editions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_Editions.ShowCellToolTips = False
        Me.DataGridView_Editions.Size = New System.Drawing.Size(224, 234)
        Me.DataGridView_Editions.TabIndex = 9
        Me.DataGridView_Editions.TabStop = False
        '
        'ToolStrip_Warning
        '
        Me.ToolStrip_Warning.AutoSize = False
        Me.ToolStrip_Warning.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip_Warning.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_Warning.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Warning.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_Warning})
        Me.ToolStrip_Warning.Location = New System.Drawing.Point(205, 15)
        Me.ToolStrip_Warning.Name = "ToolStrip_Warning"
        Me.ToolStrip_Warning.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip_Warning.Size = New System.Drawing.Size(24, 27)
        Me.ToolStrip_Warning.TabIndex = 76
        Me.ToolStrip_Warning.Text = "ToolStrip1"
        '
        'ToolStripButton_Warning
        '
        Me.ToolStripButton_Warning.AutoSize = False
        Me.ToolStripButton_Warning.AutoToolTip = False
        Me.ToolStripButton_Warning.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton_Warning.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Warning.Image = My.Resources.Resources.icone_warning
        Me.ToolStripButton_Warning.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Warning.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.ToolStripButton_Warning.Name = "ToolStripButton_Warning"
        Me.ToolStripButton_Warning.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButton_Warning.Text = "ToolStripButton3"
        '
        'ToolStrip_Edition_Selection
        '
        Me.ToolStrip_Edition_Selection.AutoSize = False
        Me.ToolStrip_Edition_Selection.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip_Edition_Selection.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_Edition_Selection.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Edition_Selection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButtonSelect, Me.ToolStripSeparator1, Me.ToolStripButton_Edition_EditAbr, Me.ToolStripSeparator2, Me.ToolStripSplitButtonLanguage, Me.ToolStripSplitButton_DownloadMode, Me.ToolStripSeparator6, Me.ToolStripButton_Abort})
        Me.ToolStrip_Edition_Selection.Location = New System.Drawing.Point(6, 15)
        Me.ToolStrip_Edition_Selection.Name = "ToolStrip_Edition_Selection"
        Me.ToolStrip_Edition_Selection.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip_Edition_Selection.Size = New System.Drawing.Size(202, 27)
        Me.ToolStrip_Edition_Selection.TabIndex = 71
        Me.ToolStrip_Edition_Selection.Text = "ToolStrip1"
        '
        'ToolStripSplitButtonSelect
        '
        Me.ToolStripSplitButtonSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButtonSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAllToolStripMenuItem, Me.SelectNoneToolStripMenuItem, Me.ToolStripSeparator10, Me.SelectDownloadedToolStripMenuItem, Me.SelectNotDownloadedToolStripMenuItem, Me.ToolStripSeparator12, Me.SelectPromotionalToolStripMenuItem, Me.SelectNotPromotionalToolStripMenuItem})
        Me.ToolStripSplitButtonSelect.Image = My.Resources.Resources.icone_select_general
        Me.ToolStripSplitButtonSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButtonSelect.Name = "ToolStripSplitButtonSelect"
        Me.ToolStripSplitButtonSelect.Size = New System.Drawing.Size(32, 24)
        Me.ToolStripSplitButtonSelect.Text = "ToolStripSplitButton1"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Image = My.Resources.Resources.icone_select_all
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SelectAllToolStripMenuItem.Text = "SelectAll"
        '
        'SelectNoneToolStripMenuItem
        '
        Me.SelectNoneToolStripMenuItem.Image = My.Resources.Resources.icone_deselect
        Me.SelectNoneToolStripMenuItem.Name = "SelectNoneToolStripMenuItem"
        Me.SelectNoneToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SelectNoneToolStripMenuItem.Text = "SelectNone"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(189, 6)
        '
        'SelectDownloadedToolStripMenuItem
        '
        Me.SelectDownloadedToolStripMenuItem.Image = My.Resources.Resources.icone_select_downloaded
        Me.SelectDownloadedToolStripMenuItem.Name = "SelectDownloadedToolStripMenuItem"
        Me.SelectDownloadedToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SelectDownloadedToolStripMenuItem.Text = "SelectDownloaded"
        '
        'SelectNotDownloadedToolStripMenuItem
        '
        Me.SelectNotDownloadedToolStripMenuItem.Image = My.Resources.Resources.icone_select_notdownloaded
        Me.SelectNotDownloadedToolStripMenuItem.Name = "SelectNotDownloadedToolStripMenuItem"
        Me.SelectNotDownloadedToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SelectNotDownloadedToolStripMenuItem.Text = "SelectNotDownloaded"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(189, 6)
        '
        'SelectPromotionalToolStripMenuItem
        '
        Me.SelectPromotionalToolStripMenuItem.Image = My.Resources.Resources.icone_select_promo
        Me.SelectPromotionalToolStripMenuItem.Name = "SelectPromotionalToolStripMenuItem"
        Me.SelectPromotionalToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SelectPromotionalToolStripMenuItem.Text = "SelectPromotional"
        '
        'SelectNotPromotionalToolStripMenuItem
        '
        Me.SelectNotPromotionalToolStripMenuItem.Image = My.Resources.Resources.icone_select_notpromo
        Me.SelectNotPromotionalToolStripMenuItem.Name = "SelectNotPromotionalToolStripMenuItem"
        Me.SelectNotPromotionalToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SelectNotPromotionalToolStripMenuItem.Text = "SelectNotPromotional"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AutoSize = False
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(-2, 0, -2, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'ToolStripButton_Edition_EditAbr
        '
        Me.ToolStripButton_Edition_EditAbr.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton_Edition_EditAbr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Edition_EditAbr.Image = My.Resources.Resources.icone_edit
        Me.ToolStripButton_Edition_EditAbr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Edition_EditAbr.Name = "ToolStripButton_Edition_EditAbr"
        Me.ToolStripButton_Edition_EditAbr.Size = New System.Drawing.Size(23, 24)
        Me.ToolStripButton_Edition_EditAbr.Text = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AutoSize = False
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(-2, 0, -2, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'ToolStripSplitButtonLanguage
        '
        Me.ToolStripSplitButtonLanguage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButtonLanguage.Image = My.Resources.Resources.Icone_langues
        Me.ToolStripSplitButtonLanguage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripSplitButtonLanguage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButtonLanguage.Name = "ToolStripSplitButtonLanguage"
        Me.ToolStripSplitButtonLanguage.Size = New System.Drawing.Size(40, 24)
        Me.ToolStripSplitButtonLanguage.Text = "ToolStripSplitButton1"
        '
        'ToolStripSplitButton_DownloadMode
        '
        Me.ToolStripSplitButton_DownloadMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton_DownloadMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DonwloadSimpleToolStripMenuItem, Me.DownloadScanToolStripMenuItem1, Me.ToolStripSeparator5, Me.DownloadFullToolStripMenuItem, Me.DownloadFullScanToolStripMenuItem})
        Me.ToolStripSplitButton_DownloadMode.Image = My.Resources.Resources.icone_download_allscan
        Me.ToolStripSplitButton_DownloadMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton_DownloadMode.Name = "ToolStripSplitButton_DownloadMode"
        Me.ToolStripSplitButton_DownloadMode.Size = New System.Drawing.Size(32, 24)
        Me.ToolStripSplitButton_DownloadMode.Text = "ToolStripSplitButton1"
        '
        'DonwloadSimpleToolStripMenuItem
        '
        Me.DonwloadSimpleToolStripMenuItem.Image = My.Resources.Resources.icone_download
        Me.DonwloadSimpleToolStripMenuItem.Name = "DonwloadSimpleToolStripMenuItem"
        Me.DonwloadSimpleToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DonwloadSimpleToolStripMenuItem.Text = "DonwloadSimple"
        '
        'DownloadScanToolStripMenuItem1
        '
        Me.DownloadScanToolStripMenuItem1.Image = My.Resources.Resources.icone_download_scan
        Me.DownloadScanToolStripMenuItem1.Name = "DownloadScanToolStripMenuItem1"
        Me.DownloadScanToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.DownloadScanToolStripMenuItem1.Text = "DownloadScan"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(169, 6)
        '
        'DownloadFullToolStripMenuItem
        '
        Me.DownloadFullToolStripMenuItem.Image = My.Resources.Resources.icone_download_all
        Me.DownloadFullToolStripMenuItem.Name = "DownloadFullToolStripMenuItem"
        Me.DownloadFullToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DownloadFullToolStripMenuItem.Text = "DownloadFull"
        '
        'DownloadFullScanToolStripMenuItem
        '
        Me.DownloadFullScanToolStripMenuItem.Image = My.Resources.Resources.icone_download_allscan
        Me.DownloadFullScanToolStripMenuItem.Name = "DownloadFullScanToolStripMenuItem"
        Me.DownloadFullScanToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DownloadFullScanToolStripMenuItem.Text = "DownloadFullScan"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.AutoSize = False
        Me.ToolStripSeparator6.Margin = New System.Windows.Forms.Padding(-2, 0, -2, 0)
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 24)
        '
        'ToolStripButton_Abort
        '
        Me.ToolStripButton_Abort.AutoSize = False
        Me.ToolStripButton_Abort.AutoToolTip = False
        Me.ToolStripButton_Abort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Abort.Enabled = False
        Me.ToolStripButton_Abort.Image = My.Resources.Resources.icone_abort_download
        Me.ToolStripButton_Abort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Abort.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.ToolStripButton_Abort.Name = "ToolStripButton_Abort"
        Me.ToolStripButton_Abort.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButton_Abort.Text = "ToolStripButton3"
        '
        'MasterBaseDataSet
        '
        Me.MasterBaseDataSet.DataSetName = "NewDataSet"
        '
        'BGW_Connect
        '
        Me.BGW_Connect.WorkerReportsProgress = True
        '
        'GroupBox_Base
        '
        Me.GroupBox_Base.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox_Base.Controls.Add(Me.Lbl_GroupBox_Base)
        Me.GroupBox_Base.Controls.Add(Me.DataGrid_Base)
        Me.GroupBox_Base.Controls.Add(Me.MWS_TempDGV)
        Me.GroupBox_Base.Controls.Add(Me.WebBrowser_Cote)
        Me.GroupBox_Base.Controls.Add(Me.ToolStrip_Base)
        Me.GroupBox_Base.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox_Base.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox_Base.Location = New System.Drawing.Point(246, 115)
        Me.GroupBox_Base.Name = "GroupBox_Base"
        Me.GroupBox_Base.Size = New System.Drawing.Size(766, 594)
        Me.GroupBox_Base.TabIndex = 60
        Me.GroupBox_Base.TabStop = False
        '
        'Lbl_GroupBox_Base
        '
        Me.Lbl_GroupBox_Base.AutoSize = True
        Me.Lbl_GroupBox_Base.Location = New System.Drawing.Point(7, 0)
        Me.Lbl_GroupBox_Base.Name = "Lbl_GroupBox_Base"
        Me.Lbl_GroupBox_Base.Size = New System.Drawing.Size(104, 13)
        Me.Lbl_GroupBox_Base.TabIndex = 76
        Me.Lbl_GroupBox_Base.Text = "Lbl_GroupBox_Base"
        '
        'DataGrid_Base
        '
        Me.DataGrid_Base.AllowDrop = True
        Me.DataGrid_Base.AllowUserToAddRows = False
        Me.DataGrid_Base.AllowUserToDeleteRows = False
        Me.DataGrid_Base.AllowUserToOrderColumns = True
        Me.DataGrid_Base.AllowUserToResizeRows = False
        Me.DataGrid_Base.BackgroundColor = System.Drawing.Color.White
        Me.DataGrid_Base.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid_Base.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGrid_Base.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_Base.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGrid_Base.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGrid_Base.GridColor = System.Drawing.Color.Gainsboro
        Me.DataGrid_Base.Location = New System.Drawing.Point(7, 38)
        Me.DataGrid_Base.MultiSelect = False
        Me.DataGrid_Base.Name = "DataGrid_Base"
        Me.DataGrid_Base.ReadOnly = True
        Me.DataGrid_Base.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid_Base.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGrid_Base.RowHeadersVisible = False
        Me.DataGrid_Base.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.White
        Me.DataGrid_Base.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGrid_Base.RowTemplate.Height = 17
        Me.DataGrid_Base.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_Base.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGrid_Base.ShowCellToolTips = False
        Me.DataGrid_Base.Size = New System.Drawing.Size(753, 549)
        Me.DataGrid_Base.TabIndex = 0
        Me.DataGrid_Base.TabStop = False
        '
        'MWS_TempDGV
        '
        Me.MWS_TempDGV.AllowUserToAddRows = False
        Me.MWS_TempDGV.AllowUserToDeleteRows = False
        Me.MWS_TempDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MWS_TempDGV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.MWS_TempDGV.Location = New System.Drawing.Point(651, 118)
        Me.MWS_TempDGV.Name = "MWS_TempDGV"
        Me.MWS_TempDGV.ReadOnly = True
        Me.MWS_TempDGV.Size = New System.Drawing.Size(96, 63)
        Me.MWS_TempDGV.TabIndex = 75
        Me.MWS_TempDGV.Visible = False
        '
        'WebBrowser_Cote
        '
        Me.WebBrowser_Cote.Location = New System.Drawing.Point(651, 54)
        Me.WebBrowser_Cote.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser_Cote.Name = "WebBrowser_Cote"
        Me.WebBrowser_Cote.Size = New System.Drawing.Size(96, 54)
        Me.WebBrowser_Cote.TabIndex = 74
        Me.WebBrowser_Cote.TabStop = False
        Me.WebBrowser_Cote.Visible = False
        '
        'ToolStrip_Base
        '
        Me.ToolStrip_Base.AutoSize = False
        Me.ToolStrip_Base.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip_Base.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_Base.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_Base.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_GetScan, Me.ToolStripButton_GetPrice, Me.ToolStripButton_GetLegality, Me.ToolStripButton_GetReprintOriginal, Me.ToolStripButton_Harmonize_BDD, Me.ToolStripButton_Save, Me.ToolStripSeparator7, Me.ToolStripButton_RestoreSorting, Me.ToolStripSeparator4, Me.ToolStripLabel_Filtre, Me.ToolStripComboBox_Filter, Me.ToolStripSeparator3, Me.ToolStripSplitButton_Delete})
        Me.ToolStrip_Base.Location = New System.Drawing.Point(6, 13)
        Me.ToolStrip_Base.Name = "ToolStrip_Base"
        Me.ToolStrip_Base.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip_Base.Size = New System.Drawing.Size(754, 27)
        Me.ToolStrip_Base.TabIndex = 73
        Me.ToolStrip_Base.Text = "ToolStrip1"
        '
        'ToolStripButton_GetScan
        '
        Me.ToolStripButton_GetScan.AutoSize = False
        Me.ToolStripButton_GetScan.AutoToolTip = False
        Me.ToolStripButton_GetScan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_GetScan.Enabled = False
        Me.ToolStripButton_GetScan.Image = My.Resources.Resources.icone_download_scan
        Me.ToolStripButton_GetScan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_GetScan.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.ToolStripButton_GetScan.Name = "ToolStripButton_GetScan"
        Me.ToolStripButton_GetScan.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButton_GetScan.Text = "ToolStripButton3"
        '
        'ToolStripButton_GetPrice
        '
        Me.ToolStripButton_GetPrice.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_GetPrice.Enabled = False
        Me.ToolStripButton_GetPrice.Image = My.Resources.Resources.icone_download_price
        Me.ToolStripButton_GetPrice.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_GetPrice.Name = "ToolStripButton_GetPrice"
        Me.ToolStripButton_GetPrice.Size = New System.Drawing.Size(23, 24)
        Me.ToolStripButton_GetPrice.Text = "ToolStripButton1"
        '
        'ToolStripButton_GetLegality
        '
        Me.ToolStripButton_GetLegality.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_GetLegality.Enabled = False
        Me.ToolStripButton_GetLegality.Image = My.Resources.Resources.icone_get_legality
        Me.ToolStripButton_GetLegality.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_GetLegality.Name = "ToolStripButton_GetLegality"
        Me.ToolStripButton_GetLegality.Size = New System.Drawing.Size(23, 24)
        Me.ToolStripButton_GetLegality.Text = "ToolStripButton1"
        '
        'ToolStripButton_GetReprintOriginal
        '
        Me.ToolStripButton_GetReprintOriginal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_GetReprintOriginal.Enabled = False
        Me.ToolStripButton_GetReprintOriginal.Image = My.Resources.Resources.icone_counting
        Me.ToolStripButton_GetReprintOriginal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_GetReprintOriginal.Name = "ToolStripButton_GetReprintOriginal"
        Me.ToolStripButton_GetReprintOriginal.Size = New System.Drawing.Size(23, 24)
        Me.ToolStripButton_GetReprintOriginal.Text = "ToolStripButton1"
        '
        'ToolStripButton_Harmonize_BDD
        '
        Me.ToolStripButton_Harmonize_BDD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Harmonize_BDD.Enabled = False
        Me.ToolStripButton_Harmonize_BDD.Image = My.Resources.Resources.Icone_Harmonize
        Me.ToolStripButton_Harmonize_BDD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Harmonize_BDD.Name = "ToolStripButton_Harmonize_BDD"
        Me.ToolStripButton_Harmonize_BDD.Size = New System.Drawing.Size(23, 24)
        Me.ToolStripButton_Harmonize_BDD.Text = "ToolStripButton1"
        '
        'ToolStripButton_Save
        '
        Me.ToolStripButton_Save.AutoSize = False
        Me.ToolStripButton_Save.AutoToolTip = False
        Me.ToolStripButton_Save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Save.Image = My.Resources.Resources.icone_sauvegarde
        Me.ToolStripButton_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Save.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.ToolStripButton_Save.Name = "ToolStripButton_Save"
        Me.ToolStripButton_Save.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButton_Save.Text = "ToolStripButton3"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.AutoSize = False
        Me.ToolStripSeparator7.Margin = New System.Windows.Forms.Padding(-2, 6, -2, -2)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 22)
        '
        'ToolStripButton_RestoreSorting
        '
        Me.ToolStripButton_RestoreSorting.AutoSize = False
        Me.ToolStripButton_RestoreSorting.AutoToolTip = False
        Me.ToolStripButton_RestoreSorting.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_RestoreSorting.Image = My.Resources.Resources.icone_sort_alpha
        Me.ToolStripButton_RestoreSorting.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_RestoreSorting.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.ToolStripButton_RestoreSorting.Name = "ToolStripButton_RestoreSorting"
        Me.ToolStripButton_RestoreSorting.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButton_RestoreSorting.Text = "ToolStripButton3"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.AutoSize = False
        Me.ToolStripSeparator4.Margin = New System.Windows.Forms.Padding(-2, 6, -2, -2)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 22)
        '
        'ToolStripLabel_Filtre
        '
        Me.ToolStripLabel_Filtre.Name = "ToolStripLabel_Filtre"
        Me.ToolStripLabel_Filtre.Size = New System.Drawing.Size(114, 24)
        Me.ToolStripLabel_Filtre.Text = "ToolStripLabel_Filtre"
        '
        'ToolStripComboBox_Filter
        '
        Me.ToolStripComboBox_Filter.AutoSize = False
        Me.ToolStripComboBox_Filter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox_Filter.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox_Filter.Margin = New System.Windows.Forms.Padding(1, 0, 1, 5)
        Me.ToolStripComboBox_Filter.Name = "ToolStripComboBox_Filter"
        Me.ToolStripComboBox_Filter.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.AutoSize = False
        Me.ToolStripSeparator3.Margin = New System.Windows.Forms.Padding(0, 6, -2, -2)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 22)
        '
        'ToolStripSplitButton_Delete
        '
        Me.ToolStripSplitButton_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton_Delete.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_Remove_All, Me.ToolStripSeparator13, Me.ToolStripButton_Remove_Set})
        Me.ToolStripSplitButton_Delete.Image = My.Resources.Resources.icone_delete
        Me.ToolStripSplitButton_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton_Delete.Name = "ToolStripSplitButton_Delete"
        Me.ToolStripSplitButton_Delete.Size = New System.Drawing.Size(32, 24)
        Me.ToolStripSplitButton_Delete.Text = "ToolStripSplitButton1"
        '
        'ToolStripButton_Remove_All
        '
        Me.ToolStripButton_Remove_All.Image = My.Resources.Resources.icone_delete
        Me.ToolStripButton_Remove_All.Name = "ToolStripButton_Remove_All"
        Me.ToolStripButton_Remove_All.Size = New System.Drawing.Size(123, 22)
        Me.ToolStripButton_Remove_All.Text = "DeleteAll"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(120, 6)
        '
        'ToolStripButton_Remove_Set
        '
        Me.ToolStripButton_Remove_Set.Name = "ToolStripButton_Remove_Set"
        Me.ToolStripButton_Remove_Set.Size = New System.Drawing.Size(123, 22)
        Me.ToolStripButton_Remove_Set.Text = "DeleteSet"
        '
        'BWkMAJ
        '
        Me.BWkMAJ.WorkerReportsProgress = True
        Me.BWkMAJ.WorkerSupportsCancellation = True
        '
        'GroupBox_Info
        '
        Me.GroupBox_Info.Controls.Add(Me.Lbl_Data_Remain)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_Data_Elapsed)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_Data_Handled)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_Data_Number)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_Data_Ed)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_WarningInfo_Cancel)
        Me.GroupBox_Info.Controls.Add(Me.PictureBox_Warning2)
        Me.GroupBox_Info.Controls.Add(Me.PanelLine)
        Me.GroupBox_Info.Controls.Add(Me.LabelInfo)
        Me.GroupBox_Info.Controls.Add(Me.ProgressBar_Local)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_DownloadRate)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_Avancement_Local)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_Avancement)
        Me.GroupBox_Info.Controls.Add(Me.ProgressBar_Total)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_TimeRemaining)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_TimeElapsed)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_TraitedEdition_Handled)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_TraitedEditionCardNumber)
        Me.GroupBox_Info.Controls.Add(Me.Lbl_TraitedEdition)
        Me.GroupBox_Info.Location = New System.Drawing.Point(246, 27)
        Me.GroupBox_Info.Name = "GroupBox_Info"
        Me.GroupBox_Info.Size = New System.Drawing.Size(766, 88)
        Me.GroupBox_Info.TabIndex = 61
        Me.GroupBox_Info.TabStop = False
        Me.GroupBox_Info.Text = "GroupBox1"
        '
        'Lbl_Data_Remain
        '
        Me.Lbl_Data_Remain.AutoSize = True
        Me.Lbl_Data_Remain.Location = New System.Drawing.Point(102, 69)
        Me.Lbl_Data_Remain.Name = "Lbl_Data_Remain"
        Me.Lbl_Data_Remain.Size = New System.Drawing.Size(92, 13)
        Me.Lbl_Data_Remain.TabIndex = 76
        Me.Lbl_Data_Remain.Text = "Lbl_Data_Remain"
        Me.Lbl_Data_Remain.Visible = False
        '
        'Lbl_Data_Elapsed
        '
        Me.Lbl_Data_Elapsed.AutoSize = True
        Me.Lbl_Data_Elapsed.Location = New System.Drawing.Point(100, 57)
        Me.Lbl_Data_Elapsed.Name = "Lbl_Data_Elapsed"
        Me.Lbl_Data_Elapsed.Size = New System.Drawing.Size(94, 13)
        Me.Lbl_Data_Elapsed.TabIndex = 75
        Me.Lbl_Data_Elapsed.Text = "Lbl_Data_Elapsed"
        Me.Lbl_Data_Elapsed.Visible = False
        '
        'Lbl_Data_Handled
        '
        Me.Lbl_Data_Handled.Location = New System.Drawing.Point(168, 39)
        Me.Lbl_Data_Handled.Name = "Lbl_Data_Handled"
        Me.Lbl_Data_Handled.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_Data_Handled.TabIndex = 74
        Me.Lbl_Data_Handled.Text = "Label1"
        '
        'Lbl_Data_Number
        '
        Me.Lbl_Data_Number.Location = New System.Drawing.Point(168, 26)
        Me.Lbl_Data_Number.Name = "Lbl_Data_Number"
        Me.Lbl_Data_Number.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_Data_Number.TabIndex = 73
        Me.Lbl_Data_Number.Text = "Label1"
        '
        'Lbl_Data_Ed
        '
        Me.Lbl_Data_Ed.Location = New System.Drawing.Point(168, 13)
        Me.Lbl_Data_Ed.Name = "Lbl_Data_Ed"
        Me.Lbl_Data_Ed.Size = New System.Drawing.Size(40, 13)
        Me.Lbl_Data_Ed.TabIndex = 72
        Me.Lbl_Data_Ed.Text = "Lbl_Data_Ed"
        '
        'Lbl_WarningInfo_Cancel
        '
        Me.Lbl_WarningInfo_Cancel.AutoSize = True
        Me.Lbl_WarningInfo_Cancel.ForeColor = System.Drawing.Color.Red
        Me.Lbl_WarningInfo_Cancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_WarningInfo_Cancel.Location = New System.Drawing.Point(230, 12)
        Me.Lbl_WarningInfo_Cancel.Name = "Lbl_WarningInfo_Cancel"
        Me.Lbl_WarningInfo_Cancel.Size = New System.Drawing.Size(39, 13)
        Me.Lbl_WarningInfo_Cancel.TabIndex = 71
        Me.Lbl_WarningInfo_Cancel.Text = "Label1"
        Me.Lbl_WarningInfo_Cancel.Visible = False
        '
        'PictureBox_Warning2
        '
        Me.PictureBox_Warning2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox_Warning2.Image = My.Resources.Resources.icone_warning
        Me.PictureBox_Warning2.Location = New System.Drawing.Point(213, 9)
        Me.PictureBox_Warning2.Name = "PictureBox_Warning2"
        Me.PictureBox_Warning2.Size = New System.Drawing.Size(17, 17)
        Me.PictureBox_Warning2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_Warning2.TabIndex = 70
        Me.PictureBox_Warning2.TabStop = False
        Me.PictureBox_Warning2.Visible = False
        '
        'PanelLine
        '
        Me.PanelLine.Location = New System.Drawing.Point(209, 27)
        Me.PanelLine.Name = "PanelLine"
        Me.PanelLine.Size = New System.Drawing.Size(550, 4)
        Me.PanelLine.TabIndex = 66
        '
        'LabelInfo
        '
        Me.LabelInfo.AutoSize = True
        Me.LabelInfo.ForeColor = System.Drawing.Color.Blue
        Me.LabelInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelInfo.Location = New System.Drawing.Point(209, 12)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(51, 13)
        Me.LabelInfo.TabIndex = 65
        Me.LabelInfo.Text = "LabelInfo"
        '
        'ProgressBar_Local
        '
        Me.ProgressBar_Local.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar_Local.Location = New System.Drawing.Point(209, 45)
        Me.ProgressBar_Local.Name = "ProgressBar_Local"
        Me.ProgressBar_Local.Size = New System.Drawing.Size(550, 10)
        Me.ProgressBar_Local.TabIndex = 69
        '
        'Lbl_DownloadRate
        '
        Me.Lbl_DownloadRate.AutoSize = True
        Me.Lbl_DownloadRate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_DownloadRate.Location = New System.Drawing.Point(334, 31)
        Me.Lbl_DownloadRate.Name = "Lbl_DownloadRate"
        Me.Lbl_DownloadRate.Size = New System.Drawing.Size(104, 13)
        Me.Lbl_DownloadRate.TabIndex = 68
        Me.Lbl_DownloadRate.Text = "LabelDownloadRate"
        Me.Lbl_DownloadRate.Visible = False
        '
        'Lbl_Avancement_Local
        '
        Me.Lbl_Avancement_Local.AutoSize = True
        Me.Lbl_Avancement_Local.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_Avancement_Local.Location = New System.Drawing.Point(209, 31)
        Me.Lbl_Avancement_Local.Name = "Lbl_Avancement_Local"
        Me.Lbl_Avancement_Local.Size = New System.Drawing.Size(119, 13)
        Me.Lbl_Avancement_Local.TabIndex = 67
        Me.Lbl_Avancement_Local.Text = "Lbl_Avancement_Local"
        '
        'Lbl_Avancement
        '
        Me.Lbl_Avancement.AutoSize = True
        Me.Lbl_Avancement.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_Avancement.Location = New System.Drawing.Point(209, 57)
        Me.Lbl_Avancement.Name = "Lbl_Avancement"
        Me.Lbl_Avancement.Size = New System.Drawing.Size(87, 13)
        Me.Lbl_Avancement.TabIndex = 64
        Me.Lbl_Avancement.Text = "Lbl_Avancement"
        '
        'ProgressBar_Total
        '
        Me.ProgressBar_Total.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar_Total.Location = New System.Drawing.Point(209, 71)
        Me.ProgressBar_Total.Name = "ProgressBar_Total"
        Me.ProgressBar_Total.Size = New System.Drawing.Size(550, 10)
        Me.ProgressBar_Total.TabIndex = 63
        '
        'Lbl_TimeRemaining
        '
        Me.Lbl_TimeRemaining.AutoSize = True
        Me.Lbl_TimeRemaining.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_TimeRemaining.Location = New System.Drawing.Point(6, 69)
        Me.Lbl_TimeRemaining.Name = "Lbl_TimeRemaining"
        Me.Lbl_TimeRemaining.Size = New System.Drawing.Size(100, 13)
        Me.Lbl_TimeRemaining.TabIndex = 6
        Me.Lbl_TimeRemaining.Text = "Lbl_TimeRemaining"
        Me.Lbl_TimeRemaining.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_TimeElapsed
        '
        Me.Lbl_TimeElapsed.AutoSize = True
        Me.Lbl_TimeElapsed.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_TimeElapsed.Location = New System.Drawing.Point(6, 57)
        Me.Lbl_TimeElapsed.Name = "Lbl_TimeElapsed"
        Me.Lbl_TimeElapsed.Size = New System.Drawing.Size(88, 13)
        Me.Lbl_TimeElapsed.TabIndex = 5
        Me.Lbl_TimeElapsed.Text = "Lbl_TimeElapsed"
        Me.Lbl_TimeElapsed.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_TraitedEdition_Handled
        '
        Me.Lbl_TraitedEdition_Handled.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_TraitedEdition_Handled.Location = New System.Drawing.Point(4, 39)
        Me.Lbl_TraitedEdition_Handled.Name = "Lbl_TraitedEdition_Handled"
        Me.Lbl_TraitedEdition_Handled.Size = New System.Drawing.Size(165, 13)
        Me.Lbl_TraitedEdition_Handled.TabIndex = 4
        Me.Lbl_TraitedEdition_Handled.Text = "Lbl_TraitedEdition_Handled"
        Me.Lbl_TraitedEdition_Handled.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_TraitedEditionCardNumber
        '
        Me.Lbl_TraitedEditionCardNumber.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_TraitedEditionCardNumber.Location = New System.Drawing.Point(4, 26)
        Me.Lbl_TraitedEditionCardNumber.Name = "Lbl_TraitedEditionCardNumber"
        Me.Lbl_TraitedEditionCardNumber.Size = New System.Drawing.Size(165, 13)
        Me.Lbl_TraitedEditionCardNumber.TabIndex = 3
        Me.Lbl_TraitedEditionCardNumber.Text = "Lbl_TraitedEditionCardNumber"
        Me.Lbl_TraitedEditionCardNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lbl_TraitedEdition
        '
        Me.Lbl_TraitedEdition.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_TraitedEdition.Location = New System.Drawing.Point(4, 13)
        Me.Lbl_TraitedEdition.Name = "Lbl_TraitedEdition"
        Me.Lbl_TraitedEdition.Size = New System.Drawing.Size(165, 13)
        Me.Lbl_TraitedEdition.TabIndex = 2
        Me.Lbl_TraitedEdition.Text = "Lbl_TraitedEdition"
        Me.Lbl_TraitedEdition.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TimerMAJ
        '
        Me.TimerMAJ.Interval = 1000
        '
        'PictureBoxCarte
        '
        Me.PictureBoxCarte.BackColor = System.Drawing.Color.White
        Me.PictureBoxCarte.ErrorImage = Nothing
        Me.PictureBoxCarte.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBoxCarte.Location = New System.Drawing.Point(6, 16)
        Me.PictureBoxCarte.Name = "PictureBoxCarte"
        Me.PictureBoxCarte.Size = New System.Drawing.Size(223, 310)
        Me.PictureBoxCarte.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxCarte.TabIndex = 0
        Me.PictureBoxCarte.TabStop = False
        Me.PictureBoxCarte.Visible = False
        '
        'Lbl_don
        '
        Me.Lbl_don.AutoSize = True
        Me.Lbl_don.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_don.Location = New System.Drawing.Point(246, 713)
        Me.Lbl_don.Name = "Lbl_don"
        Me.Lbl_don.Size = New System.Drawing.Size(346, 13)
        Me.Lbl_don.TabIndex = 77
        Me.Lbl_don.Text = "You want to support Gatherer Extractor development and maintenance?"
        '
        'LinkLabel_Paypal
        '
        Me.LinkLabel_Paypal.AutoSize = True
        Me.LinkLabel_Paypal.Location = New System.Drawing.Point(594, 713)
        Me.LinkLabel_Paypal.Name = "LinkLabel_Paypal"
        Me.LinkLabel_Paypal.Size = New System.Drawing.Size(99, 13)
        Me.LinkLabel_Paypal.TabIndex = 78
        Me.LinkLabel_Paypal.TabStop = True
        Me.LinkLabel_Paypal.Text = "Donate with Paypal"
        '
        'BGW_UpdateSoftware
        '
        Me.BGW_UpdateSoftware.WorkerReportsProgress = True
        Me.BGW_UpdateSoftware.WorkerSupportsCancellation = True
        '
        'GroupBox_Scan
        '
        Me.GroupBox_Scan.Controls.Add(Me.PictureBoxCarte)
        Me.GroupBox_Scan.Location = New System.Drawing.Point(4, 388)
        Me.GroupBox_Scan.Name = "GroupBox_Scan"
        Me.GroupBox_Scan.Size = New System.Drawing.Size(236, 338)
        Me.GroupBox_Scan.TabIndex = 79
        Me.GroupBox_Scan.TabStop = False
        Me.GroupBox_Scan.Text = "GroupBox_Scan"
        '
        'BGW_OpenBDD
        '
        Me.BGW_OpenBDD.WorkerReportsProgress = True
        '
        'FenetrePrincipale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 736)
        Me.Controls.Add(Me.GroupBox_Scan)
        Me.Controls.Add(Me.GroupBox_Sets)
        Me.Controls.Add(Me.GroupBox_Connectivity)
        Me.Controls.Add(Me.LinkLabel_Paypal)
        Me.Controls.Add(Me.Lbl_don)
        Me.Controls.Add(Me.GroupBox_Info)
        Me.Controls.Add(Me.GroupBox_Base)
        Me.Controls.Add(Me.MenuStrip_FenetrePrincipale)
        Me.Name = "FenetrePrincipale"
        Me.Text = "Form1"
        Me.MenuStrip_FenetrePrincipale.ResumeLayout(False)
        Me.MenuStrip_FenetrePrincipale.PerformLayout()
        Me.GroupBox_Connectivity.ResumeLayout(False)
        Me.ToolStrip_Connect.ResumeLayout(False)
        Me.ToolStrip_Connect.PerformLayout()
        Me.GroupBox_Sets.ResumeLayout(False)
        CType(Me.DataGridView_Editions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_Warning.ResumeLayout(False)
        Me.ToolStrip_Warning.PerformLayout()
        Me.ToolStrip_Edition_Selection.ResumeLayout(False)
        Me.ToolStrip_Edition_Selection.PerformLayout()
        CType(Me.MasterBaseDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Base.ResumeLayout(False)
        Me.GroupBox_Base.PerformLayout()
        CType(Me.DataGrid_Base, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MWS_TempDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip_Base.ResumeLayout(False)
        Me.ToolStrip_Base.PerformLayout()
        Me.GroupBox_Info.ResumeLayout(False)
        Me.GroupBox_Info.PerformLayout()
        CType(Me.PictureBox_Warning2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCarte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Scan.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
