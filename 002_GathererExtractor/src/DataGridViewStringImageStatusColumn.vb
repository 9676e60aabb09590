' An image column that shows a status icon for the strings "-1" to "4", treating an empty string
' as "-1". Any other string does not change the stored image, so the cell returns whatever image
' that same cell object produced last, or Nothing on its first call. Non-string values go to the
' base formatting. The CellTemplate getter returns a new CustomImageStarCell on every read and
' ignores the value given to the setter, and ValueType hides the base member only through this
' class's type.
Imports System.ComponentModel
Public Class DataGridViewStringImageStatusColumn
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
            Return New CustomImageStarCell()
        End Get
        Set(ByVal value As DataGridViewCell)
            MyBase.CellTemplate = value
        End Set
    End Property
End Class

Public Class CustomImageStarCell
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
        ' Non-string values such as DBNull or Nothing get the base formatting.
        If TypeOf value Is String Then
            ' Mapping the empty string to "-1" makes a blank value show the same icon as "-1".
            If value = "" Then value = "-1"
            If value = "-1" Then
                dotImage = My.Resources.status_m1
            ElseIf value = "0" Then
                dotImage = My.Resources.status_0
            ElseIf value = "1" Then
                dotImage = My.Resources.status_1
            ElseIf value = "2" Then
                dotImage = My.Resources.status_2
            ElseIf value = "3" Then
                dotImage = My.Resources.status_3
            ElseIf value = "4" Then
                dotImage = My.Resources.status_4
            End If
            Return dotImage
        End If
        Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)

    End Function
End Class
