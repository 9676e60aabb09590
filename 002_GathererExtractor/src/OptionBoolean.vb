' Holds one named Boolean setting as a current, a previous and a default value, and stores it as a
' single line of text in a .cfg file named after the setting under the settings folder of
' SoftwareDirectory. The constructor sets all three values from one argument. ReadFromFile then
' replaces the current and previous values from disk, and WriteToFile saves the current value.
' Both file methods use file number 1, so neither may run while that number is open elsewhere.
Imports System.IO

Public Class OptionBoolean

    Private _value As Boolean
    Private _previousvalue As Boolean
    Private _defaultvalue As Boolean
    Private _name As String

    Public Property Value() As Boolean
        Get
            Return _value
        End Get
        Set(ByVal value As Boolean)
            _value = value
        End Set
    End Property
    Public Property PreviousValue() As Boolean
        Get
            Return _previousvalue
        End Get
        Set(ByVal value As Boolean)
            _previousvalue = value
        End Set
    End Property


    Public Property DefaultValue() As Boolean
        Get
            Return _defaultvalue
        End Get
        Set(ByVal value As Boolean)
            _defaultvalue = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property


    Public Sub New(ByVal nom As String, ByVal valeur As Boolean)
        _name = nom
        _defaultvalue = valeur
        _value = valeur
        _previousvalue = valeur
    End Sub

    Public Sub ReadFromFile()
        Dim path As String = SoftwareDirectory & "\data\settings\" & _name & ".cfg"
        ' With no file, the values given to the constructor stay in place.
        If File.Exists(path) Then
            Try
                FileOpen(1, path, OpenMode.Input)
            Catch ex As Exception
                Alert_Erreur_Reading(path)
                FileClose(1)
                Exit Sub
            End Try

            Try
                ' Convert.ToBoolean accepts only "True" or "False", in any letter case. Any other
                ' text throws, and the catch just closes the file, so the earlier value stays and
                ' no alert is shown.
                Me._value = Convert.ToBoolean(LineInput(1))
                ' The previous value equals the loaded one, so a fresh load does not count as a
                ' change.
                Me._previousvalue = _value
                FileClose(1)
            Catch ex As Exception
                FileClose(1)
            End Try
        End If
    End Sub

    Public Sub WriteToFile()
        Dim path As String = SoftwareDirectory & "\data\settings\" & _name & ".cfg"
        Try
            FileOpen(1, path, OpenMode.Output)
            ' ToString writes "True" or "False", which ReadFromFile converts back.
            PrintLine(1, _value.ToString)
            ' With no values given, WriteLine adds an empty line that the reader never reads.
            WriteLine(1)
            FileClose(1)
        Catch ex As Exception
            Alert_Erreur_Writing(path)
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' PreviousValue takes the value replaced, as Save_Options does, so Modify_fromOptions
    ''' applies the change.
    ''' </summary>
    Public Sub RestoreDefault()
        _previousvalue = _value
        _value = _defaultvalue
    End Sub
End Class
