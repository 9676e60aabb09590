''' <summary>
''' A DataGridView with double buffering turned on at construction, so repaints flicker less.
''' </summary>
Public Class DataGridViewDB
    Inherits DataGridView
    Public Sub New()
        MyBase.DoubleBuffered = True
    End Sub
End Class
