Imports System.IO
Imports Tellenia

''' <summary>
''' The HTML page of an export of tasks (WriteHtml), built with the page parts of
''' TaskColumnFormatter.DocumentExport.vb.
''' </summary>
Partial Friend NotInheritable Class TaskColumnFormatter
	Inherits ColumnFormatterBase(Of TaskItem2)

	''' <summary>
	''' Writes the groups to the HTML page options.ad names: each group under its heading, a memo
	''' as its text, a spreadsheet as a table, and tasks as a table of the columns chosen, with the
	''' done mark, the notes and the attachments where options ask for them.
	''' </summary>
	Private Function WriteHtml(ByVal options As ExportOptions, ByVal data As ExportData) As Boolean
		Dim columns As List(Of TaskColumns.eColumns) = options.h.Select(Function(column) CType(column, TaskColumns.eColumns)).ToList()
		Using writer As StreamWriter = File.CreateText(options.ad)
			writer.WriteLine("<!DOCTYPE html>")
			writer.WriteLine("<html><head><meta charset=""utf-8"" />")
			writer.WriteLine("<title>" & HtmlUtil.g(If(options.p, options.o, Nothing)) & "</title>")
			writer.WriteLine("<style>" & Me.BuildPriorityStyles() & Me.BuildTypeStyles() & Me.BuildContextStyles() & Me.BuildStatusStyles() & Me.BuildContactStyles() & "</style>")
			writer.WriteLine("</head><body>")
			For index As Integer = 0 To data.a.Count - 1
				Dim group As ExportGroup = data.a(index)
				Me.WriteHeading(group.b, 1, writer)
				Select Case group.a
					Case eGroupType.Memo
						Me.WriteMemo(group, index, True, options.x, writer)
					Case eGroupType.Spreadsheet
						Me.WriteSpreadsheet(group, index, True, options.x, writer)
					Case eGroupType.Tasks
						Me.WriteTaskTable(options, columns, data, group, writer)
				End Select
			Next
			writer.WriteLine("</body></html>")
		End Using
		Return True
	End Function

	''' <summary>Writes a group's tasks as a table: one row per task in outline order.</summary>
	Private Sub WriteTaskTable(ByVal options As ExportOptions, ByVal columns As IList(Of TaskColumns.eColumns), ByVal data As ExportData, ByVal group As ExportGroup, ByVal writer As StreamWriter)
		writer.Write("<table class=""tasks""><tr>")
		If options.u Then writer.Write("<th></th>")
		For Each column As TaskColumns.eColumns In columns
			writer.Write("<th>" & HtmlUtil.g(DataModels.ModelColumns.d(column).DisplayName) & "</th>")
		Next
		If options.t Then writer.Write("<th>" & HtmlUtil.g(StringTable.a(8391)) & "</th>")
		If options.x Then writer.Write("<th>" & HtmlUtil.g(StringTable.a(12174)) & "</th>")
		writer.WriteLine("</tr>")

		For Each node As az In data.b.g(group.d)
			Dim task As TaskItem2 = node.Task
			writer.Write("<tr class=""p" & task.PriorityGuid.ToString() & """>")
			If options.u Then writer.Write("<td>" & If(task.Done, Me.GetCheckmarkText(eExportTextSizes.Medium), String.Empty) & "</td>")
			For cellIndex As Integer = 0 To columns.Count - 1
				Dim text As String = HtmlUtil.HtmlEncodeWithBreaks(ColumnRenderer.au(columns(cellIndex), task, Nothing).a, True)
				If cellIndex = 0 AndAlso group.f Then text = node.Address.a(1) & " " & text
				If columns(cellIndex) = TaskColumns.eColumns.Name AndAlso node.Depth > 0 Then
					writer.Write("<td style=""padding-left:" & (node.Depth * 16).ToString(Globalization.CultureInfo.InvariantCulture) & "px"">" & text & "</td>")
				Else
					writer.Write("<td>" & text & "</td>")
				End If
			Next
			If options.t Then writer.Write("<td>" & If(task.Note.IsComplete, MemoRenderer.a(task.Note.Data, True), String.Empty) & "</td>")
			If options.x Then writer.Write("<td>" & HtmlUtil.HtmlEncodeWithBreaks(Me.BuildAttachmentText(task.Guid, AttachmentKind.a), True) & "</td>")
			writer.WriteLine("</tr>")
		Next
		writer.WriteLine("</table>")
	End Sub

End Class
