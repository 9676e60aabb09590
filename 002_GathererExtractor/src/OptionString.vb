' Holds one named text setting as a current, a previous and a default value, and stores it in a
' .cfg file named after the setting under the settings folder of SoftwareDirectory. The
' constructor sets all three values from one argument. ReadFromFile replaces the current and
' previous values with the file's first line, and WriteToFile saves the current value. Both
' methods use file number 1, so they must not overlap with other code holding that number.
Imports System.IO

Public Class OptionString

    Private _value As String
    Private _previousvalue As String
    Private _defaultvalue As String
    Private _name As String

    Public Property Value() As String
        Get
            Return _value
        End Get
        Set(ByVal value As String)
            _value = value
        End Set
    End Property
    Public Property PreviousValue() As String
        Get
            Return _previousvalue
        End Get
        Set(ByVal value As String)
            _previousvalue = value
        End Set
    End Property


    Public Property DefaultValue() As String
        Get
            Return _defaultvalue
        End Get
        Set(ByVal value As String)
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


    Public Sub New(ByVal nom As String, ByVal valeur As String)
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
                ' LineInput returns the first line without its line break, with no check on its
                ' content. An empty file throws, and the catch keeps the earlier value.
                Me._value = LineInput(1)
                ' Current and previous match after a load, so the loaded text is not treated as a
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
            ' If the value contains a line break, only its first line is read back.
            PrintLine(1, _value)
            WriteLine(1)
            FileClose(1)
        Catch ex As Exception
            Alert_Erreur_Writing(path)
            FileClose(1)
        End Try
    End Sub

    Public Sub RestoreDefault()
        ' PreviousValue takes the value replaced, as Save_Options does, so Modify_fromOptions
        ' applies the change.
        _previousvalue = _value
        _value = _defaultvalue
    End Sub
End Class
