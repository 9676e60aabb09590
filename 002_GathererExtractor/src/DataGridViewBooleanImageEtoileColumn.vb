' An image column whose cells show the star resource for a Boolean True and no image for False,
' and leave values of any other type to the base image cell formatting. The CellTemplate getter
' builds a new cell on every read, so whatever is assigned through the setter is never returned.
' ValueType is declared without Overrides, so it hides the base member only when reached through a
' reference of this class's type.
Imports System.ComponentModel
Public Class DataGridViewBooleanImageEtoileColumn
    Inherits DataGridViewImageColumn

    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property ValueType() As Type
        Get
            Return GetType(Boolean)
        End Get
    End Property

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return New CustomImageEtoileCell()
        End Get
        Set(ByVal value As DataGridViewCell)
            MyBase.CellTemplate = value
        End Set
    End Property
End Class

Public Class CustomImageEtoileCell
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
        ' GetType is called on value, so value must not be Nothing here; DBNull is not Boolean and
        ' goes to the base formatting.
        If value.GetType() Is GetType(Boolean) Then
            ' The stored image is replaced on every Boolean, so StoredImage reports what this cell
            ' object formatted last.
            If value = False Then
                dotImage = Nothing
            Else
                dotImage = My.Resources.img_etoile
            End If
            Return dotImage
        End If

        Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)

    End Function
End Class
