Imports System
Imports System.Runtime.CompilerServices


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FenetrePrincipale
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode de suppression pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose even if disposing the designer components
        ' throws, so the window handle is always released.
        Try
            ' Components are disposed only on an explicit Dispose call. When the finalizer runs
            ' (disposing is False), other managed objects may already be finalized and must not be
            ' touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripButton_Remove_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton_Remove_Set As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataGrid_Base As DataGridViewDB
    Friend WithEvents ToolStripButton_GetReprintOriginal As System.Windows.Forms.ToolStripButton
    Friend WithEvents GetReprintOriginalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitButton_DownloadMode As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents DonwloadSimpleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadScanToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DownloadFullToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadFullScanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitButtonLanguage As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents Lbl_don As System.Windows.Forms.Label
    Friend WithEvents LinkLabel_Paypal As System.Windows.Forms.LinkLabel
    Friend WithEvents CheckUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BGW_UpdateSoftware As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupBox_Scan As System.Windows.Forms.GroupBox
    Friend WithEvents BGW_OpenBDD As System.ComponentModel.BackgroundWorker
    Friend WithEvents HarmonizeBDDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton_Harmonize_BDD As System.Windows.Forms.ToolStripButton
    Friend WithEvents Lbl_OnlineStatus_scryfall As Gatherer_Extractor.Label_OnlineStatus
    Friend WithEvents Lbl_Scryfall As System.Windows.Forms.Label

#Region "Variables"
    Dim _OriginalSize As Size
    'variables globales
    Dim _n_tache As Integer 'utilisation du temps
    Dim _done As Boolean 'Etat de mise à jour des sets
    Dim _downloaded As Boolean 'Etat d'extraction de base
    Dim _need_rescue As Boolean 'on a besoin ou non de rescue
    Dim _saved As Boolean 'On a besoin ou non de sauvegarder
    Dim _temporary_path As String 'Chemin UNC du chemin temporaire (pour le téléchargement fichier par fichier)
    Dim _source_changed As Boolean 'Source de la base de donnée changée

    Dim _status As Integer 'Etat d'application
    'variable stockant l'annulation ou non de mise à jour de la base
    Dim _BWkMAJ_canceled As Boolean = False
    Dim _BWkMAJ_launched As Object = False
    Dim _emergency_open As Boolean = False
    Dim _completed_WebBrowser_Cote As Boolean 'Etat de récupération des données dans le web browser
    Dim _HTML_CoteText As String 'Code html des cotes

    'Accès rapide toolStrip select
    Dim _EditionSelected_Row() As Integer = {}

    Dim _RequiredBoxSoftwareUptodate As Boolean
    Dim _bdd_filename As String = "" 'nom du fichier de base de donnée ouvert

    Dim _bdd_file_from_temp As Object = False
    Dim _bdd_had_bug As Object = False

    Dim _Logs_Foreign() As String 'historique temporaire des MAJ Foreign

    'COMPTEUR VITESSE DE DEMARRAGE
    Dim t_a As Integer = 0
    Dim t_b As Integer = 0
    Dim t_c As Integer = 0
    Dim t_d As Integer = 0

#End Region

#Region "CONNECTIVITE"

    'CONNEXION - GET TICK
    Private Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount" _
    () As Integer

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is read, because every WithEvents
    ''' field stays Nothing until it is assigned there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
