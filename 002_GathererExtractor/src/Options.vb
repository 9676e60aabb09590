' Declares part of a Windows Forms dialog and adds private state fields next to the designer's
' component container.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Options
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private _ComboBox_Scan_LangueOldIndex As Integer
    ''' <summary>
    ''' Stays Nothing until an array is assigned.
    ''' </summary>
    Private FormatDataSet_Temp As DataSet()
    ''' <summary>
    ''' Starts at 0.
    ''' </summary>
    Private i_format As Integer
End Class
