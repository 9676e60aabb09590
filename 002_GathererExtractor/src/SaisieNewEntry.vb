''' <summary>
''' The caller should read Entree only when WasClosedOK is True.
''' </summary>
Public Class SaisieNewEntry
    ' Used to create special entries in list box in form_options and form_automation 
    ' Display an dialog on screen to choose the text to enter in the listbox

    Private _entree As String
    Private _hasbeenclosed As Boolean


    Public Property Entree As String
        Get
            Return _entree
        End Get
        Set(value As String)
            _entree = value
        End Set
    End Property

    ''' <summary>
    ''' True only after OK or Enter; Cancel or closing the window leaves it False.
    ''' </summary>
    Public Property WasClosedOK As Boolean
        Get
            Return _hasbeenclosed
        End Get
        Set(value As Boolean)
            _hasbeenclosed = value
        End Set
    End Property


    Private Sub SaisieNewEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Mise en place du design
        Me.Icon = SoftwareIcon
        Me.Text = ""
        ' Border size is subtracted so the outer window keeps a fixed size, e.g. a height of 84 -
        ' BorderHeight + 6.
        Me.ClientSize = New System.Drawing.Size(372 - BorderWidth, 84 - BorderHeight + 6)
        Me.BackColor = DefaultControlBackColor

        With TextBox_Entree
            .ForeColor = DefaultHighlight
            .BackColor = DefaultControlWindowColor
        End With

        Button_OK.Text = "OK"
        Button_Cancel.Text = Lbl_LT(15, 2)

        With LabelInfo
            .Text = Lbl_LT(15, 4) & "(;)"
            .BackColor = DefaultControlBackColor
            .ForeColor = DefaultControlForeColorUnavailable
        End With

        ' Attends la saisie de la part de l'utilisateur
        TextBox_Entree.Clear()
        TextBox_Entree.Focus()
        ' Reset on each load so a reused instance does not report an earlier OK.
        _hasbeenclosed = False
    End Sub


    ' BOUTONS


    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub


    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        ' Entree changes only here, so after Cancel it keeps its previous value.
        _entree = TextBox_Entree.Text
        _hasbeenclosed = True
        Me.Close()
    End Sub


    Private Sub TextBox_Entree_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox_Entree.KeyPress
        ' Enter acts as OK, and Handled stops the key from reaching the text box.
        If e.KeyChar = ChrW(Keys.Return) Then
            Button_OK_Click(Nothing, Nothing)
            e.Handled = True
        End If
    End Sub

End Class
