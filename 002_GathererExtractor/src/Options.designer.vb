Partial Class Options
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView_Options As System.Windows.Forms.DataGridView
    Friend WithEvents panel_general As System.Windows.Forms.GroupBox
    Friend WithEvents panel_scans As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_LangDispo As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_LangLogiciel As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox_Separator As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_SepAlt As System.Windows.Forms.Label
    Friend WithEvents TextBox_CharAltered As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_OpenIt As System.Windows.Forms.Label
    Friend WithEvents TextBox_FermIt As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_SautLigne As System.Windows.Forms.Label
    Friend WithEvents TextBox_OpenIt As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_SautLigne As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_CloseIt As System.Windows.Forms.Label
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Lbl_CSVSep As System.Windows.Forms.Label
    Friend WithEvents TextBox_CSVSep As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_AutoConnect As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_GetPricing As System.Windows.Forms.CheckBox
    Friend WithEvents panel_export As System.Windows.Forms.GroupBox
    Friend WithEvents TabControlExport As PrettyTabControl
    Friend WithEvents TabPage_XML As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_MWS As System.Windows.Forms.TabPage
    Friend WithEvents Lbl_MWS_sort As System.Windows.Forms.Label
    Friend WithEvents ComboBox_MWS_Sort As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox_XMLCartes As System.Windows.Forms.GroupBox
    Friend WithEvents DataGrid_XMLCards As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox_XMLSets As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_NameXML As System.Windows.Forms.Label
    Friend WithEvents TextBox_XMLName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_DateXML As System.Windows.Forms.Label
    Friend WithEvents TextBox_XMLDate As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_VersionXML As System.Windows.Forms.Label
    Friend WithEvents TextBox_XMLVersion As System.Windows.Forms.TextBox
    Public WithEvents DataGrid_XMLSets As System.Windows.Forms.DataGridView
    Friend WithEvents CheckBox_NotOverwrite As System.Windows.Forms.CheckBox
    Friend WithEvents Button_OpenDir As System.Windows.Forms.Button
    Friend WithEvents GroupBox_ScanQuality As System.Windows.Forms.GroupBox
    Friend WithEvents TrackBar_ScanQuality As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox_LangueScans As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_ScanLangue As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox_NomenclatureScans As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_Name As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_ID As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_CreateDir As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_TypeScans As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_SwitchScanAuto As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_Scan_WebSource As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_SourceScan As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Extension As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_ext As System.Windows.Forms.Label
    Friend WithEvents Lbl_DossierSauvegarde As System.Windows.Forms.Label
    Friend WithEvents TextBox_ScanDirectory As System.Windows.Forms.TextBox
    Friend WithEvents Panel_SubDir As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_Code As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Fullname As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_SubDirName As System.Windows.Forms.Label
    Friend WithEvents CheckBox_ShowStatus As System.Windows.Forms.CheckBox
    Friend WithEvents Panel_xml As System.Windows.Forms.Panel
    Friend WithEvents Button_RestoreDefault As System.Windows.Forms.Button
    Friend WithEvents CheckBox_specifiy_gold As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_specifiy_hybrid As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_overwrite_entry As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_ScanBrightness As System.Windows.Forms.GroupBox
    Friend WithEvents TrackBar_ScanBrightness As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox_ScanContrast As System.Windows.Forms.GroupBox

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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView_Options = New System.Windows.Forms.DataGridView()
        Me.panel_general = New System.Windows.Forms.GroupBox()
        Me.GroupBox_LangDispo = New System.Windows.Forms.GroupBox()
        Me.ComboBox_LangLogiciel = New System.Windows.Forms.ComboBox()
        Me.PictureBox_lang = New System.Windows.Forms.PictureBox()
        Me.GroupBox_Langue = New System.Windows.Forms.GroupBox()
        Me.ToolStripLangue = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel_Langue = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSplitButtonLangue = New System.Windows.Forms.ToolStripSplitButton()
        Me.GroupBox_Start = New System.Windows.Forms.GroupBox()
        Me.CheckBox_AutoConnect = New System.Windows.Forms.CheckBox()
        Me.CheckBox_AutoCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox_SetCode = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Official = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Perso = New System.Windows.Forms.RadioButton()
        Me.GroupBox_Miscalleneous = New System.Windows.Forms.GroupBox()
        Me.CheckBox_GetPricing = New System.Windows.Forms.CheckBox()
        Me.CheckBox_overwrite_entry = New System.Windows.Forms.CheckBox()
        Me.panel_database = New System.Windows.Forms.GroupBox()
        Me.GroupBox_Separator = New System.Windows.Forms.GroupBox()
        Me.Lbl_SautLigne = New System.Windows.Forms.Label()
        Me.TextBox_SautLigne = New System.Windows.Forms.TextBox()
        Me.Lbl_OpenIt = New System.Windows.Forms.Label()
        Me.TextBox_OpenIt = New System.Windows.Forms.TextBox()
        Me.Lbl_CloseIt = New System.Windows.Forms.Label()
        Me.TextBox_FermIt = New System.Windows.Forms.TextBox()
        Me.Lbl_SepAlt = New System.Windows.Forms.Label()
        Me.TextBox_CharAltered = New System.Windows.Forms.TextBox()
        Me.Lbl_SepFlip = New System.Windows.Forms.Label()
        Me.TextBox_CharFlip = New System.Windows.Forms.TextBox()
        Me.Lbl_CSVSep = New System.Windows.Forms.Label()
        Me.TextBox_CSVSep = New System.Windows.Forms.TextBox()
        Me.GroupBox_ColorSpec = New System.Windows.Forms.GroupBox()
        Me.CheckBox_specifiy_gold = New System.Windows.Forms.CheckBox()
        Me.CheckBox_specifiy_hybrid = New System.Windows.Forms.CheckBox()
        Me.GroupBox_GeneratedManaSpec = New System.Windows.Forms.GroupBox()
        Me.CheckBox_includeE = New System.Windows.Forms.CheckBox()
        Me.GroupBox_Token = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Token = New System.Windows.Forms.ComboBox()
        Me.GroupBox_isSpecial = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_Spe_ADD = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Spe_DEL = New System.Windows.Forms.ToolStripButton()
        Me.TabControl_Special = New Gatherer_Extractor.PrettyTabControl()
        Me.TabPage_Split = New System.Windows.Forms.TabPage()
        Me.DataGridViewSplit = New System.Windows.Forms.DataGridView()
        Me.TabPage_Flip = New System.Windows.Forms.TabPage()
        Me.DataGridViewFlip = New System.Windows.Forms.DataGridView()
        Me.TabPage_Transform = New System.Windows.Forms.TabPage()
        Me.DataGridViewTransform = New System.Windows.Forms.DataGridView()
        Me.panel_packaging = New System.Windows.Forms.GroupBox()
        Me.GroupBox_Default = New System.Windows.Forms.GroupBox()
        Me.DataGrid_Default = New Gatherer_Extractor.DataGridViewDB()
        Me.GroupBox_Exceptions = New System.Windows.Forms.GroupBox()
        Me.Lbl_Set = New System.Windows.Forms.Label()
        Me.ComboBox_ExceptionSet = New System.Windows.Forms.ComboBox()
        Me.CheckBox_NoBooster = New System.Windows.Forms.CheckBox()
        Me.Panel_ExceptionParameters = New System.Windows.Forms.Panel()
        Me.Lbl_MythicRare = New System.Windows.Forms.Label()
        Me.Lbl_M_Qty = New System.Windows.Forms.Label()
        Me.ComboBox_M_Qty = New System.Windows.Forms.ComboBox()
        Me.Lbl_M_proba = New System.Windows.Forms.Label()
        Me.TextBox_M_Proba = New System.Windows.Forms.TextBox()
        Me.Lbl_Rare = New System.Windows.Forms.Label()
        Me.Lbl_R_Qty = New System.Windows.Forms.Label()
        Me.ComboBox_R_Qty = New System.Windows.Forms.ComboBox()
        Me.Lbl_R_Proba = New System.Windows.Forms.Label()
        Me.TextBox_R_Proba = New System.Windows.Forms.TextBox()
        Me.Lbl_Unco = New System.Windows.Forms.Label()
        Me.Lbl_U_Qty = New System.Windows.Forms.Label()
        Me.ComboBox_U_Qty = New System.Windows.Forms.ComboBox()
        Me.Lbl_Common = New System.Windows.Forms.Label()
        Me.Lbl_C_Qty = New System.Windows.Forms.Label()
        Me.ComboBox_C_Qty = New System.Windows.Forms.ComboBox()
        Me.Lbl_Extra = New System.Windows.Forms.Label()
        Me.Lbl_L_Qty = New System.Windows.Forms.Label()
        Me.ComboBox_L_Qty = New System.Windows.Forms.ComboBox()
        Me.Lbl_L_Type1 = New System.Windows.Forms.Label()
        Me.ComboBox_Type1 = New System.Windows.Forms.ComboBox()
        Me.TextBox_Type1 = New System.Windows.Forms.TextBox()
        Me.Lbl_L_Type2 = New System.Windows.Forms.Label()
        Me.ComboBox_Type2 = New System.Windows.Forms.ComboBox()
        Me.TextBox_Type2 = New System.Windows.Forms.TextBox()
        Me.Lbl_Advice1 = New System.Windows.Forms.Label()
        Me.CheckBox_HasFoil = New System.Windows.Forms.CheckBox()
        Me.Lbl_F_Proba = New System.Windows.Forms.Label()
        Me.TextBox_F_Proba = New System.Windows.Forms.TextBox()
        Me.CheckBox_HasMasterPiece = New System.Windows.Forms.CheckBox()
        Me.Lbl_MP_Proba = New System.Windows.Forms.Label()
        Me.TextBox_MP_Proba = New System.Windows.Forms.TextBox()
        Me.Label_ED_MP = New System.Windows.Forms.Label()
        Me.TextBox_id_MP = New System.Windows.Forms.TextBox()
        Me.Button_AddException = New System.Windows.Forms.Button()
        Me.Button_RemoveException = New System.Windows.Forms.Button()
        Me.DataGrid_Exceptions = New Gatherer_Extractor.DataGridViewDB()
        Me.Lbl_Exceptions_Info = New System.Windows.Forms.Label()
        Me.panel_scans = New System.Windows.Forms.GroupBox()
        Me.GroupBox_TypeScans = New System.Windows.Forms.GroupBox()
        Me.Lbl_SourceScan = New System.Windows.Forms.Label()
        Me.ComboBox_Scan_WebSource = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_ScanType = New System.Windows.Forms.ComboBox()
        Me.Lbl_ext = New System.Windows.Forms.Label()
        Me.ComboBox_Extension = New System.Windows.Forms.ComboBox()
        Me.PictureBoxTestScan = New System.Windows.Forms.PictureBox()
        Me.Label_ScanSize = New System.Windows.Forms.Label()
        Me.CheckBox_SwitchScanAuto = New System.Windows.Forms.CheckBox()
        Me.GroupBox_ScanQuality = New System.Windows.Forms.GroupBox()
        Me.TrackBar_ScanQuality = New System.Windows.Forms.TrackBar()
        Me.GroupBox_ScanBrightness = New System.Windows.Forms.GroupBox()
        Me.TrackBar_ScanBrightness = New System.Windows.Forms.TrackBar()
        Me.GroupBox_ScanContrast = New System.Windows.Forms.GroupBox()
        Me.TrackBar_ScanContrast = New System.Windows.Forms.TrackBar()
        Me.GroupBox_LangueScans = New System.Windows.Forms.GroupBox()
        Me.ComboBox_ScanLangue = New System.Windows.Forms.ComboBox()
        Me.GroupBox_NomenclatureScans = New System.Windows.Forms.GroupBox()
        Me.RadioButton_ID = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Name = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Number = New System.Windows.Forms.RadioButton()
        Me.RadioButton_IDNameNumber = New System.Windows.Forms.RadioButton()
        Me.Lbl_DossierSauvegarde = New System.Windows.Forms.Label()
        Me.TextBox_ScanDirectory = New System.Windows.Forms.TextBox()
        Me.Button_OpenDir = New System.Windows.Forms.Button()
        Me.CheckBox_NotOverwrite = New System.Windows.Forms.CheckBox()
        Me.CheckBox_CreateDir = New System.Windows.Forms.CheckBox()
        Me.Panel_SubDir = New System.Windows.Forms.Panel()
        Me.Lbl_SubDirName = New System.Windows.Forms.Label()
        Me.RadioButton_Fullname = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Code = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Code_Fullname = New System.Windows.Forms.RadioButton()
        Me.CheckBox_ShowStatus = New System.Windows.Forms.CheckBox()
        Me.panel_export = New System.Windows.Forms.GroupBox()
        Me.TabControlExport = New Gatherer_Extractor.PrettyTabControl()
        Me.TabPage_XML = New System.Windows.Forms.TabPage()
        Me.Panel_xml = New System.Windows.Forms.Panel()
        Me.GroupBox_XMLSets = New System.Windows.Forms.GroupBox()
        Me.Lbl_NameXML = New System.Windows.Forms.Label()
        Me.TextBox_XMLName = New System.Windows.Forms.TextBox()
        Me.Lbl_DateXML = New System.Windows.Forms.Label()
        Me.TextBox_XMLDate = New System.Windows.Forms.TextBox()
        Me.Lbl_VersionXML = New System.Windows.Forms.Label()
        Me.TextBox_XMLVersion = New System.Windows.Forms.TextBox()
        Me.DataGrid_XMLSets = New System.Windows.Forms.DataGridView()
        Me.GroupBox_XMLCartes = New System.Windows.Forms.GroupBox()
        Me.DataGrid_XMLCards = New System.Windows.Forms.DataGridView()
        Me.GroupBox_OptionsXML = New System.Windows.Forms.GroupBox()
        Me.CheckBox_RoundingRatings = New System.Windows.Forms.CheckBox()
        Me.TabPage_SQL = New System.Windows.Forms.TabPage()
        Me.Panel_sql = New System.Windows.Forms.Panel()
        Me.GroupBox_SQLSets = New System.Windows.Forms.GroupBox()
        Me.Lbl_TableEd_Name = New System.Windows.Forms.Label()
        Me.TextBox_SQL_TableEd_Name = New System.Windows.Forms.TextBox()
        Me.DataGrid_SQLSets = New System.Windows.Forms.DataGridView()
        Me.GroupBox_SQLCartes = New System.Windows.Forms.GroupBox()
        Me.Lbl_TableCarte_Name = New System.Windows.Forms.Label()
        Me.TextBox_SQL_TableCarte_Name = New System.Windows.Forms.TextBox()
        Me.DataGrid_SQLCards = New System.Windows.Forms.DataGridView()
        Me.TabPage_Excel = New System.Windows.Forms.TabPage()
        Me.Panel_xls = New System.Windows.Forms.Panel()
        Me.GroupBox_xls_cartes = New System.Windows.Forms.GroupBox()
        Me.DataGrid_XLSCards = New System.Windows.Forms.DataGridView()
        Me.GroupBox_OptionsXLS = New System.Windows.Forms.GroupBox()
        Me.CheckBox_XLSAutosize = New System.Windows.Forms.CheckBox()
        Me.TabPage_OCTGN = New System.Windows.Forms.TabPage()
        Me.GroupBox_Game = New System.Windows.Forms.GroupBox()
        Me.Lbl_gameID = New System.Windows.Forms.Label()
        Me.TextBox_GameID = New System.Windows.Forms.TextBox()
        Me.Lbl_gameVersion = New System.Windows.Forms.Label()
        Me.TextBox_GameVersion = New System.Windows.Forms.TextBox()
        Me.Lbl_Version = New System.Windows.Forms.Label()
        Me.TextBox_Version = New System.Windows.Forms.TextBox()
        Me.Lbl_OCTGN2_Sort = New System.Windows.Forms.Label()
        Me.ComboBox_OCTGN2_Sort = New System.Windows.Forms.ComboBox()
        Me.GroupBox_FileName = New System.Windows.Forms.GroupBox()
        Me.RadioButton_FN_fullname = New System.Windows.Forms.RadioButton()
        Me.RadioButton_FN_Code = New System.Windows.Forms.RadioButton()
        Me.TabPage_MWS = New System.Windows.Forms.TabPage()
        Me.Lbl_MWS_sort = New System.Windows.Forms.Label()
        Me.ComboBox_MWS_Sort = New System.Windows.Forms.ComboBox()
        Me.GroupBox_OptionsMWS = New System.Windows.Forms.GroupBox()
        Me.CheckBox_WithFlavourText = New System.Windows.Forms.CheckBox()
        Me.panel_legality = New System.Windows.Forms.GroupBox()
        Me.GroupBox_formatdispo = New System.Windows.Forms.GroupBox()
        Me.ComboBox_availableformat = New System.Windows.Forms.ComboBox()
        Me.Button_Legend = New System.Windows.Forms.PictureBox()
        Me.LabelCodeTxt = New System.Windows.Forms.Label()
        Me.LabelCode = New System.Windows.Forms.Label()
        Me.Panel_legality_back = New System.Windows.Forms.Panel()
        Me.GroupBox_banned = New System.Windows.Forms.GroupBox()
        Me.ToolStrip_banned = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_banned_Add = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_banned_Delete = New System.Windows.Forms.ToolStripButton()
        Me.DataGrid_banned = New System.Windows.Forms.DataGridView()
        Me.GroupBox_RestrictedOrGeneral = New System.Windows.Forms.GroupBox()
        Me.ToolStrip_RestrictedOrGeneral = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_RestrictedOrGeneral_Add = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_RestrictedOrGeneral_Delete = New System.Windows.Forms.ToolStripButton()
        Me.DataGrid_RestrictedOrGeneral = New System.Windows.Forms.DataGridView()
        Me.GroupBox_Sets = New System.Windows.Forms.GroupBox()
        Me.ToolStrip_sets = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_sets_Add = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Sets_Delete = New System.Windows.Forms.ToolStripButton()
        Me.DataGrid_SetsInFormat = New System.Windows.Forms.DataGridView()
        Me.Button_RestoreDefault = New System.Windows.Forms.Button()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.ToolTip_Legality = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataSet_Exceptions = New System.Data.DataSet()
        CType(Me.DataGridView_Options, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_general.SuspendLayout()
        Me.GroupBox_LangDispo.SuspendLayout()
        CType(Me.PictureBox_lang, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Langue.SuspendLayout()
        Me.ToolStripLangue.SuspendLayout()
        Me.GroupBox_Start.SuspendLayout()
        Me.GroupBox_SetCode.SuspendLayout()
        Me.GroupBox_Miscalleneous.SuspendLayout()
        Me.panel_database.SuspendLayout()
        Me.GroupBox_Separator.SuspendLayout()
        Me.GroupBox_ColorSpec.SuspendLayout()
        Me.GroupBox_GeneratedManaSpec.SuspendLayout()
        Me.GroupBox_Token.SuspendLayout()
        Me.GroupBox_isSpecial.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl_Special.SuspendLayout()
        Me.TabPage_Split.SuspendLayout()
        CType(Me.DataGridViewSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Flip.SuspendLayout()
        CType(Me.DataGridViewFlip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Transform.SuspendLayout()
        CType(Me.DataGridViewTransform, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_packaging.SuspendLayout()
        Me.GroupBox_Default.SuspendLayout()
        CType(Me.DataGrid_Default, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Exceptions.SuspendLayout()
        Me.Panel_ExceptionParameters.SuspendLayout()
        CType(Me.DataGrid_Exceptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_scans.SuspendLayout()
        Me.GroupBox_TypeScans.SuspendLayout()
        CType(Me.PictureBoxTestScan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ScanQuality.SuspendLayout()
        CType(Me.TrackBar_ScanQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ScanBrightness.SuspendLayout()
        CType(Me.TrackBar_ScanBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ScanContrast.SuspendLayout()
        CType(Me.TrackBar_ScanContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_LangueScans.SuspendLayout()
        Me.GroupBox_NomenclatureScans.SuspendLayout()
        Me.Panel_SubDir.SuspendLayout()
        Me.panel_export.SuspendLayout()
        Me.TabControlExport.SuspendLayout()
        Me.TabPage_XML.SuspendLayout()
        Me.Panel_xml.SuspendLayout()
        Me.GroupBox_XMLSets.SuspendLayout()
        CType(Me.DataGrid_XMLSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_XMLCartes.SuspendLayout()
        CType(Me.DataGrid_XMLCards, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_OptionsXML.SuspendLayout()
        Me.TabPage_SQL.SuspendLayout()
        Me.Panel_sql.SuspendLayout()
        Me.GroupBox_SQLSets.SuspendLayout()
        CType(Me.DataGrid_SQLSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_SQLCartes.SuspendLayout()
        CType(Me.DataGrid_SQLCards, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Excel.SuspendLayout()
        Me.Panel_xls.SuspendLayout()
        Me.GroupBox_xls_cartes.SuspendLayout()
        CType(Me.DataGrid_XLSCards, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_OptionsXLS.SuspendLayout()
        Me.TabPage_OCTGN.SuspendLayout()
        Me.GroupBox_Game.SuspendLayout()
        Me.GroupBox_FileName.SuspendLayout()
        Me.TabPage_MWS.SuspendLayout()
        Me.GroupBox_OptionsMWS.SuspendLayout()
        Me.panel_legality.SuspendLayout()
        Me.GroupBox_formatdispo.SuspendLayout()
        CType(Me.Button_Legend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_legality_back.SuspendLayout()
        Me.GroupBox_banned.SuspendLayout()
        Me.ToolStrip_banned.SuspendLayout()
        CType(Me.DataGrid_banned, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_RestrictedOrGeneral.SuspendLayout()
        Me.ToolStrip_RestrictedOrGeneral.SuspendLayout()
        CType(Me.DataGrid_RestrictedOrGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Sets.SuspendLayout()
        Me.ToolStrip_sets.SuspendLayout()
        CType(Me.DataGrid_SetsInFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet_Exceptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView_Options
        '
        Me.DataGridView_Options.AllowUserToAddRows = False
        Me.DataGridView_Options.AllowUserToDeleteRows = False
        Me.DataGridView_Options.AllowUserToResizeRows = False
        Me.DataGridView_Options.Location = New System.Drawing.Point(6, 12)
        Me.DataGridView_Options.Name = "DataGridView_Options"
        Me.DataGridView_Options.RowHeadersVisible = False
        Me.DataGridView_Options.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_Options.Size = New System.Drawing.Size(224, 614)
        Me.DataGridView_Options.TabIndex = 0
        '
        'panel_general
        '
        Me.panel_general.Controls.Add(Me.GroupBox_LangDispo)
        Me.panel_general.Controls.Add(Me.GroupBox_Langue)
        Me.panel_general.Controls.Add(Me.GroupBox_Start)
        Me.panel_general.Controls.Add(Me.GroupBox_SetCode)
        Me.panel_general.Controls.Add(Me.GroupBox_Miscalleneous)
        Me.panel_general.Location = New System.Drawing.Point(236, 6)
        Me.panel_general.Name = "panel_general"
        Me.panel_general.Size = New System.Drawing.Size(322, 620)
        Me.panel_general.TabIndex = 1
        Me.panel_general.TabStop = False
        Me.panel_general.Text = "panel_general"
        '
        'GroupBox_LangDispo
        '
        Me.GroupBox_LangDispo.Controls.Add(Me.ComboBox_LangLogiciel)
        Me.GroupBox_LangDispo.Controls.Add(Me.PictureBox_lang)
        Me.GroupBox_LangDispo.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox_LangDispo.Name = "GroupBox_LangDispo"
        Me.GroupBox_LangDispo.Size = New System.Drawing.Size(310, 50)
        Me.GroupBox_LangDispo.TabIndex = 0
        Me.GroupBox_LangDispo.TabStop = False
        Me.GroupBox_LangDispo.Text = "GroupBox_LangDispo"
        '
        'ComboBox_LangLogiciel
        '
        Me.ComboBox_LangLogiciel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_LangLogiciel.FormattingEnabled = True
        Me.ComboBox_LangLogiciel.Location = New System.Drawing.Point(8, 19)
        Me.ComboBox_LangLogiciel.Name = "ComboBox_LangLogiciel"
        Me.ComboBox_LangLogiciel.Size = New System.Drawing.Size(230, 21)
        Me.ComboBox_LangLogiciel.TabIndex = 0
        '
        'PictureBox_lang
        '
        Me.PictureBox_lang.Location = New System.Drawing.Point(246, 17)
        Me.PictureBox_lang.Name = "PictureBox_lang"
        Me.PictureBox_lang.Size = New System.Drawing.Size(32, 24)
        Me.PictureBox_lang.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox_lang.TabIndex = 1
        Me.PictureBox_lang.TabStop = False
        '
        'GroupBox_Langue
        '
        Me.GroupBox_Langue.Controls.Add(Me.ToolStripLangue)
        Me.GroupBox_Langue.Location = New System.Drawing.Point(6, 72)
        Me.GroupBox_Langue.Name = "GroupBox_Langue"
        Me.GroupBox_Langue.Size = New System.Drawing.Size(310, 50)
        Me.GroupBox_Langue.TabIndex = 1
        Me.GroupBox_Langue.TabStop = False
        Me.GroupBox_Langue.Text = "GroupBox_Langue"
        '
        'ToolStripLangue
        '
        Me.ToolStripLangue.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel_Langue, Me.ToolStripSplitButtonLangue})
        Me.ToolStripLangue.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripLangue.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripLangue.Location = New System.Drawing.Point(8, 17)
        Me.ToolStripLangue.Name = "ToolStripLangue"
        Me.ToolStripLangue.Size = New System.Drawing.Size(294, 25)
        Me.ToolStripLangue.TabIndex = 0
        Me.ToolStripLangue.Text = "ToolStripLangue"
        '
        'ToolStripLabel_Langue
        '
        Me.ToolStripLabel_Langue.Name = "ToolStripLabel_Langue"
        Me.ToolStripLabel_Langue.Size = New System.Drawing.Size(100, 22)
        Me.ToolStripLabel_Langue.Text = "ToolStripLabel_Langue"
        '
        'ToolStripSplitButtonLangue
        '
        Me.ToolStripSplitButtonLangue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButtonLangue.Image = My.Resources.Resources.Icone_langues
        Me.ToolStripSplitButtonLangue.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButtonLangue.Name = "ToolStripSplitButtonLangue"
        Me.ToolStripSplitButtonLangue.Size = New System.Drawing.Size(32, 22)
        Me.ToolStripSplitButtonLangue.Text = "ToolStripSplitButtonLangue"
        '
        'GroupBox_Start
        '
        Me.GroupBox_Start.Controls.Add(Me.CheckBox_AutoConnect)
        Me.GroupBox_Start.Controls.Add(Me.CheckBox_AutoCheck)
        Me.GroupBox_Start.Location = New System.Drawing.Point(6, 125)
        Me.GroupBox_Start.Name = "GroupBox_Start"
        Me.GroupBox_Start.Size = New System.Drawing.Size(310, 65)
        Me.GroupBox_Start.TabIndex = 2
        Me.GroupBox_Start.TabStop = False
        Me.GroupBox_Start.Text = "GroupBox_Start"
        '
        'CheckBox_AutoConnect
        '
        Me.CheckBox_AutoConnect.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_AutoConnect.Name = "CheckBox_AutoConnect"
        Me.CheckBox_AutoConnect.Size = New System.Drawing.Size(296, 20)
        Me.CheckBox_AutoConnect.TabIndex = 0
        Me.CheckBox_AutoConnect.Text = "CheckBox_AutoConnect"
        Me.CheckBox_AutoConnect.UseVisualStyleBackColor = True
        '
        'CheckBox_AutoCheck
        '
        Me.CheckBox_AutoCheck.Location = New System.Drawing.Point(8, 40)
        Me.CheckBox_AutoCheck.Name = "CheckBox_AutoCheck"
        Me.CheckBox_AutoCheck.Size = New System.Drawing.Size(296, 20)
        Me.CheckBox_AutoCheck.TabIndex = 1
        Me.CheckBox_AutoCheck.Text = "CheckBox_AutoCheck"
        Me.CheckBox_AutoCheck.UseVisualStyleBackColor = True
        '
        'GroupBox_SetCode
        '
        Me.GroupBox_SetCode.Controls.Add(Me.RadioButton_Official)
        Me.GroupBox_SetCode.Controls.Add(Me.RadioButton_Perso)
        Me.GroupBox_SetCode.Location = New System.Drawing.Point(6, 193)
        Me.GroupBox_SetCode.Name = "GroupBox_SetCode"
        Me.GroupBox_SetCode.Size = New System.Drawing.Size(310, 65)
        Me.GroupBox_SetCode.TabIndex = 3
        Me.GroupBox_SetCode.TabStop = False
        Me.GroupBox_SetCode.Text = "GroupBox_SetCode"
        '
        'RadioButton_Official
        '
        Me.RadioButton_Official.Location = New System.Drawing.Point(8, 18)
        Me.RadioButton_Official.Name = "RadioButton_Official"
        Me.RadioButton_Official.Size = New System.Drawing.Size(296, 20)
        Me.RadioButton_Official.TabIndex = 0
        Me.RadioButton_Official.Text = "RadioButton_Official"
        Me.RadioButton_Official.UseVisualStyleBackColor = True
        '
        'RadioButton_Perso
        '
        Me.RadioButton_Perso.Location = New System.Drawing.Point(8, 40)
        Me.RadioButton_Perso.Name = "RadioButton_Perso"
        Me.RadioButton_Perso.Size = New System.Drawing.Size(296, 20)
        Me.RadioButton_Perso.TabIndex = 1
        Me.RadioButton_Perso.Text = "RadioButton_Perso"
        Me.RadioButton_Perso.UseVisualStyleBackColor = True
        '
        'GroupBox_Miscalleneous
        '
        Me.GroupBox_Miscalleneous.Controls.Add(Me.CheckBox_GetPricing)
        Me.GroupBox_Miscalleneous.Controls.Add(Me.CheckBox_overwrite_entry)
        Me.GroupBox_Miscalleneous.Location = New System.Drawing.Point(6, 261)
        Me.GroupBox_Miscalleneous.Name = "GroupBox_Miscalleneous"
        Me.GroupBox_Miscalleneous.Size = New System.Drawing.Size(310, 65)
        Me.GroupBox_Miscalleneous.TabIndex = 4
        Me.GroupBox_Miscalleneous.TabStop = False
        Me.GroupBox_Miscalleneous.Text = "GroupBox_Miscalleneous"
        '
        'CheckBox_GetPricing
        '
        Me.CheckBox_GetPricing.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_GetPricing.Name = "CheckBox_GetPricing"
        Me.CheckBox_GetPricing.Size = New System.Drawing.Size(296, 20)
        Me.CheckBox_GetPricing.TabIndex = 0
        Me.CheckBox_GetPricing.Text = "CheckBox_GetPricing"
        Me.CheckBox_GetPricing.UseVisualStyleBackColor = True
        '
        'CheckBox_overwrite_entry
        '
        Me.CheckBox_overwrite_entry.Location = New System.Drawing.Point(8, 40)
        Me.CheckBox_overwrite_entry.Name = "CheckBox_overwrite_entry"
        Me.CheckBox_overwrite_entry.Size = New System.Drawing.Size(296, 20)
        Me.CheckBox_overwrite_entry.TabIndex = 1
        Me.CheckBox_overwrite_entry.Text = "CheckBox_overwrite_entry"
        Me.CheckBox_overwrite_entry.UseVisualStyleBackColor = True
        '
        'panel_database
        '
        Me.panel_database.Controls.Add(Me.GroupBox_Separator)
        Me.panel_database.Controls.Add(Me.GroupBox_ColorSpec)
        Me.panel_database.Controls.Add(Me.GroupBox_GeneratedManaSpec)
        Me.panel_database.Controls.Add(Me.GroupBox_Token)
        Me.panel_database.Controls.Add(Me.GroupBox_isSpecial)
        Me.panel_database.Location = New System.Drawing.Point(236, 6)
        Me.panel_database.Name = "panel_database"
        Me.panel_database.Size = New System.Drawing.Size(322, 620)
        Me.panel_database.TabIndex = 2
        Me.panel_database.TabStop = False
        Me.panel_database.Text = "panel_database"
        '
        'GroupBox_Separator
        '
        Me.GroupBox_Separator.Controls.Add(Me.Lbl_SautLigne)
        Me.GroupBox_Separator.Controls.Add(Me.TextBox_SautLigne)
        Me.GroupBox_Separator.Controls.Add(Me.Lbl_OpenIt)
        Me.GroupBox_Separator.Controls.Add(Me.TextBox_OpenIt)
        Me.GroupBox_Separator.Controls.Add(Me.Lbl_CloseIt)
        Me.GroupBox_Separator.Controls.Add(Me.TextBox_FermIt)
        Me.GroupBox_Separator.Controls.Add(Me.Lbl_SepAlt)
        Me.GroupBox_Separator.Controls.Add(Me.TextBox_CharAltered)
        Me.GroupBox_Separator.Controls.Add(Me.Lbl_SepFlip)
        Me.GroupBox_Separator.Controls.Add(Me.TextBox_CharFlip)
        Me.GroupBox_Separator.Controls.Add(Me.Lbl_CSVSep)
        Me.GroupBox_Separator.Controls.Add(Me.TextBox_CSVSep)
        Me.GroupBox_Separator.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox_Separator.Name = "GroupBox_Separator"
        Me.GroupBox_Separator.Size = New System.Drawing.Size(310, 166)
        Me.GroupBox_Separator.TabIndex = 0
        Me.GroupBox_Separator.TabStop = False
        Me.GroupBox_Separator.Text = "GroupBox_Separator"
        '
        'Lbl_SautLigne
        '
        Me.Lbl_SautLigne.Location = New System.Drawing.Point(8, 21)
        Me.Lbl_SautLigne.Name = "Lbl_SautLigne"
        Me.Lbl_SautLigne.Size = New System.Drawing.Size(200, 15)
        Me.Lbl_SautLigne.TabIndex = 0
        Me.Lbl_SautLigne.Text = "Lbl_SautLigne"
        '
        'TextBox_SautLigne
        '
        Me.TextBox_SautLigne.Location = New System.Drawing.Point(216, 18)
        Me.TextBox_SautLigne.Name = "TextBox_SautLigne"
        Me.TextBox_SautLigne.Size = New System.Drawing.Size(86, 20)
        Me.TextBox_SautLigne.TabIndex = 1
        '
        'Lbl_OpenIt
        '
        Me.Lbl_OpenIt.Location = New System.Drawing.Point(8, 45)
        Me.Lbl_OpenIt.Name = "Lbl_OpenIt"
        Me.Lbl_OpenIt.Size = New System.Drawing.Size(200, 15)
        Me.Lbl_OpenIt.TabIndex = 2
        Me.Lbl_OpenIt.Text = "Lbl_OpenIt"
        '
        'TextBox_OpenIt
        '
        Me.TextBox_OpenIt.Location = New System.Drawing.Point(216, 42)
        Me.TextBox_OpenIt.Name = "TextBox_OpenIt"
        Me.TextBox_OpenIt.Size = New System.Drawing.Size(86, 20)
        Me.TextBox_OpenIt.TabIndex = 3
        '
        'Lbl_CloseIt
        '
        Me.Lbl_CloseIt.Location = New System.Drawing.Point(8, 69)
        Me.Lbl_CloseIt.Name = "Lbl_CloseIt"
        Me.Lbl_CloseIt.Size = New System.Drawing.Size(200, 15)
        Me.Lbl_CloseIt.TabIndex = 4
        Me.Lbl_CloseIt.Text = "Lbl_CloseIt"
        '
        'TextBox_FermIt
        '
        Me.TextBox_FermIt.Location = New System.Drawing.Point(216, 66)
        Me.TextBox_FermIt.Name = "TextBox_FermIt"
        Me.TextBox_FermIt.Size = New System.Drawing.Size(86, 20)
        Me.TextBox_FermIt.TabIndex = 5
        '
        'Lbl_SepAlt
        '
        Me.Lbl_SepAlt.Location = New System.Drawing.Point(8, 93)
        Me.Lbl_SepAlt.Name = "Lbl_SepAlt"
        Me.Lbl_SepAlt.Size = New System.Drawing.Size(200, 15)
        Me.Lbl_SepAlt.TabIndex = 6
        Me.Lbl_SepAlt.Text = "Lbl_SepAlt"
        '
        'TextBox_CharAltered
        '
        Me.TextBox_CharAltered.Location = New System.Drawing.Point(216, 90)
        Me.TextBox_CharAltered.Name = "TextBox_CharAltered"
        Me.TextBox_CharAltered.Size = New System.Drawing.Size(86, 20)
        Me.TextBox_CharAltered.TabIndex = 7
        '
        'Lbl_SepFlip
        '
        Me.Lbl_SepFlip.Location = New System.Drawing.Point(8, 117)
        Me.Lbl_SepFlip.Name = "Lbl_SepFlip"
        Me.Lbl_SepFlip.Size = New System.Drawing.Size(200, 15)
        Me.Lbl_SepFlip.TabIndex = 8
        Me.Lbl_SepFlip.Text = "Lbl_SepFlip"
        '
        'TextBox_CharFlip
        '
        Me.TextBox_CharFlip.Location = New System.Drawing.Point(216, 114)
        Me.TextBox_CharFlip.Name = "TextBox_CharFlip"
        Me.TextBox_CharFlip.Size = New System.Drawing.Size(86, 20)
        Me.TextBox_CharFlip.TabIndex = 9
        '
        'Lbl_CSVSep
        '
        Me.Lbl_CSVSep.Location = New System.Drawing.Point(8, 141)
        Me.Lbl_CSVSep.Name = "Lbl_CSVSep"
        Me.Lbl_CSVSep.Size = New System.Drawing.Size(200, 15)
        Me.Lbl_CSVSep.TabIndex = 10
        Me.Lbl_CSVSep.Text = "Lbl_CSVSep"
        '
        'TextBox_CSVSep
        '
        Me.TextBox_CSVSep.Location = New System.Drawing.Point(216, 138)
        Me.TextBox_CSVSep.Name = "TextBox_CSVSep"
        Me.TextBox_CSVSep.Size = New System.Drawing.Size(86, 20)
        Me.TextBox_CSVSep.TabIndex = 11
        '
        'GroupBox_ColorSpec
        '
        Me.GroupBox_ColorSpec.Controls.Add(Me.CheckBox_specifiy_gold)
        Me.GroupBox_ColorSpec.Controls.Add(Me.CheckBox_specifiy_hybrid)
        Me.GroupBox_ColorSpec.Location = New System.Drawing.Point(6, 188)
        Me.GroupBox_ColorSpec.Name = "GroupBox_ColorSpec"
        Me.GroupBox_ColorSpec.Size = New System.Drawing.Size(310, 65)
        Me.GroupBox_ColorSpec.TabIndex = 1
        Me.GroupBox_ColorSpec.TabStop = False
        Me.GroupBox_ColorSpec.Text = "GroupBox_ColorSpec"
        '
        'CheckBox_specifiy_gold
        '
        Me.CheckBox_specifiy_gold.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_specifiy_gold.Name = "CheckBox_specifiy_gold"
        Me.CheckBox_specifiy_gold.Size = New System.Drawing.Size(296, 20)
        Me.CheckBox_specifiy_gold.TabIndex = 0
        Me.CheckBox_specifiy_gold.Text = "CheckBox_specifiy_gold"
        Me.CheckBox_specifiy_gold.UseVisualStyleBackColor = True
        '
        'CheckBox_specifiy_hybrid
        '
        Me.CheckBox_specifiy_hybrid.Location = New System.Drawing.Point(8, 40)
        Me.CheckBox_specifiy_hybrid.Name = "CheckBox_specifiy_hybrid"
        Me.CheckBox_specifiy_hybrid.Size = New System.Drawing.Size(296, 20)
        Me.CheckBox_specifiy_hybrid.TabIndex = 1
        Me.CheckBox_specifiy_hybrid.Text = "CheckBox_specifiy_hybrid"
        Me.CheckBox_specifiy_hybrid.UseVisualStyleBackColor = True
        '
        'GroupBox_GeneratedManaSpec
        '
        Me.GroupBox_GeneratedManaSpec.Controls.Add(Me.CheckBox_includeE)
        Me.GroupBox_GeneratedManaSpec.Location = New System.Drawing.Point(6, 256)
        Me.GroupBox_GeneratedManaSpec.Name = "GroupBox_GeneratedManaSpec"
        Me.GroupBox_GeneratedManaSpec.Size = New System.Drawing.Size(310, 43)
        Me.GroupBox_GeneratedManaSpec.TabIndex = 2
        Me.GroupBox_GeneratedManaSpec.TabStop = False
        Me.GroupBox_GeneratedManaSpec.Text = "GroupBox_GeneratedManaSpec"
        '
        'CheckBox_includeE
        '
        Me.CheckBox_includeE.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_includeE.Name = "CheckBox_includeE"
        Me.CheckBox_includeE.Size = New System.Drawing.Size(296, 20)
        Me.CheckBox_includeE.TabIndex = 0
        Me.CheckBox_includeE.Text = "CheckBox_includeE"
        Me.CheckBox_includeE.UseVisualStyleBackColor = True
        '
        'GroupBox_Token
        '
        Me.GroupBox_Token.Controls.Add(Me.ComboBox_Token)
        Me.GroupBox_Token.Location = New System.Drawing.Point(6, 302)
        Me.GroupBox_Token.Name = "GroupBox_Token"
        Me.GroupBox_Token.Size = New System.Drawing.Size(310, 48)
        Me.GroupBox_Token.TabIndex = 3
        Me.GroupBox_Token.TabStop = False
        Me.GroupBox_Token.Text = "GroupBox_Token"
        '
        'ComboBox_Token
        '
        Me.ComboBox_Token.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Token.FormattingEnabled = True
        Me.ComboBox_Token.Location = New System.Drawing.Point(8, 18)
        Me.ComboBox_Token.Name = "ComboBox_Token"
        Me.ComboBox_Token.Size = New System.Drawing.Size(294, 21)
        Me.ComboBox_Token.TabIndex = 0
        '
        'GroupBox_isSpecial
        '
        Me.GroupBox_isSpecial.Controls.Add(Me.ToolStrip1)
        Me.GroupBox_isSpecial.Controls.Add(Me.TabControl_Special)
        Me.GroupBox_isSpecial.Location = New System.Drawing.Point(6, 353)
        Me.GroupBox_isSpecial.Name = "GroupBox_isSpecial"
        Me.GroupBox_isSpecial.Size = New System.Drawing.Size(310, 261)
        Me.GroupBox_isSpecial.TabIndex = 4
        Me.GroupBox_isSpecial.TabStop = False
        Me.GroupBox_isSpecial.Text = "GroupBox_isSpecial"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_Spe_ADD, Me.ToolStripButton_Spe_DEL})
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Location = New System.Drawing.Point(8, 16)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(294, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton_Spe_ADD
        '
        Me.ToolStripButton_Spe_ADD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Spe_ADD.Image = My.Resources.Resources.Icone_new_line
        Me.ToolStripButton_Spe_ADD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Spe_ADD.Name = "ToolStripButton_Spe_ADD"
        Me.ToolStripButton_Spe_ADD.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Spe_ADD.Text = "Add"
        '
        'ToolStripButton_Spe_DEL
        '
        Me.ToolStripButton_Spe_DEL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Spe_DEL.Image = My.Resources.Resources.Icone_delete_line
        Me.ToolStripButton_Spe_DEL.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Spe_DEL.Name = "ToolStripButton_Spe_DEL"
        Me.ToolStripButton_Spe_DEL.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Spe_DEL.Text = "Delete"
        '
        'TabControl_Special
        '
        Me.TabControl_Special.Controls.Add(Me.TabPage_Split)
        Me.TabControl_Special.Controls.Add(Me.TabPage_Flip)
        Me.TabControl_Special.Controls.Add(Me.TabPage_Transform)
        Me.TabControl_Special.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl_Special.Location = New System.Drawing.Point(8, 44)
        Me.TabControl_Special.Name = "TabControl_Special"
        Me.TabControl_Special.SelectedIndex = 0
        Me.TabControl_Special.Size = New System.Drawing.Size(294, 210)
        Me.TabControl_Special.TabIndex = 1
        '
        'TabPage_Split
        '
        Me.TabPage_Split.Controls.Add(Me.DataGridViewSplit)
        Me.TabPage_Split.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Split.Name = "TabPage_Split"
        Me.TabPage_Split.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Split.Size = New System.Drawing.Size(286, 184)
        Me.TabPage_Split.Text = "Split"
        Me.TabPage_Split.UseVisualStyleBackColor = True
        '
        'DataGridViewSplit
        '
        Me.DataGridViewSplit.AllowUserToAddRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewSplit.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewSplit.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewSplit.Name = "DataGridViewSplit"
        Me.DataGridViewSplit.RowHeadersVisible = False
        Me.DataGridViewSplit.Size = New System.Drawing.Size(280, 178)
        Me.DataGridViewSplit.TabIndex = 0
        '
        'TabPage_Flip
        '
        Me.TabPage_Flip.Controls.Add(Me.DataGridViewFlip)
        Me.TabPage_Flip.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Flip.Name = "TabPage_Flip"
        Me.TabPage_Flip.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Flip.Size = New System.Drawing.Size(286, 184)
        Me.TabPage_Flip.Text = "Flip"
        Me.TabPage_Flip.UseVisualStyleBackColor = True
        '
        'DataGridViewFlip
        '
        Me.DataGridViewFlip.AllowUserToAddRows = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewFlip.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewFlip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewFlip.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewFlip.Name = "DataGridViewFlip"
        Me.DataGridViewFlip.RowHeadersVisible = False
        Me.DataGridViewFlip.Size = New System.Drawing.Size(280, 178)
        Me.DataGridViewFlip.TabIndex = 0
        '
        'TabPage_Transform
        '
        Me.TabPage_Transform.Controls.Add(Me.DataGridViewTransform)
        Me.TabPage_Transform.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Transform.Name = "TabPage_Transform"
        Me.TabPage_Transform.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Transform.Size = New System.Drawing.Size(286, 184)
        Me.TabPage_Transform.Text = "Transform"
        Me.TabPage_Transform.UseVisualStyleBackColor = True
        '
        'DataGridViewTransform
        '
        Me.DataGridViewTransform.AllowUserToAddRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTransform.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTransform.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewTransform.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewTransform.Name = "DataGridViewTransform"
        Me.DataGridViewTransform.RowHeadersVisible = False
        Me.DataGridViewTransform.Size = New System.Drawing.Size(280, 178)
        Me.DataGridViewTransform.TabIndex = 0
        '
        'panel_packaging
        '
        Me.panel_packaging.Controls.Add(Me.GroupBox_Default)
        Me.panel_packaging.Controls.Add(Me.GroupBox_Exceptions)
        Me.panel_packaging.Location = New System.Drawing.Point(236, 6)
        Me.panel_packaging.Name = "panel_packaging"
        Me.panel_packaging.Size = New System.Drawing.Size(322, 620)
        Me.panel_packaging.TabIndex = 3
        Me.panel_packaging.TabStop = False
        Me.panel_packaging.Text = "panel_packaging"
        '
        'GroupBox_Default
        '
        Me.GroupBox_Default.Controls.Add(Me.DataGrid_Default)
        Me.GroupBox_Default.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox_Default.Name = "GroupBox_Default"
        Me.GroupBox_Default.Size = New System.Drawing.Size(310, 84)
        Me.GroupBox_Default.TabIndex = 0
        Me.GroupBox_Default.TabStop = False
        Me.GroupBox_Default.Text = "GroupBox_Default"
        '
        'DataGrid_Default
        '
        Me.DataGrid_Default.AllowUserToAddRows = False
        Me.DataGrid_Default.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_Default.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGrid_Default.Location = New System.Drawing.Point(6, 17)
        Me.DataGrid_Default.Name = "DataGrid_Default"
        Me.DataGrid_Default.RowHeadersVisible = False
        Me.DataGrid_Default.Size = New System.Drawing.Size(298, 62)
        Me.DataGrid_Default.TabIndex = 0
        '
        'GroupBox_Exceptions
        '
        Me.GroupBox_Exceptions.Controls.Add(Me.Lbl_Set)
        Me.GroupBox_Exceptions.Controls.Add(Me.ComboBox_ExceptionSet)
        Me.GroupBox_Exceptions.Controls.Add(Me.CheckBox_NoBooster)
        Me.GroupBox_Exceptions.Controls.Add(Me.Panel_ExceptionParameters)
        Me.GroupBox_Exceptions.Controls.Add(Me.Button_AddException)
        Me.GroupBox_Exceptions.Controls.Add(Me.Button_RemoveException)
        Me.GroupBox_Exceptions.Controls.Add(Me.DataGrid_Exceptions)
        Me.GroupBox_Exceptions.Controls.Add(Me.Lbl_Exceptions_Info)
        Me.GroupBox_Exceptions.Location = New System.Drawing.Point(6, 105)
        Me.GroupBox_Exceptions.Name = "GroupBox_Exceptions"
        Me.GroupBox_Exceptions.Size = New System.Drawing.Size(310, 509)
        Me.GroupBox_Exceptions.TabIndex = 1
        Me.GroupBox_Exceptions.TabStop = False
        Me.GroupBox_Exceptions.Text = "GroupBox_Exceptions"
        '
        'Lbl_Set
        '
        Me.Lbl_Set.AutoSize = True
        Me.Lbl_Set.Location = New System.Drawing.Point(6, 21)
        Me.Lbl_Set.Name = "Lbl_Set"
        Me.Lbl_Set.Size = New System.Drawing.Size(43, 13)
        Me.Lbl_Set.TabIndex = 0
        Me.Lbl_Set.Text = "Lbl_Set"
        '
        'ComboBox_ExceptionSet
        '
        Me.ComboBox_ExceptionSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ExceptionSet.FormattingEnabled = True
        Me.ComboBox_ExceptionSet.Location = New System.Drawing.Point(64, 18)
        Me.ComboBox_ExceptionSet.Name = "ComboBox_ExceptionSet"
        Me.ComboBox_ExceptionSet.Size = New System.Drawing.Size(230, 21)
        Me.ComboBox_ExceptionSet.TabIndex = 1
        '
        'CheckBox_NoBooster
        '
        Me.CheckBox_NoBooster.Location = New System.Drawing.Point(8, 43)
        Me.CheckBox_NoBooster.Name = "CheckBox_NoBooster"
        Me.CheckBox_NoBooster.Size = New System.Drawing.Size(294, 20)
        Me.CheckBox_NoBooster.TabIndex = 2
        Me.CheckBox_NoBooster.Text = "CheckBox_NoBooster"
        Me.CheckBox_NoBooster.UseVisualStyleBackColor = True
        '
        'Panel_ExceptionParameters
        '
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_MythicRare)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_M_Qty)
        Me.Panel_ExceptionParameters.Controls.Add(Me.ComboBox_M_Qty)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_M_proba)
        Me.Panel_ExceptionParameters.Controls.Add(Me.TextBox_M_Proba)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_Rare)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_R_Qty)
        Me.Panel_ExceptionParameters.Controls.Add(Me.ComboBox_R_Qty)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_R_Proba)
        Me.Panel_ExceptionParameters.Controls.Add(Me.TextBox_R_Proba)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_Unco)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_U_Qty)
        Me.Panel_ExceptionParameters.Controls.Add(Me.ComboBox_U_Qty)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_Common)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_C_Qty)
        Me.Panel_ExceptionParameters.Controls.Add(Me.ComboBox_C_Qty)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_Extra)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_L_Qty)
        Me.Panel_ExceptionParameters.Controls.Add(Me.ComboBox_L_Qty)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_L_Type1)
        Me.Panel_ExceptionParameters.Controls.Add(Me.ComboBox_Type1)
        Me.Panel_ExceptionParameters.Controls.Add(Me.TextBox_Type1)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_L_Type2)
        Me.Panel_ExceptionParameters.Controls.Add(Me.ComboBox_Type2)
        Me.Panel_ExceptionParameters.Controls.Add(Me.TextBox_Type2)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_Advice1)
        Me.Panel_ExceptionParameters.Controls.Add(Me.CheckBox_HasFoil)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_F_Proba)
        Me.Panel_ExceptionParameters.Controls.Add(Me.TextBox_F_Proba)
        Me.Panel_ExceptionParameters.Controls.Add(Me.CheckBox_HasMasterPiece)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Lbl_MP_Proba)
        Me.Panel_ExceptionParameters.Controls.Add(Me.TextBox_MP_Proba)
        Me.Panel_ExceptionParameters.Controls.Add(Me.Label_ED_MP)
        Me.Panel_ExceptionParameters.Controls.Add(Me.TextBox_id_MP)
        Me.Panel_ExceptionParameters.Location = New System.Drawing.Point(6, 64)
        Me.Panel_ExceptionParameters.Name = "Panel_ExceptionParameters"
        Me.Panel_ExceptionParameters.Size = New System.Drawing.Size(298, 280)
        Me.Panel_ExceptionParameters.TabIndex = 3
        '
        'Lbl_MythicRare
        '
        Me.Lbl_MythicRare.Location = New System.Drawing.Point(2, 5)
        Me.Lbl_MythicRare.Name = "Lbl_MythicRare"
        Me.Lbl_MythicRare.Size = New System.Drawing.Size(86, 15)
        Me.Lbl_MythicRare.TabIndex = 0
        Me.Lbl_MythicRare.Text = "Lbl_MythicRare"
        '
        'Lbl_M_Qty
        '
        Me.Lbl_M_Qty.Location = New System.Drawing.Point(90, 5)
        Me.Lbl_M_Qty.Name = "Lbl_M_Qty"
        Me.Lbl_M_Qty.Size = New System.Drawing.Size(52, 15)
        Me.Lbl_M_Qty.TabIndex = 1
        Me.Lbl_M_Qty.Text = "Lbl_M_Qty"
        '
        'ComboBox_M_Qty
        '
        Me.ComboBox_M_Qty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_M_Qty.FormattingEnabled = True
        Me.ComboBox_M_Qty.Location = New System.Drawing.Point(144, 2)
        Me.ComboBox_M_Qty.Name = "ComboBox_M_Qty"
        Me.ComboBox_M_Qty.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox_M_Qty.TabIndex = 2
        '
        'Lbl_M_proba
        '
        Me.Lbl_M_proba.Location = New System.Drawing.Point(190, 5)
        Me.Lbl_M_proba.Name = "Lbl_M_proba"
        Me.Lbl_M_proba.Size = New System.Drawing.Size(58, 15)
        Me.Lbl_M_proba.TabIndex = 3
        Me.Lbl_M_proba.Text = "Lbl_M_proba"
        '
        'TextBox_M_Proba
        '
        Me.TextBox_M_Proba.Location = New System.Drawing.Point(250, 2)
        Me.TextBox_M_Proba.Name = "TextBox_M_Proba"
        Me.TextBox_M_Proba.Size = New System.Drawing.Size(44, 20)
        Me.TextBox_M_Proba.TabIndex = 4
        '
        'Lbl_Rare
        '
        Me.Lbl_Rare.Location = New System.Drawing.Point(2, 30)
        Me.Lbl_Rare.Name = "Lbl_Rare"
        Me.Lbl_Rare.Size = New System.Drawing.Size(86, 15)
        Me.Lbl_Rare.TabIndex = 5
        Me.Lbl_Rare.Text = "Lbl_Rare"
        '
        'Lbl_R_Qty
        '
        Me.Lbl_R_Qty.Location = New System.Drawing.Point(90, 30)
        Me.Lbl_R_Qty.Name = "Lbl_R_Qty"
        Me.Lbl_R_Qty.Size = New System.Drawing.Size(52, 15)
        Me.Lbl_R_Qty.TabIndex = 6
        Me.Lbl_R_Qty.Text = "Lbl_R_Qty"
        '
        'ComboBox_R_Qty
        '
        Me.ComboBox_R_Qty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_R_Qty.FormattingEnabled = True
        Me.ComboBox_R_Qty.Location = New System.Drawing.Point(144, 27)
        Me.ComboBox_R_Qty.Name = "ComboBox_R_Qty"
        Me.ComboBox_R_Qty.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox_R_Qty.TabIndex = 7
        '
        'Lbl_R_Proba
        '
        Me.Lbl_R_Proba.Location = New System.Drawing.Point(190, 30)
        Me.Lbl_R_Proba.Name = "Lbl_R_Proba"
        Me.Lbl_R_Proba.Size = New System.Drawing.Size(58, 15)
        Me.Lbl_R_Proba.TabIndex = 8
        Me.Lbl_R_Proba.Text = "Lbl_R_Proba"
        '
        'TextBox_R_Proba
        '
        Me.TextBox_R_Proba.Location = New System.Drawing.Point(250, 27)
        Me.TextBox_R_Proba.Name = "TextBox_R_Proba"
        Me.TextBox_R_Proba.Size = New System.Drawing.Size(44, 20)
        Me.TextBox_R_Proba.TabIndex = 9
        '
        'Lbl_Unco
        '
        Me.Lbl_Unco.Location = New System.Drawing.Point(2, 55)
        Me.Lbl_Unco.Name = "Lbl_Unco"
        Me.Lbl_Unco.Size = New System.Drawing.Size(86, 15)
        Me.Lbl_Unco.TabIndex = 10
        Me.Lbl_Unco.Text = "Lbl_Unco"
        '
        'Lbl_U_Qty
        '
        Me.Lbl_U_Qty.Location = New System.Drawing.Point(90, 55)
        Me.Lbl_U_Qty.Name = "Lbl_U_Qty"
        Me.Lbl_U_Qty.Size = New System.Drawing.Size(52, 15)
        Me.Lbl_U_Qty.TabIndex = 11
        Me.Lbl_U_Qty.Text = "Lbl_U_Qty"
        '
        'ComboBox_U_Qty
        '
        Me.ComboBox_U_Qty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_U_Qty.FormattingEnabled = True
        Me.ComboBox_U_Qty.Location = New System.Drawing.Point(144, 52)
        Me.ComboBox_U_Qty.Name = "ComboBox_U_Qty"
        Me.ComboBox_U_Qty.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox_U_Qty.TabIndex = 12
        '
        'Lbl_Common
        '
        Me.Lbl_Common.Location = New System.Drawing.Point(2, 80)
        Me.Lbl_Common.Name = "Lbl_Common"
        Me.Lbl_Common.Size = New System.Drawing.Size(86, 15)
        Me.Lbl_Common.TabIndex = 13
        Me.Lbl_Common.Text = "Lbl_Common"
        '
        'Lbl_C_Qty
        '
        Me.Lbl_C_Qty.Location = New System.Drawing.Point(90, 80)
        Me.Lbl_C_Qty.Name = "Lbl_C_Qty"
        Me.Lbl_C_Qty.Size = New System.Drawing.Size(52, 15)
        Me.Lbl_C_Qty.TabIndex = 14
        Me.Lbl_C_Qty.Text = "Lbl_C_Qty"
        '
        'ComboBox_C_Qty
        '
        Me.ComboBox_C_Qty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_C_Qty.FormattingEnabled = True
        Me.ComboBox_C_Qty.Location = New System.Drawing.Point(144, 77)
        Me.ComboBox_C_Qty.Name = "ComboBox_C_Qty"
        Me.ComboBox_C_Qty.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox_C_Qty.TabIndex = 15
        '
        'Lbl_Extra
        '
        Me.Lbl_Extra.Location = New System.Drawing.Point(2, 105)
        Me.Lbl_Extra.Name = "Lbl_Extra"
        Me.Lbl_Extra.Size = New System.Drawing.Size(86, 15)
        Me.Lbl_Extra.TabIndex = 16
        Me.Lbl_Extra.Text = "Lbl_Extra"
        '
        'Lbl_L_Qty
        '
        Me.Lbl_L_Qty.Location = New System.Drawing.Point(90, 105)
        Me.Lbl_L_Qty.Name = "Lbl_L_Qty"
        Me.Lbl_L_Qty.Size = New System.Drawing.Size(52, 15)
        Me.Lbl_L_Qty.TabIndex = 17
        Me.Lbl_L_Qty.Text = "Lbl_L_Qty"
        '
        'ComboBox_L_Qty
        '
        Me.ComboBox_L_Qty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_L_Qty.FormattingEnabled = True
        Me.ComboBox_L_Qty.Location = New System.Drawing.Point(144, 102)
        Me.ComboBox_L_Qty.Name = "ComboBox_L_Qty"
        Me.ComboBox_L_Qty.Size = New System.Drawing.Size(42, 21)
        Me.ComboBox_L_Qty.TabIndex = 18
        '
        'Lbl_L_Type1
        '
        Me.Lbl_L_Type1.Location = New System.Drawing.Point(2, 130)
        Me.Lbl_L_Type1.Name = "Lbl_L_Type1"
        Me.Lbl_L_Type1.Size = New System.Drawing.Size(86, 15)
        Me.Lbl_L_Type1.TabIndex = 19
        Me.Lbl_L_Type1.Text = "Lbl_L_Type1"
        '
        'ComboBox_Type1
        '
        Me.ComboBox_Type1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Type1.FormattingEnabled = True
        Me.ComboBox_Type1.Location = New System.Drawing.Point(90, 127)
        Me.ComboBox_Type1.Name = "ComboBox_Type1"
        Me.ComboBox_Type1.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox_Type1.TabIndex = 20
        '
        'TextBox_Type1
        '
        Me.TextBox_Type1.Location = New System.Drawing.Point(204, 127)
        Me.TextBox_Type1.Name = "TextBox_Type1"
        Me.TextBox_Type1.Size = New System.Drawing.Size(90, 20)
        Me.TextBox_Type1.TabIndex = 21
        '
        'Lbl_L_Type2
        '
        Me.Lbl_L_Type2.Location = New System.Drawing.Point(2, 155)
        Me.Lbl_L_Type2.Name = "Lbl_L_Type2"
        Me.Lbl_L_Type2.Size = New System.Drawing.Size(86, 15)
        Me.Lbl_L_Type2.TabIndex = 22
        Me.Lbl_L_Type2.Text = "Lbl_L_Type2"
        '
        'ComboBox_Type2
        '
        Me.ComboBox_Type2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Type2.FormattingEnabled = True
        Me.ComboBox_Type2.Location = New System.Drawing.Point(90, 152)
        Me.ComboBox_Type2.Name = "ComboBox_Type2"
        Me.ComboBox_Type2.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox_Type2.TabIndex = 23
        '
        'TextBox_Type2
        '
        Me.TextBox_Type2.Location = New System.Drawing.Point(204, 152)
        Me.TextBox_Type2.Name = "TextBox_Type2"
        Me.TextBox_Type2.Size = New System.Drawing.Size(90, 20)
        Me.TextBox_Type2.TabIndex = 24
        '
        'Lbl_Advice1
        '
        Me.Lbl_Advice1.Location = New System.Drawing.Point(2, 177)
        Me.Lbl_Advice1.Name = "Lbl_Advice1"
        Me.Lbl_Advice1.Size = New System.Drawing.Size(292, 28)
        Me.Lbl_Advice1.TabIndex = 25
        Me.Lbl_Advice1.Text = "Lbl_Advice1"
        '
        'CheckBox_HasFoil
        '
        Me.CheckBox_HasFoil.Location = New System.Drawing.Point(2, 207)
        Me.CheckBox_HasFoil.Name = "CheckBox_HasFoil"
        Me.CheckBox_HasFoil.Size = New System.Drawing.Size(186, 20)
        Me.CheckBox_HasFoil.TabIndex = 26
        Me.CheckBox_HasFoil.Text = "CheckBox_HasFoil"
        Me.CheckBox_HasFoil.UseVisualStyleBackColor = True
        '
        'Lbl_F_Proba
        '
        Me.Lbl_F_Proba.Location = New System.Drawing.Point(190, 210)
        Me.Lbl_F_Proba.Name = "Lbl_F_Proba"
        Me.Lbl_F_Proba.Size = New System.Drawing.Size(58, 15)
        Me.Lbl_F_Proba.TabIndex = 27
        Me.Lbl_F_Proba.Text = "Lbl_F_Proba"
        '
        'TextBox_F_Proba
        '
        Me.TextBox_F_Proba.Location = New System.Drawing.Point(250, 207)
        Me.TextBox_F_Proba.Name = "TextBox_F_Proba"
        Me.TextBox_F_Proba.Size = New System.Drawing.Size(44, 20)
        Me.TextBox_F_Proba.TabIndex = 28
        '
        'CheckBox_HasMasterPiece
        '
        Me.CheckBox_HasMasterPiece.Location = New System.Drawing.Point(2, 232)
        Me.CheckBox_HasMasterPiece.Name = "CheckBox_HasMasterPiece"
        Me.CheckBox_HasMasterPiece.Size = New System.Drawing.Size(186, 20)
        Me.CheckBox_HasMasterPiece.TabIndex = 29
        Me.CheckBox_HasMasterPiece.Text = "CheckBox_HasMasterPiece"
        Me.CheckBox_HasMasterPiece.UseVisualStyleBackColor = True
        '
        'Lbl_MP_Proba
        '
        Me.Lbl_MP_Proba.Location = New System.Drawing.Point(190, 235)
        Me.Lbl_MP_Proba.Name = "Lbl_MP_Proba"
        Me.Lbl_MP_Proba.Size = New System.Drawing.Size(58, 15)
        Me.Lbl_MP_Proba.TabIndex = 30
        Me.Lbl_MP_Proba.Text = "Lbl_MP_Proba"
        '
        'TextBox_MP_Proba
        '
        Me.TextBox_MP_Proba.Location = New System.Drawing.Point(250, 232)
        Me.TextBox_MP_Proba.Name = "TextBox_MP_Proba"
        Me.TextBox_MP_Proba.Size = New System.Drawing.Size(44, 20)
        Me.TextBox_MP_Proba.TabIndex = 31
        '
        'Label_ED_MP
        '
        Me.Label_ED_MP.Location = New System.Drawing.Point(2, 260)
        Me.Label_ED_MP.Name = "Label_ED_MP"
        Me.Label_ED_MP.Size = New System.Drawing.Size(140, 15)
        Me.Label_ED_MP.TabIndex = 32
        Me.Label_ED_MP.Text = "Label_ED_MP"
        '
        'TextBox_id_MP
        '
        Me.TextBox_id_MP.Location = New System.Drawing.Point(144, 257)
        Me.TextBox_id_MP.Name = "TextBox_id_MP"
        Me.TextBox_id_MP.Size = New System.Drawing.Size(150, 20)
        Me.TextBox_id_MP.TabIndex = 33
        '
        'Button_AddException
        '
        Me.Button_AddException.Location = New System.Drawing.Point(6, 348)
        Me.Button_AddException.Name = "Button_AddException"
        Me.Button_AddException.Size = New System.Drawing.Size(146, 23)
        Me.Button_AddException.TabIndex = 4
        Me.Button_AddException.Text = "Button_AddException"
        Me.Button_AddException.UseVisualStyleBackColor = True
        '
        'Button_RemoveException
        '
        Me.Button_RemoveException.Location = New System.Drawing.Point(158, 348)
        Me.Button_RemoveException.Name = "Button_RemoveException"
        Me.Button_RemoveException.Size = New System.Drawing.Size(146, 23)
        Me.Button_RemoveException.TabIndex = 5
        Me.Button_RemoveException.Text = "Remove"
        Me.Button_RemoveException.UseVisualStyleBackColor = True
        '
        'DataGrid_Exceptions
        '
        Me.DataGrid_Exceptions.AllowUserToAddRows = False
        Me.DataGrid_Exceptions.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_Exceptions.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGrid_Exceptions.Location = New System.Drawing.Point(6, 375)
        Me.DataGrid_Exceptions.Name = "DataGrid_Exceptions"
        Me.DataGrid_Exceptions.RowHeadersVisible = False
        Me.DataGrid_Exceptions.Size = New System.Drawing.Size(298, 110)
        Me.DataGrid_Exceptions.TabIndex = 6
        '
        'Lbl_Exceptions_Info
        '
        Me.Lbl_Exceptions_Info.Location = New System.Drawing.Point(6, 488)
        Me.Lbl_Exceptions_Info.Name = "Lbl_Exceptions_Info"
        Me.Lbl_Exceptions_Info.Size = New System.Drawing.Size(298, 15)
        Me.Lbl_Exceptions_Info.TabIndex = 7
        Me.Lbl_Exceptions_Info.Text = "Lbl_Exceptions_Info"
        '
        'panel_scans
        '
        Me.panel_scans.Controls.Add(Me.GroupBox_TypeScans)
        Me.panel_scans.Controls.Add(Me.GroupBox_ScanQuality)
        Me.panel_scans.Controls.Add(Me.GroupBox_ScanBrightness)
        Me.panel_scans.Controls.Add(Me.GroupBox_ScanContrast)
        Me.panel_scans.Controls.Add(Me.GroupBox_LangueScans)
        Me.panel_scans.Controls.Add(Me.GroupBox_NomenclatureScans)
        Me.panel_scans.Controls.Add(Me.Lbl_DossierSauvegarde)
        Me.panel_scans.Controls.Add(Me.TextBox_ScanDirectory)
        Me.panel_scans.Controls.Add(Me.Button_OpenDir)
        Me.panel_scans.Controls.Add(Me.CheckBox_NotOverwrite)
        Me.panel_scans.Controls.Add(Me.CheckBox_CreateDir)
        Me.panel_scans.Controls.Add(Me.Panel_SubDir)
        Me.panel_scans.Controls.Add(Me.CheckBox_ShowStatus)
        Me.panel_scans.Location = New System.Drawing.Point(236, 6)
        Me.panel_scans.Name = "panel_scans"
        Me.panel_scans.Size = New System.Drawing.Size(322, 620)
        Me.panel_scans.TabIndex = 4
        Me.panel_scans.TabStop = False
        Me.panel_scans.Text = "panel_scans"
        '
        'GroupBox_TypeScans
        '
        Me.GroupBox_TypeScans.Controls.Add(Me.Lbl_SourceScan)
        Me.GroupBox_TypeScans.Controls.Add(Me.ComboBox_Scan_WebSource)
        Me.GroupBox_TypeScans.Controls.Add(Me.Label1)
        Me.GroupBox_TypeScans.Controls.Add(Me.ComboBox_ScanType)
        Me.GroupBox_TypeScans.Controls.Add(Me.Lbl_ext)
        Me.GroupBox_TypeScans.Controls.Add(Me.ComboBox_Extension)
        Me.GroupBox_TypeScans.Controls.Add(Me.PictureBoxTestScan)
        Me.GroupBox_TypeScans.Controls.Add(Me.Label_ScanSize)
        Me.GroupBox_TypeScans.Controls.Add(Me.CheckBox_SwitchScanAuto)
        Me.GroupBox_TypeScans.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox_TypeScans.Name = "GroupBox_TypeScans"
        Me.GroupBox_TypeScans.Size = New System.Drawing.Size(310, 182)
        Me.GroupBox_TypeScans.TabIndex = 0
        Me.GroupBox_TypeScans.TabStop = False
        Me.GroupBox_TypeScans.Text = "GroupBox_TypeScans"
        '
        'Lbl_SourceScan
        '
        Me.Lbl_SourceScan.Location = New System.Drawing.Point(8, 18)
        Me.Lbl_SourceScan.Name = "Lbl_SourceScan"
        Me.Lbl_SourceScan.Size = New System.Drawing.Size(200, 15)
        Me.Lbl_SourceScan.TabIndex = 0
        Me.Lbl_SourceScan.Text = "Lbl_SourceScan"
        '
        'ComboBox_Scan_WebSource
        '
        Me.ComboBox_Scan_WebSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Scan_WebSource.FormattingEnabled = True
        Me.ComboBox_Scan_WebSource.Location = New System.Drawing.Point(8, 34)
        Me.ComboBox_Scan_WebSource.Name = "ComboBox_Scan_WebSource"
        Me.ComboBox_Scan_WebSource.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox_Scan_WebSource.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Type :"
        '
        'ComboBox_ScanType
        '
        Me.ComboBox_ScanType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ScanType.FormattingEnabled = True
        Me.ComboBox_ScanType.Location = New System.Drawing.Point(80, 59)
        Me.ComboBox_ScanType.Name = "ComboBox_ScanType"
        Me.ComboBox_ScanType.Size = New System.Drawing.Size(128, 21)
        Me.ComboBox_ScanType.TabIndex = 3
        '
        'Lbl_ext
        '
        Me.Lbl_ext.Location = New System.Drawing.Point(8, 89)
        Me.Lbl_ext.Name = "Lbl_ext"
        Me.Lbl_ext.Size = New System.Drawing.Size(70, 15)
        Me.Lbl_ext.TabIndex = 4
        Me.Lbl_ext.Text = "Lbl_ext"
        '
        'ComboBox_Extension
        '
        Me.ComboBox_Extension.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Extension.FormattingEnabled = True
        Me.ComboBox_Extension.Location = New System.Drawing.Point(80, 85)
        Me.ComboBox_Extension.Name = "ComboBox_Extension"
        Me.ComboBox_Extension.Size = New System.Drawing.Size(128, 21)
        Me.ComboBox_Extension.TabIndex = 5
        '
        'PictureBoxTestScan
        '
        Me.PictureBoxTestScan.Location = New System.Drawing.Point(216, 16)
        Me.PictureBoxTestScan.Name = "PictureBoxTestScan"
        Me.PictureBoxTestScan.Size = New System.Drawing.Size(86, 120)
        Me.PictureBoxTestScan.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxTestScan.TabIndex = 6
        Me.PictureBoxTestScan.TabStop = False
        '
        'Label_ScanSize
        '
        Me.Label_ScanSize.Location = New System.Drawing.Point(216, 138)
        Me.Label_ScanSize.Name = "Label_ScanSize"
        Me.Label_ScanSize.Size = New System.Drawing.Size(90, 15)
        Me.Label_ScanSize.TabIndex = 7
        Me.Label_ScanSize.Text = "Label_ScanSize"
        '
        'CheckBox_SwitchScanAuto
        '
        Me.CheckBox_SwitchScanAuto.Location = New System.Drawing.Point(8, 157)
        Me.CheckBox_SwitchScanAuto.Name = "CheckBox_SwitchScanAuto"
        Me.CheckBox_SwitchScanAuto.Size = New System.Drawing.Size(294, 20)
        Me.CheckBox_SwitchScanAuto.TabIndex = 8
        Me.CheckBox_SwitchScanAuto.Text = "CheckBox_SwitchScanAuto"
        Me.CheckBox_SwitchScanAuto.UseVisualStyleBackColor = True
        '
        'GroupBox_ScanQuality
        '
        Me.GroupBox_ScanQuality.Controls.Add(Me.TrackBar_ScanQuality)
        Me.GroupBox_ScanQuality.Location = New System.Drawing.Point(6, 204)
        Me.GroupBox_ScanQuality.Name = "GroupBox_ScanQuality"
        Me.GroupBox_ScanQuality.Size = New System.Drawing.Size(310, 66)
        Me.GroupBox_ScanQuality.TabIndex = 1
        Me.GroupBox_ScanQuality.TabStop = False
        Me.GroupBox_ScanQuality.Text = "GroupBox_ScanQuality"
        '
        'TrackBar_ScanQuality
        '
        Me.TrackBar_ScanQuality.Location = New System.Drawing.Point(8, 16)
        Me.TrackBar_ScanQuality.Maximum = 100
        Me.TrackBar_ScanQuality.Name = "TrackBar_ScanQuality"
        Me.TrackBar_ScanQuality.Size = New System.Drawing.Size(294, 45)
        Me.TrackBar_ScanQuality.TabIndex = 0
        Me.TrackBar_ScanQuality.TickFrequency = 10
        '
        'GroupBox_ScanBrightness
        '
        Me.GroupBox_ScanBrightness.Controls.Add(Me.TrackBar_ScanBrightness)
        Me.GroupBox_ScanBrightness.Location = New System.Drawing.Point(6, 273)
        Me.GroupBox_ScanBrightness.Name = "GroupBox_ScanBrightness"
        Me.GroupBox_ScanBrightness.Size = New System.Drawing.Size(152, 66)
        Me.GroupBox_ScanBrightness.TabIndex = 2
        Me.GroupBox_ScanBrightness.TabStop = False
        Me.GroupBox_ScanBrightness.Text = "GroupBox_ScanBrightness"
        '
        'TrackBar_ScanBrightness
        '
        Me.TrackBar_ScanBrightness.Location = New System.Drawing.Point(6, 16)
        Me.TrackBar_ScanBrightness.Maximum = 100
        Me.TrackBar_ScanBrightness.Minimum = -100
        Me.TrackBar_ScanBrightness.Name = "TrackBar_ScanBrightness"
        Me.TrackBar_ScanBrightness.Size = New System.Drawing.Size(140, 45)
        Me.TrackBar_ScanBrightness.TabIndex = 0
        Me.TrackBar_ScanBrightness.TickFrequency = 20
        '
        'GroupBox_ScanContrast
        '
        Me.GroupBox_ScanContrast.Controls.Add(Me.TrackBar_ScanContrast)
        Me.GroupBox_ScanContrast.Location = New System.Drawing.Point(164, 273)
        Me.GroupBox_ScanContrast.Name = "GroupBox_ScanContrast"
        Me.GroupBox_ScanContrast.Size = New System.Drawing.Size(152, 66)
        Me.GroupBox_ScanContrast.TabIndex = 3
        Me.GroupBox_ScanContrast.TabStop = False
        Me.GroupBox_ScanContrast.Text = "GroupBox_ScanContrast"
        '
        'TrackBar_ScanContrast
        '
        Me.TrackBar_ScanContrast.Location = New System.Drawing.Point(6, 16)
        Me.TrackBar_ScanContrast.Maximum = 100
        Me.TrackBar_ScanContrast.Minimum = -100
        Me.TrackBar_ScanContrast.Name = "TrackBar_ScanContrast"
        Me.TrackBar_ScanContrast.Size = New System.Drawing.Size(140, 45)
        Me.TrackBar_ScanContrast.TabIndex = 0
        Me.TrackBar_ScanContrast.TickFrequency = 20
        '
        'GroupBox_LangueScans
        '
        Me.GroupBox_LangueScans.Controls.Add(Me.ComboBox_ScanLangue)
        Me.GroupBox_LangueScans.Location = New System.Drawing.Point(6, 342)
        Me.GroupBox_LangueScans.Name = "GroupBox_LangueScans"
        Me.GroupBox_LangueScans.Size = New System.Drawing.Size(310, 46)
        Me.GroupBox_LangueScans.TabIndex = 4
        Me.GroupBox_LangueScans.TabStop = False
        Me.GroupBox_LangueScans.Text = "GroupBox_LangueScans"
        '
        'ComboBox_ScanLangue
        '
        Me.ComboBox_ScanLangue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ScanLangue.FormattingEnabled = True
        Me.ComboBox_ScanLangue.Location = New System.Drawing.Point(8, 17)
        Me.ComboBox_ScanLangue.Name = "ComboBox_ScanLangue"
        Me.ComboBox_ScanLangue.Size = New System.Drawing.Size(294, 21)
        Me.ComboBox_ScanLangue.TabIndex = 0
        '
        'GroupBox_NomenclatureScans
        '
        Me.GroupBox_NomenclatureScans.Controls.Add(Me.RadioButton_ID)
        Me.GroupBox_NomenclatureScans.Controls.Add(Me.RadioButton_Name)
        Me.GroupBox_NomenclatureScans.Controls.Add(Me.RadioButton_Number)
        Me.GroupBox_NomenclatureScans.Controls.Add(Me.RadioButton_IDNameNumber)
        Me.GroupBox_NomenclatureScans.Location = New System.Drawing.Point(6, 391)
        Me.GroupBox_NomenclatureScans.Name = "GroupBox_NomenclatureScans"
        Me.GroupBox_NomenclatureScans.Size = New System.Drawing.Size(310, 64)
        Me.GroupBox_NomenclatureScans.TabIndex = 5
        Me.GroupBox_NomenclatureScans.TabStop = False
        Me.GroupBox_NomenclatureScans.Text = "GroupBox_NomenclatureScans"
        '
        'RadioButton_ID
        '
        Me.RadioButton_ID.Location = New System.Drawing.Point(8, 17)
        Me.RadioButton_ID.Name = "RadioButton_ID"
        Me.RadioButton_ID.Size = New System.Drawing.Size(140, 20)
        Me.RadioButton_ID.TabIndex = 0
        Me.RadioButton_ID.Text = "RadioButton_ID"
        Me.RadioButton_ID.UseVisualStyleBackColor = True
        '
        'RadioButton_Name
        '
        Me.RadioButton_Name.Location = New System.Drawing.Point(156, 17)
        Me.RadioButton_Name.Name = "RadioButton_Name"
        Me.RadioButton_Name.Size = New System.Drawing.Size(146, 20)
        Me.RadioButton_Name.TabIndex = 1
        Me.RadioButton_Name.Text = "RadioButton_Name"
        Me.RadioButton_Name.UseVisualStyleBackColor = True
        '
        'RadioButton_Number
        '
        Me.RadioButton_Number.Location = New System.Drawing.Point(8, 39)
        Me.RadioButton_Number.Name = "RadioButton_Number"
        Me.RadioButton_Number.Size = New System.Drawing.Size(140, 20)
        Me.RadioButton_Number.TabIndex = 2
        Me.RadioButton_Number.Text = "RadioButton_Number"
        Me.RadioButton_Number.UseVisualStyleBackColor = True
        '
        'RadioButton_IDNameNumber
        '
        Me.RadioButton_IDNameNumber.Location = New System.Drawing.Point(156, 39)
        Me.RadioButton_IDNameNumber.Name = "RadioButton_IDNameNumber"
        Me.RadioButton_IDNameNumber.Size = New System.Drawing.Size(146, 20)
        Me.RadioButton_IDNameNumber.TabIndex = 3
        Me.RadioButton_IDNameNumber.Text = "RadioButton_IDNameNumber"
        Me.RadioButton_IDNameNumber.UseVisualStyleBackColor = True
        '
        'Lbl_DossierSauvegarde
        '
        Me.Lbl_DossierSauvegarde.Location = New System.Drawing.Point(8, 459)
        Me.Lbl_DossierSauvegarde.Name = "Lbl_DossierSauvegarde"
        Me.Lbl_DossierSauvegarde.Size = New System.Drawing.Size(300, 15)
        Me.Lbl_DossierSauvegarde.TabIndex = 6
        Me.Lbl_DossierSauvegarde.Text = "Lbl_DossierSauvegarde"
        '
        'TextBox_ScanDirectory
        '
        Me.TextBox_ScanDirectory.Location = New System.Drawing.Point(8, 476)
        Me.TextBox_ScanDirectory.Name = "TextBox_ScanDirectory"
        Me.TextBox_ScanDirectory.Size = New System.Drawing.Size(268, 20)
        Me.TextBox_ScanDirectory.TabIndex = 7
        '
        'Button_OpenDir
        '
        Me.Button_OpenDir.Location = New System.Drawing.Point(280, 475)
        Me.Button_OpenDir.Name = "Button_OpenDir"
        Me.Button_OpenDir.Size = New System.Drawing.Size(30, 22)
        Me.Button_OpenDir.TabIndex = 8
        Me.Button_OpenDir.Text = "..."
        Me.Button_OpenDir.UseVisualStyleBackColor = True
        '
        'CheckBox_NotOverwrite
        '
        Me.CheckBox_NotOverwrite.Location = New System.Drawing.Point(8, 499)
        Me.CheckBox_NotOverwrite.Name = "CheckBox_NotOverwrite"
        Me.CheckBox_NotOverwrite.Size = New System.Drawing.Size(300, 20)
        Me.CheckBox_NotOverwrite.TabIndex = 9
        Me.CheckBox_NotOverwrite.Text = "CheckBox_NotOverwrite"
        Me.CheckBox_NotOverwrite.UseVisualStyleBackColor = True
        '
        'CheckBox_CreateDir
        '
        Me.CheckBox_CreateDir.Location = New System.Drawing.Point(8, 520)
        Me.CheckBox_CreateDir.Name = "CheckBox_CreateDir"
        Me.CheckBox_CreateDir.Size = New System.Drawing.Size(300, 20)
        Me.CheckBox_CreateDir.TabIndex = 10
        Me.CheckBox_CreateDir.Text = "CheckBox_CreateDir"
        Me.CheckBox_CreateDir.UseVisualStyleBackColor = True
        '
        'Panel_SubDir
        '
        Me.Panel_SubDir.Controls.Add(Me.Lbl_SubDirName)
        Me.Panel_SubDir.Controls.Add(Me.RadioButton_Fullname)
        Me.Panel_SubDir.Controls.Add(Me.RadioButton_Code)
        Me.Panel_SubDir.Controls.Add(Me.RadioButton_Code_Fullname)
        Me.Panel_SubDir.Location = New System.Drawing.Point(8, 541)
        Me.Panel_SubDir.Name = "Panel_SubDir"
        Me.Panel_SubDir.Size = New System.Drawing.Size(306, 44)
        Me.Panel_SubDir.TabIndex = 11
        '
        'Lbl_SubDirName
        '
        Me.Lbl_SubDirName.Location = New System.Drawing.Point(16, 2)
        Me.Lbl_SubDirName.Name = "Lbl_SubDirName"
        Me.Lbl_SubDirName.Size = New System.Drawing.Size(280, 15)
        Me.Lbl_SubDirName.TabIndex = 0
        Me.Lbl_SubDirName.Text = "Lbl_SubDirName"
        '
        'RadioButton_Fullname
        '
        Me.RadioButton_Fullname.Location = New System.Drawing.Point(16, 20)
        Me.RadioButton_Fullname.Name = "RadioButton_Fullname"
        Me.RadioButton_Fullname.Size = New System.Drawing.Size(70, 20)
        Me.RadioButton_Fullname.TabIndex = 1
        Me.RadioButton_Fullname.Text = "RadioButton_Fullname"
        Me.RadioButton_Fullname.UseVisualStyleBackColor = True
        '
        'RadioButton_Code
        '
        Me.RadioButton_Code.Location = New System.Drawing.Point(88, 20)
        Me.RadioButton_Code.Name = "RadioButton_Code"
        Me.RadioButton_Code.Size = New System.Drawing.Size(86, 20)
        Me.RadioButton_Code.TabIndex = 2
        Me.RadioButton_Code.Text = "RadioButton_Code"
        Me.RadioButton_Code.UseVisualStyleBackColor = True
        '
        'RadioButton_Code_Fullname
        '
        Me.RadioButton_Code_Fullname.Location = New System.Drawing.Point(176, 20)
        Me.RadioButton_Code_Fullname.Name = "RadioButton_Code_Fullname"
        Me.RadioButton_Code_Fullname.Size = New System.Drawing.Size(128, 20)
        Me.RadioButton_Code_Fullname.TabIndex = 3
        Me.RadioButton_Code_Fullname.Text = "RadioButton_Code_Fullname"
        Me.RadioButton_Code_Fullname.UseVisualStyleBackColor = True
        '
        'CheckBox_ShowStatus
        '
        Me.CheckBox_ShowStatus.Location = New System.Drawing.Point(8, 589)
        Me.CheckBox_ShowStatus.Name = "CheckBox_ShowStatus"
        Me.CheckBox_ShowStatus.Size = New System.Drawing.Size(300, 20)
        Me.CheckBox_ShowStatus.TabIndex = 12
        Me.CheckBox_ShowStatus.Text = "CheckBox_ShowStatus"
        Me.CheckBox_ShowStatus.UseVisualStyleBackColor = True
        '
        'panel_export
        '
        Me.panel_export.Controls.Add(Me.TabControlExport)
        Me.panel_export.Location = New System.Drawing.Point(236, 6)
        Me.panel_export.Name = "panel_export"
        Me.panel_export.Size = New System.Drawing.Size(322, 620)
        Me.panel_export.TabIndex = 5
        Me.panel_export.TabStop = False
        Me.panel_export.Text = "panel_export"
        '
        'TabControlExport
        '
        Me.TabControlExport.Controls.Add(Me.TabPage_XML)
        Me.TabControlExport.Controls.Add(Me.TabPage_SQL)
        Me.TabControlExport.Controls.Add(Me.TabPage_Excel)
        Me.TabControlExport.Controls.Add(Me.TabPage_OCTGN)
        Me.TabControlExport.Controls.Add(Me.TabPage_MWS)
        Me.TabControlExport.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControlExport.Location = New System.Drawing.Point(6, 19)
        Me.TabControlExport.Name = "TabControlExport"
        Me.TabControlExport.SelectedIndex = 0
        Me.TabControlExport.Size = New System.Drawing.Size(310, 595)
        Me.TabControlExport.TabIndex = 0
        '
        'TabPage_XML
        '
        Me.TabPage_XML.Controls.Add(Me.Panel_xml)
        Me.TabPage_XML.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_XML.Name = "TabPage_XML"
        Me.TabPage_XML.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_XML.Size = New System.Drawing.Size(302, 569)
        Me.TabPage_XML.Text = "XML"
        Me.TabPage_XML.UseVisualStyleBackColor = True
        '
        'Panel_xml
        '
        Me.Panel_xml.Controls.Add(Me.GroupBox_XMLSets)
        Me.Panel_xml.Controls.Add(Me.GroupBox_XMLCartes)
        Me.Panel_xml.Controls.Add(Me.GroupBox_OptionsXML)
        Me.Panel_xml.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_xml.Location = New System.Drawing.Point(3, 3)
        Me.Panel_xml.Name = "Panel_xml"
        Me.Panel_xml.Size = New System.Drawing.Size(296, 563)
        Me.Panel_xml.TabIndex = 0
        '
        'GroupBox_XMLSets
        '
        Me.GroupBox_XMLSets.Controls.Add(Me.Lbl_NameXML)
        Me.GroupBox_XMLSets.Controls.Add(Me.TextBox_XMLName)
        Me.GroupBox_XMLSets.Controls.Add(Me.Lbl_DateXML)
        Me.GroupBox_XMLSets.Controls.Add(Me.TextBox_XMLDate)
        Me.GroupBox_XMLSets.Controls.Add(Me.Lbl_VersionXML)
        Me.GroupBox_XMLSets.Controls.Add(Me.TextBox_XMLVersion)
        Me.GroupBox_XMLSets.Controls.Add(Me.DataGrid_XMLSets)
        Me.GroupBox_XMLSets.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox_XMLSets.Name = "GroupBox_XMLSets"
        Me.GroupBox_XMLSets.Size = New System.Drawing.Size(272, 210)
        Me.GroupBox_XMLSets.TabIndex = 0
        Me.GroupBox_XMLSets.TabStop = False
        Me.GroupBox_XMLSets.Text = "GroupBox_XMLSets"
        '
        'Lbl_NameXML
        '
        Me.Lbl_NameXML.Location = New System.Drawing.Point(8, 20)
        Me.Lbl_NameXML.Name = "Lbl_NameXML"
        Me.Lbl_NameXML.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_NameXML.TabIndex = 0
        Me.Lbl_NameXML.Text = "Lbl_NameXML"
        '
        'TextBox_XMLName
        '
        Me.TextBox_XMLName.Location = New System.Drawing.Point(100, 17)
        Me.TextBox_XMLName.Name = "TextBox_XMLName"
        Me.TextBox_XMLName.Size = New System.Drawing.Size(164, 20)
        Me.TextBox_XMLName.TabIndex = 1
        '
        'Lbl_DateXML
        '
        Me.Lbl_DateXML.Location = New System.Drawing.Point(8, 44)
        Me.Lbl_DateXML.Name = "Lbl_DateXML"
        Me.Lbl_DateXML.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_DateXML.TabIndex = 2
        Me.Lbl_DateXML.Text = "Lbl_DateXML"
        '
        'TextBox_XMLDate
        '
        Me.TextBox_XMLDate.Location = New System.Drawing.Point(100, 41)
        Me.TextBox_XMLDate.Name = "TextBox_XMLDate"
        Me.TextBox_XMLDate.Size = New System.Drawing.Size(164, 20)
        Me.TextBox_XMLDate.TabIndex = 3
        '
        'Lbl_VersionXML
        '
        Me.Lbl_VersionXML.Location = New System.Drawing.Point(8, 68)
        Me.Lbl_VersionXML.Name = "Lbl_VersionXML"
        Me.Lbl_VersionXML.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_VersionXML.TabIndex = 4
        Me.Lbl_VersionXML.Text = "Lbl_VersionXML"
        '
        'TextBox_XMLVersion
        '
        Me.TextBox_XMLVersion.Location = New System.Drawing.Point(100, 65)
        Me.TextBox_XMLVersion.Name = "TextBox_XMLVersion"
        Me.TextBox_XMLVersion.Size = New System.Drawing.Size(164, 20)
        Me.TextBox_XMLVersion.TabIndex = 5
        '
        'DataGrid_XMLSets
        '
        Me.DataGrid_XMLSets.AllowUserToAddRows = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_XMLSets.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGrid_XMLSets.Location = New System.Drawing.Point(6, 91)
        Me.DataGrid_XMLSets.Name = "DataGrid_XMLSets"
        Me.DataGrid_XMLSets.RowHeadersVisible = False
        Me.DataGrid_XMLSets.Size = New System.Drawing.Size(262, 112)
        Me.DataGrid_XMLSets.TabIndex = 6
        '
        'GroupBox_XMLCartes
        '
        Me.GroupBox_XMLCartes.Controls.Add(Me.DataGrid_XMLCards)
        Me.GroupBox_XMLCartes.Location = New System.Drawing.Point(4, 216)
        Me.GroupBox_XMLCartes.Name = "GroupBox_XMLCartes"
        Me.GroupBox_XMLCartes.Size = New System.Drawing.Size(272, 598)
        Me.GroupBox_XMLCartes.TabIndex = 1
        Me.GroupBox_XMLCartes.TabStop = False
        Me.GroupBox_XMLCartes.Text = "GroupBox_XMLCartes"
        '
        'DataGrid_XMLCards
        '
        Me.DataGrid_XMLCards.AllowUserToAddRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_XMLCards.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGrid_XMLCards.Location = New System.Drawing.Point(6, 18)
        Me.DataGrid_XMLCards.Name = "DataGrid_XMLCards"
        Me.DataGrid_XMLCards.RowHeadersVisible = False
        Me.DataGrid_XMLCards.Size = New System.Drawing.Size(262, 574)
        Me.DataGrid_XMLCards.TabIndex = 0
        '
        'GroupBox_OptionsXML
        '
        Me.GroupBox_OptionsXML.Controls.Add(Me.CheckBox_RoundingRatings)
        Me.GroupBox_OptionsXML.Location = New System.Drawing.Point(4, 814)
        Me.GroupBox_OptionsXML.Name = "GroupBox_OptionsXML"
        Me.GroupBox_OptionsXML.Size = New System.Drawing.Size(272, 46)
        Me.GroupBox_OptionsXML.TabIndex = 2
        Me.GroupBox_OptionsXML.TabStop = False
        Me.GroupBox_OptionsXML.Text = "GroupBox_OptionsXML"
        '
        'CheckBox_RoundingRatings
        '
        Me.CheckBox_RoundingRatings.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_RoundingRatings.Name = "CheckBox_RoundingRatings"
        Me.CheckBox_RoundingRatings.Size = New System.Drawing.Size(256, 20)
        Me.CheckBox_RoundingRatings.TabIndex = 0
        Me.CheckBox_RoundingRatings.Text = "CheckBox_RoundingRatings"
        Me.CheckBox_RoundingRatings.UseVisualStyleBackColor = True
        '
        'TabPage_SQL
        '
        Me.TabPage_SQL.Controls.Add(Me.Panel_sql)
        Me.TabPage_SQL.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_SQL.Name = "TabPage_SQL"
        Me.TabPage_SQL.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_SQL.Size = New System.Drawing.Size(302, 569)
        Me.TabPage_SQL.Text = "SQL"
        Me.TabPage_SQL.UseVisualStyleBackColor = True
        '
        'Panel_sql
        '
        Me.Panel_sql.Controls.Add(Me.GroupBox_SQLSets)
        Me.Panel_sql.Controls.Add(Me.GroupBox_SQLCartes)
        Me.Panel_sql.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_sql.Location = New System.Drawing.Point(3, 3)
        Me.Panel_sql.Name = "Panel_sql"
        Me.Panel_sql.Size = New System.Drawing.Size(296, 563)
        Me.Panel_sql.TabIndex = 0
        '
        'GroupBox_SQLSets
        '
        Me.GroupBox_SQLSets.Controls.Add(Me.Lbl_TableEd_Name)
        Me.GroupBox_SQLSets.Controls.Add(Me.TextBox_SQL_TableEd_Name)
        Me.GroupBox_SQLSets.Controls.Add(Me.DataGrid_SQLSets)
        Me.GroupBox_SQLSets.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox_SQLSets.Name = "GroupBox_SQLSets"
        Me.GroupBox_SQLSets.Size = New System.Drawing.Size(272, 162)
        Me.GroupBox_SQLSets.TabIndex = 0
        Me.GroupBox_SQLSets.TabStop = False
        Me.GroupBox_SQLSets.Text = "GroupBox_SQLSets"
        '
        'Lbl_TableEd_Name
        '
        Me.Lbl_TableEd_Name.Location = New System.Drawing.Point(8, 20)
        Me.Lbl_TableEd_Name.Name = "Lbl_TableEd_Name"
        Me.Lbl_TableEd_Name.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_TableEd_Name.TabIndex = 0
        Me.Lbl_TableEd_Name.Text = "Lbl_TableEd_Name"
        '
        'TextBox_SQL_TableEd_Name
        '
        Me.TextBox_SQL_TableEd_Name.Location = New System.Drawing.Point(100, 17)
        Me.TextBox_SQL_TableEd_Name.Name = "TextBox_SQL_TableEd_Name"
        Me.TextBox_SQL_TableEd_Name.Size = New System.Drawing.Size(164, 20)
        Me.TextBox_SQL_TableEd_Name.TabIndex = 1
        '
        'DataGrid_SQLSets
        '
        Me.DataGrid_SQLSets.AllowUserToAddRows = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_SQLSets.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGrid_SQLSets.Location = New System.Drawing.Point(6, 43)
        Me.DataGrid_SQLSets.Name = "DataGrid_SQLSets"
        Me.DataGrid_SQLSets.RowHeadersVisible = False
        Me.DataGrid_SQLSets.Size = New System.Drawing.Size(262, 112)
        Me.DataGrid_SQLSets.TabIndex = 2
        '
        'GroupBox_SQLCartes
        '
        Me.GroupBox_SQLCartes.Controls.Add(Me.Lbl_TableCarte_Name)
        Me.GroupBox_SQLCartes.Controls.Add(Me.TextBox_SQL_TableCarte_Name)
        Me.GroupBox_SQLCartes.Controls.Add(Me.DataGrid_SQLCards)
        Me.GroupBox_SQLCartes.Location = New System.Drawing.Point(4, 168)
        Me.GroupBox_SQLCartes.Name = "GroupBox_SQLCartes"
        Me.GroupBox_SQLCartes.Size = New System.Drawing.Size(272, 624)
        Me.GroupBox_SQLCartes.TabIndex = 1
        Me.GroupBox_SQLCartes.TabStop = False
        Me.GroupBox_SQLCartes.Text = "GroupBox_SQLCartes"
        '
        'Lbl_TableCarte_Name
        '
        Me.Lbl_TableCarte_Name.Location = New System.Drawing.Point(8, 20)
        Me.Lbl_TableCarte_Name.Name = "Lbl_TableCarte_Name"
        Me.Lbl_TableCarte_Name.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_TableCarte_Name.TabIndex = 0
        Me.Lbl_TableCarte_Name.Text = "Lbl_TableCarte_Name"
        '
        'TextBox_SQL_TableCarte_Name
        '
        Me.TextBox_SQL_TableCarte_Name.Location = New System.Drawing.Point(100, 17)
        Me.TextBox_SQL_TableCarte_Name.Name = "TextBox_SQL_TableCarte_Name"
        Me.TextBox_SQL_TableCarte_Name.Size = New System.Drawing.Size(164, 20)
        Me.TextBox_SQL_TableCarte_Name.TabIndex = 1
        '
        'DataGrid_SQLCards
        '
        Me.DataGrid_SQLCards.AllowUserToAddRows = False
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_SQLCards.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGrid_SQLCards.Location = New System.Drawing.Point(6, 43)
        Me.DataGrid_SQLCards.Name = "DataGrid_SQLCards"
        Me.DataGrid_SQLCards.RowHeadersVisible = False
        Me.DataGrid_SQLCards.Size = New System.Drawing.Size(262, 574)
        Me.DataGrid_SQLCards.TabIndex = 2
        '
        'TabPage_Excel
        '
        Me.TabPage_Excel.Controls.Add(Me.Panel_xls)
        Me.TabPage_Excel.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Excel.Name = "TabPage_Excel"
        Me.TabPage_Excel.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Excel.Size = New System.Drawing.Size(302, 569)
        Me.TabPage_Excel.Text = "Excel"
        Me.TabPage_Excel.UseVisualStyleBackColor = True
        '
        'Panel_xls
        '
        Me.Panel_xls.Controls.Add(Me.GroupBox_xls_cartes)
        Me.Panel_xls.Controls.Add(Me.GroupBox_OptionsXLS)
        Me.Panel_xls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_xls.Location = New System.Drawing.Point(3, 3)
        Me.Panel_xls.Name = "Panel_xls"
        Me.Panel_xls.Size = New System.Drawing.Size(296, 563)
        Me.Panel_xls.TabIndex = 0
        '
        'GroupBox_xls_cartes
        '
        Me.GroupBox_xls_cartes.Controls.Add(Me.DataGrid_XLSCards)
        Me.GroupBox_xls_cartes.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox_xls_cartes.Name = "GroupBox_xls_cartes"
        Me.GroupBox_xls_cartes.Size = New System.Drawing.Size(272, 598)
        Me.GroupBox_xls_cartes.TabIndex = 0
        Me.GroupBox_xls_cartes.TabStop = False
        Me.GroupBox_xls_cartes.Text = "GroupBox_xls_cartes"
        '
        'DataGrid_XLSCards
        '
        Me.DataGrid_XLSCards.AllowUserToAddRows = False
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_XLSCards.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGrid_XLSCards.Location = New System.Drawing.Point(6, 18)
        Me.DataGrid_XLSCards.Name = "DataGrid_XLSCards"
        Me.DataGrid_XLSCards.RowHeadersVisible = False
        Me.DataGrid_XLSCards.Size = New System.Drawing.Size(262, 574)
        Me.DataGrid_XLSCards.TabIndex = 0
        '
        'GroupBox_OptionsXLS
        '
        Me.GroupBox_OptionsXLS.Controls.Add(Me.CheckBox_XLSAutosize)
        Me.GroupBox_OptionsXLS.Location = New System.Drawing.Point(4, 602)
        Me.GroupBox_OptionsXLS.Name = "GroupBox_OptionsXLS"
        Me.GroupBox_OptionsXLS.Size = New System.Drawing.Size(272, 46)
        Me.GroupBox_OptionsXLS.TabIndex = 1
        Me.GroupBox_OptionsXLS.TabStop = False
        Me.GroupBox_OptionsXLS.Text = "GroupBox_OptionsXLS"
        '
        'CheckBox_XLSAutosize
        '
        Me.CheckBox_XLSAutosize.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_XLSAutosize.Name = "CheckBox_XLSAutosize"
        Me.CheckBox_XLSAutosize.Size = New System.Drawing.Size(256, 20)
        Me.CheckBox_XLSAutosize.TabIndex = 0
        Me.CheckBox_XLSAutosize.Text = "CheckBox_XLSAutosize"
        Me.CheckBox_XLSAutosize.UseVisualStyleBackColor = True
        '
        'TabPage_OCTGN
        '
        Me.TabPage_OCTGN.Controls.Add(Me.GroupBox_Game)
        Me.TabPage_OCTGN.Controls.Add(Me.Lbl_OCTGN2_Sort)
        Me.TabPage_OCTGN.Controls.Add(Me.ComboBox_OCTGN2_Sort)
        Me.TabPage_OCTGN.Controls.Add(Me.GroupBox_FileName)
        Me.TabPage_OCTGN.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_OCTGN.Name = "TabPage_OCTGN"
        Me.TabPage_OCTGN.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_OCTGN.Size = New System.Drawing.Size(302, 569)
        Me.TabPage_OCTGN.Text = "OCTGN"
        Me.TabPage_OCTGN.UseVisualStyleBackColor = True
        '
        'GroupBox_Game
        '
        Me.GroupBox_Game.Controls.Add(Me.Lbl_gameID)
        Me.GroupBox_Game.Controls.Add(Me.TextBox_GameID)
        Me.GroupBox_Game.Controls.Add(Me.Lbl_gameVersion)
        Me.GroupBox_Game.Controls.Add(Me.TextBox_GameVersion)
        Me.GroupBox_Game.Controls.Add(Me.Lbl_Version)
        Me.GroupBox_Game.Controls.Add(Me.TextBox_Version)
        Me.GroupBox_Game.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox_Game.Name = "GroupBox_Game"
        Me.GroupBox_Game.Size = New System.Drawing.Size(290, 96)
        Me.GroupBox_Game.TabIndex = 0
        Me.GroupBox_Game.TabStop = False
        Me.GroupBox_Game.Text = "GroupBox_Game"
        '
        'Lbl_gameID
        '
        Me.Lbl_gameID.Location = New System.Drawing.Point(8, 20)
        Me.Lbl_gameID.Name = "Lbl_gameID"
        Me.Lbl_gameID.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_gameID.TabIndex = 0
        Me.Lbl_gameID.Text = "Lbl_gameID"
        '
        'TextBox_GameID
        '
        Me.TextBox_GameID.Location = New System.Drawing.Point(100, 17)
        Me.TextBox_GameID.Name = "TextBox_GameID"
        Me.TextBox_GameID.Size = New System.Drawing.Size(182, 20)
        Me.TextBox_GameID.TabIndex = 1
        '
        'Lbl_gameVersion
        '
        Me.Lbl_gameVersion.Location = New System.Drawing.Point(8, 44)
        Me.Lbl_gameVersion.Name = "Lbl_gameVersion"
        Me.Lbl_gameVersion.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_gameVersion.TabIndex = 2
        Me.Lbl_gameVersion.Text = "Lbl_gameVersion"
        '
        'TextBox_GameVersion
        '
        Me.TextBox_GameVersion.Location = New System.Drawing.Point(100, 41)
        Me.TextBox_GameVersion.Name = "TextBox_GameVersion"
        Me.TextBox_GameVersion.Size = New System.Drawing.Size(182, 20)
        Me.TextBox_GameVersion.TabIndex = 3
        '
        'Lbl_Version
        '
        Me.Lbl_Version.Location = New System.Drawing.Point(8, 68)
        Me.Lbl_Version.Name = "Lbl_Version"
        Me.Lbl_Version.Size = New System.Drawing.Size(90, 15)
        Me.Lbl_Version.TabIndex = 4
        Me.Lbl_Version.Text = "Lbl_Version"
        '
        'TextBox_Version
        '
        Me.TextBox_Version.Location = New System.Drawing.Point(100, 65)
        Me.TextBox_Version.Name = "TextBox_Version"
        Me.TextBox_Version.Size = New System.Drawing.Size(182, 20)
        Me.TextBox_Version.TabIndex = 5
        '
        'Lbl_OCTGN2_Sort
        '
        Me.Lbl_OCTGN2_Sort.Location = New System.Drawing.Point(8, 112)
        Me.Lbl_OCTGN2_Sort.Name = "Lbl_OCTGN2_Sort"
        Me.Lbl_OCTGN2_Sort.Size = New System.Drawing.Size(150, 15)
        Me.Lbl_OCTGN2_Sort.TabIndex = 1
        Me.Lbl_OCTGN2_Sort.Text = "Lbl_OCTGN2_Sort"
        '
        'ComboBox_OCTGN2_Sort
        '
        Me.ComboBox_OCTGN2_Sort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_OCTGN2_Sort.FormattingEnabled = True
        Me.ComboBox_OCTGN2_Sort.Location = New System.Drawing.Point(160, 108)
        Me.ComboBox_OCTGN2_Sort.Name = "ComboBox_OCTGN2_Sort"
        Me.ComboBox_OCTGN2_Sort.Size = New System.Drawing.Size(136, 21)
        Me.ComboBox_OCTGN2_Sort.TabIndex = 2
        '
        'GroupBox_FileName
        '
        Me.GroupBox_FileName.Controls.Add(Me.RadioButton_FN_fullname)
        Me.GroupBox_FileName.Controls.Add(Me.RadioButton_FN_Code)
        Me.GroupBox_FileName.Location = New System.Drawing.Point(6, 136)
        Me.GroupBox_FileName.Name = "GroupBox_FileName"
        Me.GroupBox_FileName.Size = New System.Drawing.Size(290, 64)
        Me.GroupBox_FileName.TabIndex = 3
        Me.GroupBox_FileName.TabStop = False
        Me.GroupBox_FileName.Text = "GroupBox_FileName"
        '
        'RadioButton_FN_fullname
        '
        Me.RadioButton_FN_fullname.Location = New System.Drawing.Point(8, 18)
        Me.RadioButton_FN_fullname.Name = "RadioButton_FN_fullname"
        Me.RadioButton_FN_fullname.Size = New System.Drawing.Size(274, 20)
        Me.RadioButton_FN_fullname.TabIndex = 0
        Me.RadioButton_FN_fullname.Text = "RadioButton_FN_fullname"
        Me.RadioButton_FN_fullname.UseVisualStyleBackColor = True
        '
        'RadioButton_FN_Code
        '
        Me.RadioButton_FN_Code.Location = New System.Drawing.Point(8, 40)
        Me.RadioButton_FN_Code.Name = "RadioButton_FN_Code"
        Me.RadioButton_FN_Code.Size = New System.Drawing.Size(274, 20)
        Me.RadioButton_FN_Code.TabIndex = 1
        Me.RadioButton_FN_Code.Text = "RadioButton_FN_Code"
        Me.RadioButton_FN_Code.UseVisualStyleBackColor = True
        '
        'TabPage_MWS
        '
        Me.TabPage_MWS.Controls.Add(Me.Lbl_MWS_sort)
        Me.TabPage_MWS.Controls.Add(Me.ComboBox_MWS_Sort)
        Me.TabPage_MWS.Controls.Add(Me.GroupBox_OptionsMWS)
        Me.TabPage_MWS.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_MWS.Name = "TabPage_MWS"
        Me.TabPage_MWS.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_MWS.Size = New System.Drawing.Size(302, 569)
        Me.TabPage_MWS.Text = "MWS"
        Me.TabPage_MWS.UseVisualStyleBackColor = True
        '
        'Lbl_MWS_sort
        '
        Me.Lbl_MWS_sort.Location = New System.Drawing.Point(8, 12)
        Me.Lbl_MWS_sort.Name = "Lbl_MWS_sort"
        Me.Lbl_MWS_sort.Size = New System.Drawing.Size(150, 15)
        Me.Lbl_MWS_sort.TabIndex = 0
        Me.Lbl_MWS_sort.Text = "Lbl_MWS_sort"
        '
        'ComboBox_MWS_Sort
        '
        Me.ComboBox_MWS_Sort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MWS_Sort.FormattingEnabled = True
        Me.ComboBox_MWS_Sort.Location = New System.Drawing.Point(160, 8)
        Me.ComboBox_MWS_Sort.Name = "ComboBox_MWS_Sort"
        Me.ComboBox_MWS_Sort.Size = New System.Drawing.Size(136, 21)
        Me.ComboBox_MWS_Sort.TabIndex = 1
        '
        'GroupBox_OptionsMWS
        '
        Me.GroupBox_OptionsMWS.Controls.Add(Me.CheckBox_WithFlavourText)
        Me.GroupBox_OptionsMWS.Location = New System.Drawing.Point(6, 36)
        Me.GroupBox_OptionsMWS.Name = "GroupBox_OptionsMWS"
        Me.GroupBox_OptionsMWS.Size = New System.Drawing.Size(290, 46)
        Me.GroupBox_OptionsMWS.TabIndex = 2
        Me.GroupBox_OptionsMWS.TabStop = False
        Me.GroupBox_OptionsMWS.Text = "GroupBox_OptionsMWS"
        '
        'CheckBox_WithFlavourText
        '
        Me.CheckBox_WithFlavourText.Location = New System.Drawing.Point(8, 18)
        Me.CheckBox_WithFlavourText.Name = "CheckBox_WithFlavourText"
        Me.CheckBox_WithFlavourText.Size = New System.Drawing.Size(274, 20)
        Me.CheckBox_WithFlavourText.TabIndex = 0
        Me.CheckBox_WithFlavourText.Text = "CheckBox_WithFlavourText"
        Me.CheckBox_WithFlavourText.UseVisualStyleBackColor = True
        '
        'panel_legality
        '
        Me.panel_legality.Controls.Add(Me.GroupBox_formatdispo)
        Me.panel_legality.Controls.Add(Me.Panel_legality_back)
        Me.panel_legality.Location = New System.Drawing.Point(236, 6)
        Me.panel_legality.Name = "panel_legality"
        Me.panel_legality.Size = New System.Drawing.Size(322, 620)
        Me.panel_legality.TabIndex = 6
        Me.panel_legality.TabStop = False
        Me.panel_legality.Text = "panel_legality"
        '
        'GroupBox_formatdispo
        '
        Me.GroupBox_formatdispo.Controls.Add(Me.ComboBox_availableformat)
        Me.GroupBox_formatdispo.Controls.Add(Me.Button_Legend)
        Me.GroupBox_formatdispo.Controls.Add(Me.LabelCodeTxt)
        Me.GroupBox_formatdispo.Controls.Add(Me.LabelCode)
        Me.GroupBox_formatdispo.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox_formatdispo.Name = "GroupBox_formatdispo"
        Me.GroupBox_formatdispo.Size = New System.Drawing.Size(310, 72)
        Me.GroupBox_formatdispo.TabIndex = 0
        Me.GroupBox_formatdispo.TabStop = False
        Me.GroupBox_formatdispo.Text = "GroupBox_formatdispo"
        '
        'ComboBox_availableformat
        '
        Me.ComboBox_availableformat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_availableformat.FormattingEnabled = True
        Me.ComboBox_availableformat.Location = New System.Drawing.Point(8, 18)
        Me.ComboBox_availableformat.Name = "ComboBox_availableformat"
        Me.ComboBox_availableformat.Size = New System.Drawing.Size(260, 21)
        Me.ComboBox_availableformat.TabIndex = 0
        '
        'Button_Legend
        '
        Me.Button_Legend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Legend.Image = My.Resources.Resources.Icone_Caption
        Me.Button_Legend.Location = New System.Drawing.Point(276, 17)
        Me.Button_Legend.Name = "Button_Legend"
        Me.Button_Legend.Size = New System.Drawing.Size(24, 24)
        Me.Button_Legend.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Button_Legend.TabIndex = 1
        Me.Button_Legend.TabStop = False
        '
        'LabelCodeTxt
        '
        Me.LabelCodeTxt.Location = New System.Drawing.Point(8, 47)
        Me.LabelCodeTxt.Name = "LabelCodeTxt"
        Me.LabelCodeTxt.Size = New System.Drawing.Size(50, 15)
        Me.LabelCodeTxt.TabIndex = 2
        Me.LabelCodeTxt.Text = "Code :"
        '
        'LabelCode
        '
        Me.LabelCode.Location = New System.Drawing.Point(60, 47)
        Me.LabelCode.Name = "LabelCode"
        Me.LabelCode.Size = New System.Drawing.Size(200, 15)
        Me.LabelCode.TabIndex = 3
        Me.LabelCode.Text = "LabelCode"
        '
        'Panel_legality_back
        '
        Me.Panel_legality_back.Controls.Add(Me.GroupBox_banned)
        Me.Panel_legality_back.Controls.Add(Me.GroupBox_RestrictedOrGeneral)
        Me.Panel_legality_back.Controls.Add(Me.GroupBox_Sets)
        Me.Panel_legality_back.Location = New System.Drawing.Point(6, 94)
        Me.Panel_legality_back.Name = "Panel_legality_back"
        Me.Panel_legality_back.Size = New System.Drawing.Size(310, 520)
        Me.Panel_legality_back.TabIndex = 1
        '
        'GroupBox_banned
        '
        Me.GroupBox_banned.Controls.Add(Me.ToolStrip_banned)
        Me.GroupBox_banned.Controls.Add(Me.DataGrid_banned)
        Me.GroupBox_banned.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox_banned.Name = "GroupBox_banned"
        Me.GroupBox_banned.Size = New System.Drawing.Size(287, 120)
        Me.GroupBox_banned.TabIndex = 0
        Me.GroupBox_banned.TabStop = False
        Me.GroupBox_banned.Text = "GroupBox_banned"
        '
        'ToolStrip_banned
        '
        Me.ToolStrip_banned.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_banned_Add, Me.ToolStripButton_banned_Delete})
        Me.ToolStrip_banned.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_banned.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_banned.Location = New System.Drawing.Point(6, 14)
        Me.ToolStrip_banned.Name = "ToolStrip_banned"
        Me.ToolStrip_banned.Size = New System.Drawing.Size(275, 25)
        Me.ToolStrip_banned.TabIndex = 0
        Me.ToolStrip_banned.Text = "ToolStrip_banned"
        '
        'ToolStripButton_banned_Add
        '
        Me.ToolStripButton_banned_Add.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_banned_Add.Image = My.Resources.Resources.Icone_new_line
        Me.ToolStripButton_banned_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_banned_Add.Name = "ToolStripButton_banned_Add"
        Me.ToolStripButton_banned_Add.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_banned_Add.Text = "Add"
        '
        'ToolStripButton_banned_Delete
        '
        Me.ToolStripButton_banned_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_banned_Delete.Image = My.Resources.Resources.Icone_delete_line
        Me.ToolStripButton_banned_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_banned_Delete.Name = "ToolStripButton_banned_Delete"
        Me.ToolStripButton_banned_Delete.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_banned_Delete.Text = "Delete"
        '
        'DataGrid_banned
        '
        Me.DataGrid_banned.AllowUserToAddRows = False
        Me.DataGrid_banned.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGrid_banned.ColumnHeadersVisible = False
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_banned.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGrid_banned.Location = New System.Drawing.Point(6, 40)
        Me.DataGrid_banned.Name = "DataGrid_banned"
        Me.DataGrid_banned.RowHeadersVisible = False
        Me.DataGrid_banned.RowTemplate.Height = 17
        Me.DataGrid_banned.Size = New System.Drawing.Size(275, 71)
        Me.DataGrid_banned.TabIndex = 1
        '
        'GroupBox_RestrictedOrGeneral
        '
        Me.GroupBox_RestrictedOrGeneral.Controls.Add(Me.ToolStrip_RestrictedOrGeneral)
        Me.GroupBox_RestrictedOrGeneral.Controls.Add(Me.DataGrid_RestrictedOrGeneral)
        Me.GroupBox_RestrictedOrGeneral.Location = New System.Drawing.Point(3, 125)
        Me.GroupBox_RestrictedOrGeneral.Name = "GroupBox_RestrictedOrGeneral"
        Me.GroupBox_RestrictedOrGeneral.Size = New System.Drawing.Size(287, 120)
        Me.GroupBox_RestrictedOrGeneral.TabIndex = 1
        Me.GroupBox_RestrictedOrGeneral.TabStop = False
        Me.GroupBox_RestrictedOrGeneral.Text = "GroupBox_RestrictedOrGeneral"
        '
        'ToolStrip_RestrictedOrGeneral
        '
        Me.ToolStrip_RestrictedOrGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_RestrictedOrGeneral_Add, Me.ToolStripButton_RestrictedOrGeneral_Delete})
        Me.ToolStrip_RestrictedOrGeneral.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_RestrictedOrGeneral.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_RestrictedOrGeneral.Location = New System.Drawing.Point(6, 14)
        Me.ToolStrip_RestrictedOrGeneral.Name = "ToolStrip_RestrictedOrGeneral"
        Me.ToolStrip_RestrictedOrGeneral.Size = New System.Drawing.Size(275, 25)
        Me.ToolStrip_RestrictedOrGeneral.TabIndex = 0
        Me.ToolStrip_RestrictedOrGeneral.Text = "ToolStrip_RestrictedOrGeneral"
        '
        'ToolStripButton_RestrictedOrGeneral_Add
        '
        Me.ToolStripButton_RestrictedOrGeneral_Add.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_RestrictedOrGeneral_Add.Image = My.Resources.Resources.Icone_new_line
        Me.ToolStripButton_RestrictedOrGeneral_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_RestrictedOrGeneral_Add.Name = "ToolStripButton_RestrictedOrGeneral_Add"
        Me.ToolStripButton_RestrictedOrGeneral_Add.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_RestrictedOrGeneral_Add.Text = "Add"
        '
        'ToolStripButton_RestrictedOrGeneral_Delete
        '
        Me.ToolStripButton_RestrictedOrGeneral_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_RestrictedOrGeneral_Delete.Image = My.Resources.Resources.Icone_delete_line
        Me.ToolStripButton_RestrictedOrGeneral_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_RestrictedOrGeneral_Delete.Name = "ToolStripButton_RestrictedOrGeneral_Delete"
        Me.ToolStripButton_RestrictedOrGeneral_Delete.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_RestrictedOrGeneral_Delete.Text = "Delete"
        '
        'DataGrid_RestrictedOrGeneral
        '
        Me.DataGrid_RestrictedOrGeneral.AllowUserToAddRows = False
        Me.DataGrid_RestrictedOrGeneral.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGrid_RestrictedOrGeneral.ColumnHeadersVisible = False
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_RestrictedOrGeneral.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGrid_RestrictedOrGeneral.Location = New System.Drawing.Point(6, 40)
        Me.DataGrid_RestrictedOrGeneral.Name = "DataGrid_RestrictedOrGeneral"
        Me.DataGrid_RestrictedOrGeneral.RowHeadersVisible = False
        Me.DataGrid_RestrictedOrGeneral.RowTemplate.Height = 17
        Me.DataGrid_RestrictedOrGeneral.Size = New System.Drawing.Size(275, 71)
        Me.DataGrid_RestrictedOrGeneral.TabIndex = 1
        '
        'GroupBox_Sets
        '
        Me.GroupBox_Sets.Controls.Add(Me.ToolStrip_sets)
        Me.GroupBox_Sets.Controls.Add(Me.DataGrid_SetsInFormat)
        Me.GroupBox_Sets.Location = New System.Drawing.Point(3, 246)
        Me.GroupBox_Sets.Name = "GroupBox_Sets"
        Me.GroupBox_Sets.Size = New System.Drawing.Size(287, 120)
        Me.GroupBox_Sets.TabIndex = 2
        Me.GroupBox_Sets.TabStop = False
        Me.GroupBox_Sets.Text = "GroupBox_Sets"
        '
        'ToolStrip_sets
        '
        Me.ToolStrip_sets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_sets_Add, Me.ToolStripButton_Sets_Delete})
        Me.ToolStrip_sets.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip_sets.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_sets.Location = New System.Drawing.Point(6, 14)
        Me.ToolStrip_sets.Name = "ToolStrip_sets"
        Me.ToolStrip_sets.Size = New System.Drawing.Size(275, 25)
        Me.ToolStrip_sets.TabIndex = 0
        Me.ToolStrip_sets.Text = "ToolStrip_sets"
        '
        'ToolStripButton_sets_Add
        '
        Me.ToolStripButton_sets_Add.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_sets_Add.Image = My.Resources.Resources.Icone_new_line
        Me.ToolStripButton_sets_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_sets_Add.Name = "ToolStripButton_sets_Add"
        Me.ToolStripButton_sets_Add.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_sets_Add.Text = "Add"
        '
        'ToolStripButton_Sets_Delete
        '
        Me.ToolStripButton_Sets_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Sets_Delete.Image = My.Resources.Resources.Icone_delete_line
        Me.ToolStripButton_Sets_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Sets_Delete.Name = "ToolStripButton_Sets_Delete"
        Me.ToolStripButton_Sets_Delete.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_Sets_Delete.Text = "Delete"
        '
        'DataGrid_SetsInFormat
        '
        Me.DataGrid_SetsInFormat.AllowUserToAddRows = False
        Me.DataGrid_SetsInFormat.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGrid_SetsInFormat.ColumnHeadersVisible = False
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_SetsInFormat.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGrid_SetsInFormat.Location = New System.Drawing.Point(6, 40)
        Me.DataGrid_SetsInFormat.Name = "DataGrid_SetsInFormat"
        Me.DataGrid_SetsInFormat.RowHeadersVisible = False
        Me.DataGrid_SetsInFormat.RowTemplate.Height = 17
        Me.DataGrid_SetsInFormat.Size = New System.Drawing.Size(275, 71)
        Me.DataGrid_SetsInFormat.TabIndex = 1
        '
        'Button_RestoreDefault
        '
        Me.Button_RestoreDefault.Location = New System.Drawing.Point(6, 632)
        Me.Button_RestoreDefault.Name = "Button_RestoreDefault"
        Me.Button_RestoreDefault.Size = New System.Drawing.Size(224, 25)
        Me.Button_RestoreDefault.TabIndex = 7
        Me.Button_RestoreDefault.Text = "Button_RestoreDefault"
        Me.Button_RestoreDefault.UseVisualStyleBackColor = True
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(478, 632)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(80, 25)
        Me.Button_OK.TabIndex = 8
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'DataSet_Exceptions
        '
        Me.DataSet_Exceptions.DataSetName = "NewDataSet"
        '
        'Options
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(564, 663)
        Me.Controls.Add(Me.DataGridView_Options)
        Me.Controls.Add(Me.panel_general)
        Me.Controls.Add(Me.panel_database)
        Me.Controls.Add(Me.panel_packaging)
        Me.Controls.Add(Me.panel_scans)
        Me.Controls.Add(Me.panel_export)
        Me.Controls.Add(Me.panel_legality)
        Me.Controls.Add(Me.Button_RestoreDefault)
        Me.Controls.Add(Me.Button_OK)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        CType(Me.DataGridView_Options, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_general.ResumeLayout(False)
        Me.panel_general.PerformLayout()
        Me.GroupBox_LangDispo.ResumeLayout(False)
        Me.GroupBox_LangDispo.PerformLayout()
        CType(Me.PictureBox_lang, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Langue.ResumeLayout(False)
        Me.GroupBox_Langue.PerformLayout()
        Me.ToolStripLangue.ResumeLayout(False)
        Me.ToolStripLangue.PerformLayout()
        Me.GroupBox_Start.ResumeLayout(False)
        Me.GroupBox_Start.PerformLayout()
        Me.GroupBox_SetCode.ResumeLayout(False)
        Me.GroupBox_SetCode.PerformLayout()
        Me.GroupBox_Miscalleneous.ResumeLayout(False)
        Me.GroupBox_Miscalleneous.PerformLayout()
        Me.panel_database.ResumeLayout(False)
        Me.panel_database.PerformLayout()
        Me.GroupBox_Separator.ResumeLayout(False)
        Me.GroupBox_Separator.PerformLayout()
        Me.GroupBox_ColorSpec.ResumeLayout(False)
        Me.GroupBox_ColorSpec.PerformLayout()
        Me.GroupBox_GeneratedManaSpec.ResumeLayout(False)
        Me.GroupBox_GeneratedManaSpec.PerformLayout()
        Me.GroupBox_Token.ResumeLayout(False)
        Me.GroupBox_Token.PerformLayout()
        Me.GroupBox_isSpecial.ResumeLayout(False)
        Me.GroupBox_isSpecial.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl_Special.ResumeLayout(False)
        Me.TabPage_Split.ResumeLayout(False)
        Me.TabPage_Split.PerformLayout()
        CType(Me.DataGridViewSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Flip.ResumeLayout(False)
        Me.TabPage_Flip.PerformLayout()
        CType(Me.DataGridViewFlip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Transform.ResumeLayout(False)
        Me.TabPage_Transform.PerformLayout()
        CType(Me.DataGridViewTransform, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_packaging.ResumeLayout(False)
        Me.panel_packaging.PerformLayout()
        Me.GroupBox_Default.ResumeLayout(False)
        Me.GroupBox_Default.PerformLayout()
        CType(Me.DataGrid_Default, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Exceptions.ResumeLayout(False)
        Me.GroupBox_Exceptions.PerformLayout()
        Me.Panel_ExceptionParameters.ResumeLayout(False)
        Me.Panel_ExceptionParameters.PerformLayout()
        CType(Me.DataGrid_Exceptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_scans.ResumeLayout(False)
        Me.panel_scans.PerformLayout()
        Me.GroupBox_TypeScans.ResumeLayout(False)
        Me.GroupBox_TypeScans.PerformLayout()
        CType(Me.PictureBoxTestScan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ScanQuality.ResumeLayout(False)
        Me.GroupBox_ScanQuality.PerformLayout()
        CType(Me.TrackBar_ScanQuality, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ScanBrightness.ResumeLayout(False)
        Me.GroupBox_ScanBrightness.PerformLayout()
        CType(Me.TrackBar_ScanBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ScanContrast.ResumeLayout(False)
        Me.GroupBox_ScanContrast.PerformLayout()
        CType(Me.TrackBar_ScanContrast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_LangueScans.ResumeLayout(False)
        Me.GroupBox_LangueScans.PerformLayout()
        Me.GroupBox_NomenclatureScans.ResumeLayout(False)
        Me.GroupBox_NomenclatureScans.PerformLayout()
        Me.Panel_SubDir.ResumeLayout(False)
        Me.Panel_SubDir.PerformLayout()
        Me.panel_export.ResumeLayout(False)
        Me.panel_export.PerformLayout()
        Me.TabControlExport.ResumeLayout(False)
        Me.TabPage_XML.ResumeLayout(False)
        Me.TabPage_XML.PerformLayout()
        Me.Panel_xml.ResumeLayout(False)
        Me.Panel_xml.PerformLayout()
        Me.GroupBox_XMLSets.ResumeLayout(False)
        Me.GroupBox_XMLSets.PerformLayout()
        CType(Me.DataGrid_XMLSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_XMLCartes.ResumeLayout(False)
        Me.GroupBox_XMLCartes.PerformLayout()
        CType(Me.DataGrid_XMLCards, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_OptionsXML.ResumeLayout(False)
        Me.GroupBox_OptionsXML.PerformLayout()
        Me.TabPage_SQL.ResumeLayout(False)
        Me.TabPage_SQL.PerformLayout()
        Me.Panel_sql.ResumeLayout(False)
        Me.Panel_sql.PerformLayout()
        Me.GroupBox_SQLSets.ResumeLayout(False)
        Me.GroupBox_SQLSets.PerformLayout()
        CType(Me.DataGrid_SQLSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_SQLCartes.ResumeLayout(False)
        Me.GroupBox_SQLCartes.PerformLayout()
        CType(Me.DataGrid_SQLCards, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Excel.ResumeLayout(False)
        Me.TabPage_Excel.PerformLayout()
        Me.Panel_xls.ResumeLayout(False)
        Me.Panel_xls.PerformLayout()
        Me.GroupBox_xls_cartes.ResumeLayout(False)
        Me.GroupBox_xls_cartes.PerformLayout()
        CType(Me.DataGrid_XLSCards, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_OptionsXLS.ResumeLayout(False)
        Me.GroupBox_OptionsXLS.PerformLayout()
        Me.TabPage_OCTGN.ResumeLayout(False)
        Me.TabPage_OCTGN.PerformLayout()
        Me.GroupBox_Game.ResumeLayout(False)
        Me.GroupBox_Game.PerformLayout()
        Me.GroupBox_FileName.ResumeLayout(False)
        Me.GroupBox_FileName.PerformLayout()
        Me.TabPage_MWS.ResumeLayout(False)
        Me.TabPage_MWS.PerformLayout()
        Me.GroupBox_OptionsMWS.ResumeLayout(False)
        Me.GroupBox_OptionsMWS.PerformLayout()
        Me.panel_legality.ResumeLayout(False)
        Me.panel_legality.PerformLayout()
        Me.GroupBox_formatdispo.ResumeLayout(False)
        Me.GroupBox_formatdispo.PerformLayout()
        CType(Me.Button_Legend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_legality_back.ResumeLayout(False)
        Me.Panel_legality_back.PerformLayout()
        Me.GroupBox_banned.ResumeLayout(False)
        Me.GroupBox_banned.PerformLayout()
        Me.ToolStrip_banned.ResumeLayout(False)
        Me.ToolStrip_banned.PerformLayout()
        CType(Me.DataGrid_banned, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_RestrictedOrGeneral.ResumeLayout(False)
        Me.GroupBox_RestrictedOrGeneral.PerformLayout()
        Me.ToolStrip_RestrictedOrGeneral.ResumeLayout(False)
        Me.ToolStrip_RestrictedOrGeneral.PerformLayout()
        CType(Me.DataGrid_RestrictedOrGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Sets.ResumeLayout(False)
        Me.GroupBox_Sets.PerformLayout()
        Me.ToolStrip_sets.ResumeLayout(False)
        Me.ToolStrip_sets.PerformLayout()
        CType(Me.DataGrid_SetsInFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet_Exceptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
