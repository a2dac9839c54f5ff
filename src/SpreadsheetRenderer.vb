Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Turns a spreadsheet (the workbook the database keeps, an Office Open XML package) into an HTML
''' table for an export: the cells of its first sheet, row by row. Data that is no workbook is
''' read as text, one row per line and cells separated by tabs.
''' </summary>
Friend NotInheritable Class SpreadsheetRenderer

	Private Shared ReadOnly Main As XNamespace = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"

	Private Sub New()
	End Sub

	''' <summary>
	''' The HTML of a spreadsheet section: the opening of its table, which carries the id given and
	''' with showGrid its borders (a), and its rows with the closing of the table (b). The table
	''' keeps no pictures, so embedData changes nothing.
	''' </summary>
	Public Shared Function c(ByVal data As Byte(), ByVal showGrid As Boolean, ByVal embedData As Boolean, ByVal id As String) As RenderedSpreadsheet
		Dim body As New Text.StringBuilder()
		For Each row As IList(Of String) In ReadRows(data)
			body.Append("<tr>")
			For Each cell As String In row
				body.Append("<td>").Append(HtmlUtil.HtmlEncodeWithBreaks(cell, True)).Append("</td>")
			Next
			body.Append("</tr>")
		Next
		body.Append("</table>")
		Dim head As String = "<table class=""spreadsheet"" id=""" & HtmlUtil.g(id) & """" & If(showGrid, " border=""1""", String.Empty) & ">"
		Return New RenderedSpreadsheet(head, body.ToString())
	End Function

	''' <summary>The rows of the first sheet, each a list of cell texts from column A on.</summary>
	Private Shared Function ReadRows(ByVal data As Byte()) As IList(Of IList(Of String))
		Dim rows As New List(Of IList(Of String))()
		If data Is Nothing OrElse data.Length = 0 Then Return rows
		Try
			Using archive As New ZipArchive(New MemoryStream(data), ZipArchiveMode.Read)
				Dim sharedStrings As New List(Of String)()
				Dim sharedEntry As ZipArchiveEntry = archive.GetEntry("xl/sharedStrings.xml")
				If sharedEntry IsNot Nothing Then
					Using stream As Stream = sharedEntry.Open()
						For Each item As XElement In XDocument.Load(stream).Root.Elements(Main + "si")
							sharedStrings.Add(String.Concat(item.Descendants(Main + "t").Select(Function(t) t.Value)))
						Next
					End Using
				End If
				Dim sheet As ZipArchiveEntry = archive.Entries.Where(Function(entry) entry.FullName.StartsWith("xl/worksheets/", StringComparison.OrdinalIgnoreCase) AndAlso entry.FullName.EndsWith(".xml", StringComparison.OrdinalIgnoreCase)).OrderBy(Function(entry) entry.FullName, StringComparer.OrdinalIgnoreCase).FirstOrDefault()
				If sheet Is Nothing Then Return rows
				Using stream As Stream = sheet.Open()
					For Each row As XElement In XDocument.Load(stream).Descendants(Main + "row")
						Dim cells As New List(Of String)()
						For Each cell As XElement In row.Elements(Main + "c")
							Dim column As Integer = ColumnIndex(CStr(cell.Attribute("r")))
							While cells.Count < column
								cells.Add(String.Empty)
							End While
							cells.Add(CellText(cell, sharedStrings))
						Next
						rows.Add(cells)
					Next
				End Using
			End Using
		Catch ex As InvalidDataException
			rows.Clear()
			Using reader As New StringReader(Text.Encoding.UTF8.GetString(data))
				Dim line As String = reader.ReadLine()
				While line IsNot Nothing
					rows.Add(line.Split(ControlChars.Tab))
					line = reader.ReadLine()
				End While
			End Using
		End Try
		Return rows
	End Function

	Private Shared Function CellText(ByVal cell As XElement, ByVal sharedStrings As IList(Of String)) As String
		Dim value As String = CStr(cell.Element(Main + "v"))
		Select Case CStr(cell.Attribute("t"))
			Case "s"
				Dim index As Integer
				If Integer.TryParse(value, index) AndAlso index >= 0 AndAlso index < sharedStrings.Count Then Return sharedStrings(index)
				Return String.Empty
			Case "inlineStr"
				Return String.Concat(cell.Descendants(Main + "t").Select(Function(t) t.Value))
			Case Else
				Return If(value, String.Empty)
		End Select
	End Function

	''' <summary>The column of a cell reference, from 0 for A ("C7" gives 2); 0 when there is none.</summary>
	Private Shared Function ColumnIndex(ByVal reference As String) As Integer
		If String.IsNullOrEmpty(reference) Then Return 0
		Dim result As Integer = 0
		For Each ch As Char In reference.ToUpperInvariant()
			If ch < "A"c OrElse ch > "Z"c Then Exit For
			result = result * 26 + (AscW(ch) - AscW("A"c) + 1)
		Next
		Return Math.Max(0, result - 1)
	End Function

	''' <summary>A spreadsheet as HTML: the opening of its table (a) and the rest (b).</summary>
	Friend NotInheritable Class RenderedSpreadsheet
		Inherits RenderedHtml

		Public Sub New(ByVal head As String, ByVal body As String)
			MyBase.New(head, body)
		End Sub

	End Class

End Class
