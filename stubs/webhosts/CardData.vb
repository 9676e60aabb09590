' Stand-in data for the outside hosts the program reads (card-catalogue site, card API, forum
' thread): the sets, printings and update notice read from cards.txt beside the exe. Every page,
' JSON answer and picture the server sends is built from these records.

''' <summary>
''' One printing, or the back face of one: the "key: value" lines of its block in cards.txt. A key
''' may repeat (text, ruling); language keys carry a prefix, as in "fr.name".
''' </summary>
Public Class Card
    Public ReadOnly Fields As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
    Public Back As Card
    Public Front As Card

    Public Sub Add(key As String, value As String)
        If Not Fields.ContainsKey(key) Then Fields(key) = New List(Of String)
        Fields(key).Add(value)
    End Sub

    ''' <summary>First value of the key, or "" when the block has none.</summary>
    Public Function V(key As String) As String
        Dim values As List(Of String) = Nothing
        If Fields.TryGetValue(key, values) Then Return values(0)
        Return ""
    End Function

    Public Function L(key As String) As List(Of String)
        Dim values As List(Of String) = Nothing
        If Fields.TryGetValue(key, values) Then Return values
        Return New List(Of String)
    End Function

    ''' <summary>The printing itself: the front for a back face.</summary>
    Public ReadOnly Property Printing As Card
        Get
            Return If(Front, Me)
        End Get
    End Property

    Public ReadOnly Property SetCode As String
        Get
            Return Printing.V("card")
        End Get
    End Property

    Public ReadOnly Property Number As String
        Get
            Return Printing.V("number")
        End Get
    End Property

    ''' <summary>Language codes with printed names, in file order (fr, de ...).</summary>
    Public Function Languages() As List(Of String)
        Return Fields.Keys.Where(Function(k) k.EndsWith(".name")).Select(Function(k) k.Substring(0, k.IndexOf("."c))).ToList()
    End Function

    ''' <summary>
    ''' Colour letters in WUBRG order: the colors key, else the mana cost, else the colour
    ''' indicator words.
    ''' </summary>
    Public Function Colors() As List(Of String)
        Dim source As String = V("colors")
        If source = "" Then source = V("mana").Replace("{", "").Replace("}", "")
        Dim words As String = V("indicator")
        Dim letters() As String = {"W", "U", "B", "R", "G"}
        Dim names() As String = {"White", "Blue", "Black", "Red", "Green"}
        Dim result As New List(Of String)
        For i = 0 To 4
            If source.Contains(letters(i)) OrElse words.Contains(names(i)) Then result.Add(letters(i))
        Next
        Return result
    End Function
End Class

Public Class CardSet
    Public Code As String
    Public Name As String
    ''' <summary>"gatherer" (on the catalogue site and the API) or "api" (API only).</summary>
    Public Site As String
End Class

Public Module CardData
    Public Sets As New List(Of CardSet)
    ''' <summary>Printings in file order; back faces hang on their front.</summary>
    Public Cards As New List(Of Card)
    Public UpdateVersion As String = ""
    Public UpdateDate As String = ""

    Public Sub Load(path As String)
        Dim record As Card = Nothing
        Dim current As Card = Nothing
        For Each line In File.ReadAllLines(path, Encoding.UTF8).Concat({""})
            If line.StartsWith("#") Then Continue For
            If line.Trim() = "" Then
                If record IsNot Nothing Then Store(record)
                record = Nothing
                Continue For
            End If
            Dim colon As Integer = line.IndexOf(":"c)
            Dim key As String = line.Substring(0, colon).Trim()
            Dim value As String = line.Substring(colon + 1).Trim()
            If record Is Nothing Then
                record = New Card
                current = record
            ElseIf key = "back" Then
                current = New Card With {.Front = record}
                record.Back = current
            End If
            current.Add(key, value)
        Next
    End Sub

    Private Sub Store(record As Card)
        If record.Fields.ContainsKey("update") Then
            UpdateVersion = record.V("update")
            UpdateDate = record.V("date")
        ElseIf record.Fields.ContainsKey("set") Then
            Sets.Add(New CardSet With {.Code = record.V("set"), .Name = record.V("name"), .Site = record.V("site")})
        Else
            Cards.Add(record)
        End If
    End Sub

    Public Function FindSet(code As String) As CardSet
        Return Sets.FirstOrDefault(Function(s) String.Equals(s.Code, code, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>The printings of a set by collector number.</summary>
    Public Function CardsOf(code As String) As List(Of Card)
        Return Cards.Where(Function(c) String.Equals(c.SetCode, code, StringComparison.OrdinalIgnoreCase)).OrderBy(Function(c) Val(c.Number)).ToList()
    End Function

    ''' <summary>
    ''' The face (front or back) with this multiverse id, or the printing that has it as a
    ''' language id (lang is then set to that language code, else "en"). Nothing when unknown.
    ''' </summary>
    Public Function FindById(id As String, ByRef lang As String) As Card
        lang = "en"
        For Each c In Cards
            If c.V("id") = id AndAlso id <> "" Then Return c
            If c.Back IsNot Nothing AndAlso c.Back.V("id") = id AndAlso id <> "" Then Return c.Back
            For Each code In c.Languages()
                If c.V(code & ".id") = id AndAlso id <> "" Then
                    lang = code
                    Return c
                End If
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>All printings of the card's name in its set (its variations), by number.</summary>
    Public Function Printings(card As Card) As List(Of Card)
        Return CardsOf(card.SetCode).Where(Function(c) c.V("name") = card.V("name")).ToList()
    End Function

    ''' <summary>The multiverse ids of a printing: front then back.</summary>
    Public Function MultiverseIds(card As Card) As List(Of String)
        Dim ids As New List(Of String)
        If card.V("id") <> "" Then ids.Add(card.V("id"))
        If card.Back IsNot Nothing AndAlso card.Back.V("id") <> "" Then ids.Add(card.Back.V("id"))
        Return ids
    End Function
End Module
