' An image column that turns legality strings into icons by comparing each string with the values
' held in the Global_Variables legality options. The comparisons run in a fixed order from legal
' through banned, restricted, banned-as-general, legal U and legal C, and the first match wins, so
' if two options hold the same text the earlier image is shown. A string that matches no option
' gets the legality_nothing image. As in the other image columns, the CellTemplate getter returns
' a new cell every time and ignores the setter, and StoredImage holds the image this cell object
' last returned for a string.
Imports System.ComponentModel
Public Class DataGridViewStringImageLegalColumn
    Inherits DataGridViewImageColumn

    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property ValueType() As Type
        Get
            Return GetType(String)
        End Get
    End Property

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return New CustomImageLegalCell()
        End Get
        Set(ByVal value As DataGridViewCell)
            MyBase.CellTemplate = value
        End Set
    End Property
End Class

Public Class CustomImageLegalCell
    Inherits DataGridViewImageCell
    Private dotImage As Image

    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property StoredImage() As Image
        Get
            Return dotImage
        End Get
    End Property

    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object
        If TypeOf value Is String Then
            ' The option values are read on each format call, so a change to an option's value
            ' affects cells the next time they are painted.
            If value = Global_Variables.Options_Legality_Legal.Value Then
                dotImage = My.Resources.legality_legal
            ElseIf value = Global_Variables.Options_Legality_Banned.Value Then
                dotImage = My.Resources.legality_banned
            ElseIf value = Global_Variables.Options_Legality_Restricted.Value Then
                dotImage = My.Resources.legality_restricted
            ElseIf value = Global_Variables.Options_Legality_BannedAsGeneral.Value Then
                dotImage = My.Resources.legality_banned_as_general
            ElseIf value = Global_Variables.Options_Legality_LegalU.Value Then
                dotImage = My.Resources.legality_legal_U
            ElseIf value = Global_Variables.Options_Legality_LegalC.Value Then
                dotImage = My.Resources.legality_legal_C
            Else
                dotImage = My.Resources.legality_nothing
            End If
            Return dotImage
        End If
        ' Non-string values such as DBNull or Nothing also show legality_nothing instead of the
        ' base formatting.
        Return My.Resources.legality_nothing
    End Function
End Class
