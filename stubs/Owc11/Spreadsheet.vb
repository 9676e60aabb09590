' Stand-in for the Office Web Components 11 spreadsheet (COM ProgId "OWC11.Spreadsheet") that the
' Excel export creates: one workbook with one sheet whose cells are kept in memory, and Export
' writes the sheet as an HTML table in UTF-8.
Namespace Microsoft.Office.Interop.Owc11

    Public Enum SheetExportActionEnum
        ssExportActionNone
    End Enum

    Public Enum SheetExportFormat
        ssExportHTML
    End Enum

    <System.Runtime.InteropServices.ProgId("OWC11.Spreadsheet")>
    Public Class Spreadsheet

        Public Sub New()
        End Sub

        Public ReadOnly Property ActiveWorkbook As New Workbook()

        ''' <summary>Nothing is drawn, so this is only kept.</summary>
        Public Property ScreenUpdating As Boolean = True

        ''' <summary>Writes the active sheet to FileName as an HTML table (the only format used).</summary>
        Public Sub Export(FileName As String, Action As SheetExportActionEnum, Format As SheetExportFormat)
            ActiveWorkbook.ActiveSheet.WriteHtml(FileName)
        End Sub

    End Class

    Public Class Workbook

        Public ReadOnly Property ActiveSheet As New Worksheet()

    End Class

    Public Class Worksheet

        ' Width in pixels that columns keep until AutoFit is called.
        Private Const DefaultColumnWidth As Integer = 64

        ' Cells by (row, column), 1-based; an empty cell has no entry.
        Private ReadOnly _values As New Dictionary(Of (Integer, Integer), Object)
        Private ReadOnly _bold As New HashSet(Of (Integer, Integer))

        Friend ColumnsFitted As Boolean

        Public Property Name As String = "Sheet1"

        ''' <summary>All the cells of the sheet.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, Integer.MaxValue, Integer.MaxValue)
            End Get
        End Property

        ''' <summary>All the columns of the sheet.</summary>
        Public ReadOnly Property Columns As Range
            Get
                Return Cells
            End Get
        End Property

        Friend Function GetValue(row As Integer, column As Integer) As Object
            Dim value As Object = Nothing
            _values.TryGetValue((row, column), value)
            Return value
        End Function

        Friend Sub SetValue(row As Integer, column As Integer, value As Object)
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse (TypeOf value Is String AndAlso value = "") Then
                _values.Remove((row, column))
            Else
                _values((row, column)) = value
            End If
        End Sub

        Friend Function GetBold(row As Integer, column As Integer) As Boolean
            Return _bold.Contains((row, column))
        End Function

        Friend Sub SetBold(row As Integer, column As Integer, bold As Boolean)
            If bold Then _bold.Add((row, column)) Else _bold.Remove((row, column))
        End Sub

        ''' <summary>
        ''' Writes rows 1 to the last used row and columns 1 to the last used column as an HTML
        ''' table; bold cells are in b tags, values are HTML-escaped.
        ''' </summary>
        Friend Sub WriteHtml(fileName As String)
            Dim lastRow As Integer = 0
            Dim lastColumn As Integer = 0
            For Each cell In _values.Keys
                lastRow = Math.Max(lastRow, cell.Item1)
                lastColumn = Math.Max(lastColumn, cell.Item2)
            Next

            Dim html As New StringBuilder()
            html.AppendLine("<html>")
            html.AppendLine("<head>")
            html.AppendLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"">")
            html.AppendLine("<title>" & Escape(Name) & "</title>")
            html.AppendLine("</head>")
            html.AppendLine("<body>")
            If ColumnsFitted Then
                html.AppendLine("<table border=""1"">")
            Else
                html.AppendLine("<table border=""1"" style=""table-layout:fixed;width:" & (lastColumn * DefaultColumnWidth) & "px"">")
                For column = 1 To lastColumn
                    html.AppendLine("<col width=""" & DefaultColumnWidth & """>")
                Next
            End If
            For row = 1 To lastRow
                html.Append("<tr>")
                For column = 1 To lastColumn
                    Dim text As String = Escape(Convert.ToString(GetValue(row, column), Globalization.CultureInfo.InvariantCulture))
                    If GetBold(row, column) Then text = "<b>" & text & "</b>"
                    html.Append("<td>" & text & "</td>")
                Next
                html.AppendLine("</tr>")
            Next
            html.AppendLine("</table>")
            html.AppendLine("</body>")
            html.AppendLine("</html>")
            File.WriteAllText(fileName, html.ToString(), Encoding.UTF8)
        End Sub

        ''' <summary>Escapes the characters HTML gives a meaning to; the rest stays as UTF-8 text.</summary>
        Private Shared Function Escape(text As String) As String
            Return text.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
        End Function

    End Class

    ''' <summary>A block of cells of a sheet, rows Top to Bottom and columns Left to Right, 1-based.</summary>
    Public Class Range

        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _top As Integer
        Private ReadOnly _left As Integer
        Private ReadOnly _bottom As Integer
        Private ReadOnly _right As Integer

        Friend Sub New(sheet As Worksheet, top As Integer, left As Integer, bottom As Integer, right As Integer)
            _sheet = sheet
            _top = top
            _left = left
            _bottom = bottom
            _right = right
        End Sub

        ''' <summary>
        ''' The cell at (Row, Column) counted from the range's top-left cell. Typed Object so that
        ''' callers reach .value and .font.bold late-bound.
        ''' </summary>
        Default Public ReadOnly Property Item(Row As Integer, Column As Integer) As Object
            Get
                Dim r As Integer = _top + Row - 1
                Dim c As Integer = _left + Column - 1
                Return New Range(_sheet, r, c, r, c)
            End Get
        End Property

        ''' <summary>The block with Cell1 and Cell2 as opposite corners, in either order.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Cell2 As Object) As Range
            Get
                Dim a As Range = Cell1
                Dim b As Range = Cell2
                Return New Range(_sheet, Math.Min(a._top, b._top), Math.Min(a._left, b._left), Math.Max(a._bottom, b._bottom), Math.Max(a._right, b._right))
            End Get
        End Property

        ''' <summary>The value of the range's top-left cell (callers use it on single cells).</summary>
        Public Property Value As Object
            Get
                Return _sheet.GetValue(_top, _left)
            End Get
            Set(value As Object)
                _sheet.SetValue(_top, _left, value)
            End Set
        End Property

        ''' <summary>
        ''' Takes a 0-based 2-D array: element (i, j) goes to cell (Top + i, Left + j). Elements
        ''' outside the range are ignored, and cells outside the array are left as they are.
        ''' </summary>
        Public WriteOnly Property Value2 As Object
            Set(value As Object)
                Dim data As Array = value
                Dim rows As Integer = Math.Min(data.GetLength(0), _bottom - _top + 1)
                Dim columns As Integer = Math.Min(data.GetLength(1), _right - _left + 1)
                For i = 0 To rows - 1
                    For j = 0 To columns - 1
                        _sheet.SetValue(_top + i, _left + j, data.GetValue(i, j))
                    Next
                Next
            End Set
        End Property

        ''' <summary>The font of the range's top-left cell (callers use it on single cells).</summary>
        Public ReadOnly Property Font As Font
            Get
                Return New Font(_sheet, _top, _left)
            End Get
        End Property

        ''' <summary>
        ''' Fits the columns to their contents; callers use it on the whole sheet, so the HTML
        ''' table then sizes its columns to their contents instead of the default width.
        ''' </summary>
        Public Sub AutoFit()
            _sheet.ColumnsFitted = True
        End Sub

    End Class

    Public Class Font

        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _row As Integer
        Private ReadOnly _column As Integer

        Friend Sub New(sheet As Worksheet, row As Integer, column As Integer)
            _sheet = sheet
            _row = row
            _column = column
        End Sub

        Public Property Bold As Boolean
            Get
                Return _sheet.GetBold(_row, _column)
            End Get
            Set(value As Boolean)
                _sheet.SetBold(_row, _column, value)
            End Set
        End Property

    End Class

End Namespace
