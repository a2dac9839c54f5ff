''' <summary>
''' Counts per key follow the rows of a table through a chain of keyed decorators.
''' </summary>
Public Class KeyedCountTests

	<Fact>
	Public Sub KeyCountsFollowAddsAndRemovesThroughTheChain()
		Dim source As New SuspensionTests.FakeTable()
		' Rows are grouped by their first character, so "apple" and "avocado" count under 'a' and
		' "banana" under 'b'.
		Dim counts As New GroupCountView(Of Integer, String, Char)(source, Function(row As String) row(0))
		Dim outer As New KeyedObservableDecorator(Of Char)(New KeyedObservableDecorator(Of Char)(counts))
		Dim deltas As New List(Of String)()
		AddHandler outer.b, Sub(sender As Object, e As DictionaryEventArgs(Of Char))
								For Each entry As KeyValuePair(Of Char, CountChangedEventArgs) In e._entries
									deltas.Add(entry.Key & entry.Value.Delta)
								Next
							End Sub
		' Three rows come in, then row 1 goes from "apple" to Nothing, giving deltas a+1, a+1,
		' b+1, a-1.
		source.Change(1, Nothing, "apple")
		source.Change(2, Nothing, "avocado")
		source.Change(3, Nothing, "banana")
		source.Change(1, "apple", Nothing)
		Xunit.Assert.Equal(1, outer("a"c))
		Xunit.Assert.Equal(1, outer("b"c))
		Xunit.Assert.Equal(2, outer.Sum)
		' Each change reaches the outer decorator as its own report, in the order the changes were
		' made.
		Xunit.Assert.Equal(New String() {"a1", "a1", "b1", "a-1"}, deltas.ToArray())
	End Sub

	<Fact>
	Public Sub ChangesOfOneBatchAreReportedOncePerKey()
		Dim source As New SuspensionTests.FakeTable()
		Dim counts As New GroupCountView(Of Integer, String, Char)(source, Function(row As String) row(0))
		Dim reports As New List(Of Integer)()
		AddHandler counts.b, Sub(sender As Object, e As DictionaryEventArgs(Of Char)) reports.Add(e._entries("a"c).Delta)
		' Both rows of this one ChangeAll batch fall under 'a', so the handler gets a single
		' report with delta 2, not two reports of 1.
		source.ChangeAll({New RowChange(Of Integer, String)(Nothing, "apple", source, 1), New RowChange(Of Integer, String)(Nothing, "avocado", source, 2)})
		Xunit.Assert.Equal(New Integer() {2}, reports.ToArray())
	End Sub

End Class
