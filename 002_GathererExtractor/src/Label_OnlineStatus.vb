' A Label whose Status setter redraws its text and color: 0 gives red, 1 gives orange with "..."
' appended, and 2 gives green, with the text taken from Lbl_LT(2, Status + 1).
Imports Gatherer_Extractor.Global_Variables

Public Class Label_OnlineStatus
    Inherits System.Windows.Forms.Label

    Private _status As Integer = 0

    Public Property Status() As Integer
        Get
            Return _status
        End Get
        Set(ByVal value As Integer)
            _status = value
            Update_Status()
        End Set
    End Property

    Public Sub Update_Status()
        If _status = 1 Then
            Me.Text = Lbl_LT(2, _status + 1) & "..."
        Else
            Me.Text = Lbl_LT(2, _status + 1)
        End If
        ' Any other value keeps the previous color.
        If _status = 0 Then
            Me.ForeColor = Color.Red
        ElseIf _status = 1 Then
            Me.ForeColor = CustomOrange
        ElseIf _status = 2 Then
            Me.ForeColor = Color.Green
        End If
    End Sub
End Class
