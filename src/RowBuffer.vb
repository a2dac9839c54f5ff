''' <summary>
''' Passes added rows on, but while held (pi) keeps them and passes them on later. b releases a
''' hold, pj passes on what is kept once no hold is left, and a passes on what is kept at once.
''' </summary>
Friend Class RowBuffer(Of TRow)

	Private ReadOnly _onRowsAdded As Action(Of IEnumerable(Of TRow))
	Private ReadOnly _onError As Action(Of Exception)
	Private ReadOnly _pending As New List(Of TRow)()
	Private _holdCount As Integer

	''' <summary>onRowsAdded receives the rows; onError, when given, receives what it throws.</summary>
	Public Sub New(ByVal onRowsAdded As Action(Of IEnumerable(Of TRow)), ByVal onError As Action(Of Exception))
		ArgumentGuard.c(onRowsAdded, StringTable.a(75006))
		Me._onRowsAdded = onRowsAdded
		Me._onError = onError
	End Sub

	''' <summary>True when rows are kept.</summary>
	Public ReadOnly Property ContainsAnySuspendedRows As Boolean
		Get
			Return 0 < Me._pending.Count
		End Get
	End Property

	''' <summary>Passes the rows on now, or keeps them while held.</summary>
	Public Sub bw(ByVal rows As IEnumerable(Of TRow))
		ArgumentGuard.c(rows, StringTable.a(52021))
		If 0 < Me._holdCount Then
			Me._pending.AddRange(rows)
		Else
			Me.Deliver(rows)
		End If
	End Sub

	''' <summary>Starts a hold; holds nest.</summary>
	Public Sub pi()
		Me._holdCount += 1
	End Sub

	''' <summary>Ends one hold. Kept rows stay kept until pj or a passes them on.</summary>
	Public Sub b()
		If 0 < Me._holdCount Then Me._holdCount -= 1
	End Sub

	''' <summary>Passes on the kept rows once no hold is left.</summary>
	Public Sub pj()
		If Me._holdCount = 0 Then Me.a()
	End Sub

	''' <summary>Passes on the kept rows now, even while held.</summary>
	Public Sub a()
		If Me._pending.Count = 0 Then Return
		Dim rows As List(Of TRow) = Me._pending.ToList()
		Me._pending.Clear()
		Me.Deliver(rows)
	End Sub

	Private Sub Deliver(ByVal rows As IEnumerable(Of TRow))
		If Me._onError Is Nothing Then
			Me._onRowsAdded.Invoke(rows)
			Return
		End If
		Try
			Me._onRowsAdded.Invoke(rows)
		Catch ex As Exception
			Me._onError.Invoke(ex)
		End Try
	End Sub

End Class

''' <summary>
''' Helpers of the data sets.
''' </summary>
Friend NotInheritable Class DataSetHelper

	Private Sub New()
	End Sub

	''' <summary>Adds the rows to the data set's tables, each to the table whose name the set gives for it.</summary>
	Public Shared Sub a(Of TKey, TRow)(ByVal dataSet As IDataSet(Of TKey, TRow), ByVal rows As IEnumerable(Of TRow))
		ArgumentGuard.c(dataSet, StringTable.a(7220))
		ArgumentGuard.c(rows, StringTable.a(52021))
		For Each group As IGrouping(Of String, TRow) In rows.GroupBy(Function(row As TRow) dataSet.cf(row))
			dataSet.Tables(group.Key).AddRange(group.ToList())
		Next
	End Sub

End Class
