' Dialog that asks which edition to export and how, then hands the choice back through its
' properties. The caller must set Sender and EditionCode_Array before the form loads, because Load
' adapts the layout to Sender: "SQL" hides the edition question and combo box, and "OCTGN" shows
' the packaging option. Control events keep the backing fields in step. After the form closes, the
' caller reads HasBeenCancelled, Edition, Edition_Code and WithPackaging.
Option Strict On

Public Class MWS_Export

    ''' <summary>
    ''' Reset to False on each Load and set to True only by the Cancel button, so closing the form
    ''' any other way reports it as not cancelled.
    ''' </summary>
    Private _hasbeencancelled As Boolean
    Private _set, _set_code, _sender As String
    Private _setcodes_array() As String
    Private _withPackaging As Boolean

    ' Propriétés: Sélection de l'extension
    Public Property HasBeenCancelled() As Boolean
        Get
            Return _hasbeencancelled
        End Get
        Set(ByVal value As Boolean)
            _hasbeencancelled = value
        End Set
    End Property

    Public Property Edition() As String
        Get
            Return _set
        End Get
        Set(ByVal value As String)
            _set = value
        End Set
    End Property

    Public Property Edition_Code() As String
        Get
            Return _set_code
        End Get
        Set(ByVal value As String)
            _set_code = value
        End Set
    End Property

    ''' <summary>
    ''' Read by position against the combo box: when item i is chosen, entry i becomes Edition_Code,
    ''' so the two lists must line up.
    ''' </summary>
    Public Property EditionCode_Array() As String()
        Get
            Return _setcodes_array
        End Get
        Set(ByVal value As String())
            _setcodes_array = value
        End Set
    End Property

    Public Property Sender() As String
        Get
            Return _sender
        End Get
        Set(ByVal value As String)
            _sender = value
        End Set
    End Property

    ' Propriété: Création de packages?
    Public Property WithPackaging() As Boolean
        Get
            Return _withPackaging
        End Get

        Set(ByVal value As Boolean)
            _withPackaging = value
        End Set
    End Property

    ' Sous-routines liées à la form

    Private Sub MWS_Export_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Declaration des variables
        _hasbeencancelled = False

        ' Initialise le titre de la form
        Me.Icon = SoftwareIcon
        Me.Text = SoftwareName & " " & Chr(151) & " " & Lbl_LT(12, 3)



        Me.ClientSize = New Size(406 - BorderWidth, 152 - BorderHeight)
        Me.BackColor = DefaultControlBackColor

        With Lbl_question
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(15, 1)
            ' For the SQL sender no edition is picked here, so the question and combo box are
            ' hidden and the single-set radio button gets a different caption.
            .Visible = _sender <> "SQL"
        End With

        With RadioButton_OnePerSet
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
            .Text = Lbl_LT(15, 5)
        End With

        With RadioButton_SingleSet
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlBackColor
            If _sender = "SQL" Then
                .Text = Lbl_LT(15, 7)
            Else
                .Text = Lbl_LT(15, 6)
            End If
            ' Single set starts selected, which keeps the question and combo box enabled through
            ' its CheckedChanged handler.
            .Checked = True
        End With

        With ComboBox_ChooseEd
            .ForeColor = DefaultControlForeColor
            .BackColor = DefaultControlWindowColor
            .Visible = _sender <> "SQL"
            If _sender <> "SQL" Then
                ' Pre-selects the first edition so OK has an index to look up in
                ' EditionCode_Array.
                .SelectedIndex = 0
            End If
        End With

        With Button_Cancel
            .Text = Lbl_LT(15, 2)
        End With

        With CheckBox_Packaging
            .ForeColor = DefaultControlForeColor
            .BackColor = Drawing.Color.Transparent
            .Checked = True
            .Visible = False
            .Text = Lbl_LT(15, 3)
            ' The packaging box is shown only for OCTGN, and per-set export is enabled only for
            ' the OCTGN and SQL senders.
            If _sender = "OCTGN" Then
                .Visible = True
                RadioButton_OnePerSet.Enabled = True
            ElseIf _sender = "SQL" Then
                RadioButton_OnePerSet.Enabled = True
            Else
                RadioButton_OnePerSet.Enabled = False
            End If
        End With

        ' Without the hidden row, the SQL layout shrinks the client height from 152 to 109 and
        ' lifts both buttons from y 90 to 47, the same 43 pixels.
        If _sender = "SQL" Then
            Me.ClientSize = New Size(406 - BorderWidth, 109 - BorderHeight)
            Button_Cancel.Location = New Point(Button_Cancel.Location.X, 47)
            Button_OK.Location = New Point(Button_OK.Location.X, 47)
        Else
            Me.ClientSize = New Size(406 - BorderWidth, 152 - BorderHeight)
            Button_Cancel.Location = New Point(Button_Cancel.Location.X, 90)
            Button_OK.Location = New Point(Button_OK.Location.X, 90)
        End If

        Lbl_question.Select()

    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        _hasbeencancelled = True
        Me.Close()
    End Sub

    Private Sub Button_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Try
            _set = CType(ComboBox_ChooseEd.SelectedItem, String)
            ' With no selection the index is -1, so this lookup throws and the form still closes,
            ' leaving Edition as Nothing and Edition_Code unchanged.
            _set_code = _setcodes_array(ComboBox_ChooseEd.SelectedIndex)
            _hasbeencancelled = False
        Catch ex As Exception
        End Try
        Me.Close()
    End Sub

    Private Sub CheckBox_Packaging_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Packaging.CheckedChanged
        ' WithPackaging follows the box only through this event, so the Checked = True set in Load
        ' counts only if it changes the box's state.
        _withPackaging = CheckBox_Packaging.Checked
    End Sub

    Private Sub RadioButton_SingleSet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_SingleSet.CheckedChanged
        ' Disabling rather than hiding keeps the layout fixed while one-per-set is chosen, and OK
        ' still reads the combo box selection either way.
        Lbl_question.Enabled = RadioButton_SingleSet.Checked
        ComboBox_ChooseEd.Enabled = RadioButton_SingleSet.Checked
    End Sub

End Class
