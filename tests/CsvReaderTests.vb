Imports System.IO

''' <summary>
''' Importing a CSV file reads a quoted field as one field: a delimiter, a line break or a doubled
''' quote inside the quotes belongs to the field.
''' </summary>
Public Class CsvReaderTests

	<Fact>
	Public Sub QuotedFieldsKeepTheirDelimitersLineBreaksAndQuotes()
		Dim csvPath As String = Path.Combine(Path.GetTempPath(), "csv-" & Guid.NewGuid().ToString("N") & ".csv")
		Try
			File.WriteAllText(csvPath, "Name,Notes" & vbCrLf & """Buy milk, eggs"",""Say """"hi""""" & vbCrLf & "to Ann""" & vbCrLf & "Plain,last" & vbCrLf)
			Dim rows As List(Of List(Of String)) = CsvReader.ReadCsvRecords(Nothing, csvPath, New String() {","}, True, Nothing, True)
			Xunit.Assert.Equal(3, rows.Count)
			Xunit.Assert.Equal(New String() {"Buy milk, eggs", "Say ""hi""" & vbCrLf & "to Ann"}, rows(1).ToArray())
			Xunit.Assert.Equal(New String() {"Plain", "last"}, rows(2).ToArray())
		Finally
			If File.Exists(csvPath) Then File.Delete(csvPath)
		End Try
	End Sub

End Class
