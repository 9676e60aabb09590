' Stand-in for the ADODB.Stream COM object (ActiveX Data Objects) that the program creates with
' CreateObject("ADODB.Stream") and New ADODB.Stream: a text stream kept in memory, read and
' written as UTF-8, loaded from and saved to a file.
Namespace ADODB

    Public Enum StreamWriteEnum
        adWriteChar = 0
        adWriteLine = 1
    End Enum

    Public Enum SaveOptionsEnum
        adSaveCreateNotExist = 1
        adSaveCreateOverWrite = 2
    End Enum

    <System.Runtime.InteropServices.ProgId("ADODB.Stream")>
    Public Class Stream

        ' ReadText arguments: -1 reads all the rest, -2 reads one line.
        Private Const adReadAll As Integer = -1
        Private Const adReadLine As Integer = -2

        Private ReadOnly _text As New StringBuilder()
        Private _separator As String = vbCrLf

        Public Sub New()
        End Sub

        ''' <summary>Starts an empty stream.</summary>
        Public Sub Open()
            _text.Clear()
            Position = 0
        End Sub

        ''' <summary>Only "UTF-8" is ever set: the text is always read and saved as UTF-8.</summary>
        Public Property Charset As String = "UTF-8"

        ''' <summary>Position in characters of the text.</summary>
        Public Property Position As Integer

        ''' <summary>
        ''' Takes the numeric forms 13 (CR), 10 (LF) and -1 (CR LF, the default).
        ''' </summary>
        Public Property LineSeparator As Object
            Get
                Select Case _separator
                    Case vbCr : Return 13
                    Case vbLf : Return 10
                    Case Else : Return -1
                End Select
            End Get
            Set(value As Object)
                Select Case CInt(value)
                    Case 13 : _separator = vbCr
                    Case 10 : _separator = vbLf
                    Case Else : _separator = vbCrLf
                End Select
            End Set
        End Property

        Public ReadOnly Property EOS As Boolean
            Get
                Return Position >= _text.Length
            End Get
        End Property

        ''' <summary>
        ''' -2 returns the text up to the next line separator, without it, and moves past the
        ''' separator; otherwise returns all the remaining text.
        ''' </summary>
        Public Function ReadText(Optional NumChars As Integer = adReadAll) As String
            Dim rest As String = _text.ToString(Position, _text.Length - Position)
            If NumChars = adReadLine Then
                Dim found As Integer = rest.IndexOf(_separator, StringComparison.Ordinal)
                If found >= 0 Then
                    Position += found + _separator.Length
                    Return rest.Substring(0, found)
                End If
            End If
            Position = _text.Length
            Return rest
        End Function

        ''' <summary>Appends the text as is; adWriteLine adds the line separator after it.</summary>
        Public Sub WriteText(Data As String, Optional Options As StreamWriteEnum = StreamWriteEnum.adWriteChar)
            _text.Append(Data)
            If Options = StreamWriteEnum.adWriteLine Then _text.Append(_separator)
            Position = _text.Length
        End Sub

        ''' <summary>
        ''' Replaces the text with the file's, read as UTF-8 without its BOM, and goes back to the
        ''' start. A missing file throws.
        ''' </summary>
        Public Sub LoadFromFile(FileName As String)
            Dim bytes As Byte() = File.ReadAllBytes(FileName)
            Dim start As Integer = 0
            If bytes.Length >= 3 AndAlso bytes(0) = &HEF AndAlso bytes(1) = &HBB AndAlso bytes(2) = &HBF Then start = 3
            _text.Clear()
            _text.Append(Encoding.UTF8.GetString(bytes, start, bytes.Length - start))
            Position = 0
        End Sub

        ''' <summary>
        ''' Writes the whole text as UTF-8 with a BOM. adSaveCreateNotExist (the default) fails when
        ''' the file exists; adSaveCreateOverWrite replaces it.
        ''' </summary>
        Public Sub SaveToFile(FileName As String, Optional Options As SaveOptionsEnum = SaveOptionsEnum.adSaveCreateNotExist)
            Dim mode As FileMode = If(Options = SaveOptionsEnum.adSaveCreateOverWrite, FileMode.Create, FileMode.CreateNew)
            Using output As New FileStream(FileName, mode, FileAccess.Write)
                Dim preamble As Byte() = Encoding.UTF8.GetPreamble()
                Dim bytes As Byte() = Encoding.UTF8.GetBytes(_text.ToString())
                output.Write(preamble, 0, preamble.Length)
                output.Write(bytes, 0, bytes.Length)
            End Using
        End Sub

        Public Sub Close()
            _text.Clear()
            Position = 0
        End Sub

    End Class

End Namespace
