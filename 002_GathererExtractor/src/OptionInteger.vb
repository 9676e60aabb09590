''' <summary>
''' Holds one named integer setting with current, default and previous values, and saves it as the
''' first line of a .cfg file named after the setting under the software directory's data\settings
''' folder. The constructor sets all three values to the given one. ReadFromFile replaces the
''' current and previous values when the file parses, and WriteToFile stores the current value. Both
''' use file number 1, so neither can run while that number is already open.
''' </summary>
Public Class OptionInteger

    'Variables
    Private _value As Integer
    Private _defaultvalue As Integer
    Private _name As String
    Private _previousvalue As Integer

    'Encapsulation
    Public Property Value() As Integer
        Get
            Return _value
        End Get
        Set(value As Integer)
            _value = value
        End Set
    End Property
    Public Property PreviousValue() As Integer
        Get
            Return _previousvalue
        End Get
        Set(value As Integer)
            _previousvalue = value
        End Set
    End Property

    Public Property DefaultValue() As Integer
        Get
            Return _defaultvalue
        End Get
        Set(value As Integer)
            _defaultvalue = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property

    Public Sub New(nom As String, valeur As Integer)
        _name = nom
        _defaultvalue = valeur
        _value = valeur
        _previousvalue = valeur
    End Sub


    Public Sub ReadFromFile()
        Dim fichier As String = SoftwareDirectory & "\data\settings\" & _name & ".cfg"
        ' A missing file leaves all values as the constructor or caller set them.
        If IO.File.Exists(fichier) Then
            Try
                FileOpen(1, fichier, OpenMode.Input)
            Catch ex As Exception
                Alert_Erreur_Reading(fichier)
                FileClose(1)
                Exit Sub
            End Try
            Try
                ' An unreadable first line, such as "abc" or an empty file, is caught here and
                ' leaves both values unchanged, with no alert.
                _value = Convert.ToInt32(LineInput(1))
                ' Matching the loaded value means a freshly read setting shows no pending change.
                _previousvalue = _value
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
            End Try
        End If
    End Sub
    Public Sub WriteToFile()
        Dim fichier As String = SoftwareDirectory & "\data\settings\" & _name & ".cfg"
        Try
            ' Output mode replaces any earlier content of the file.
            FileOpen(1, fichier, OpenMode.Output)
            PrintLine(1, _value.ToString)
            ' This adds an empty second line, which ReadFromFile never reads.
            WriteLine(1)
            FileClose(1)
        Catch ex As Exception
            Alert_Erreur_Writing(fichier)
            FileClose(1)
        End Try
    End Sub
    Public Sub RestoreDefault()
        ' PreviousValue takes the value replaced, as Save_Options does; the saved file stays
        ' unchanged until WriteToFile is called.
        _previousvalue = _value
        _value = _defaultvalue
    End Sub

End Class
