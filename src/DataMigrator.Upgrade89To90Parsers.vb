' Parses compact filter strings into dictionaries, GUID lists, enum values, flags and dated
' categories, and builds row dictionaries from GUID lists. Composite values are split on
' FieldSeparator or ";" and then handed to smaller parsers: ParsePairs feeds key/value text,
' ParseGuidList wraps ParseGuids, TryParseKindAndSize uses ParseValueKind, and
' TryParseCategoryDate combines ParseCategory with IsDateCategory. BuildRows widens its ids and
' delegates to BuildRowsFromIds. Unrecognized enum keywords lead to a call to Logger.o and a
' default value rather than an exception, while malformed GUIDs, numbers or missing ";" parts
' throw.
Partial Friend NotInheritable Class DataMigrator
    Partial Private Class FilterKeys
#Region "Fields"


#End Region ' Fields

        ''' <summary>
        ''' Each FieldSeparator piece is cut at its first colon, so the value may itself contain
        ''' colons: "a:1:2" gives key "a" and value "1:2". Pieces without a colon are skipped, and
        ''' null or empty input gives an empty dictionary.
        ''' </summary>
        Private Shared Function ParsePairs(ByVal text As String) As Dictionary(Of String, String)
            Dim result As New Dictionary(Of String, String)

            If String.IsNullOrEmpty(text) Then Return result

            For Each pair As String In text.Split(FieldSeparator)

                Dim indexOfColon As Integer = pair.IndexOf(":"c)
                If indexOfColon = -1 Then
                    Logger.o("Parse error: Missing colon in filter value pair '" & pair, Nothing)
                    Continue For
                End If

                Dim key As String = pair.Substring(0, indexOfColon)
                ' Reusing text is harmless here because the Split result was already taken before
                ' the loop began.
                text = pair.Substring(indexOfColon + 1)

                ' The later duplicate wins, so "a:1" followed by "a:2" leaves a = "2".
                If result.ContainsKey(key) Then
                    Logger.o("Duplicate key '" & key, Nothing)
                    result.Remove(key)
                End If

                result.Add(key, text)
            Next ' pair

            Return result
        End Function

        ''' <summary>
        ''' The list keeps one entry per ";" part, in order, with Guid.Empty stored as Nothing. A
        ''' malformed part makes the Guid constructor throw FormatException.
        ''' </summary>
        Private Shared Function ParseGuids(ByVal text As String) As List(Of Guid?)
            If text Is Nothing Then Return New List(Of Guid?)

            Dim parts() As String = text.Split(";"c)
            Dim result As New List(Of Guid?)(parts.Length)

            ' Splitting "" yields one empty part, which the Guid constructor would reject, so
            ' empty text returns the empty list instead.
            If Not String.IsNullOrEmpty(text) Then
                For Each part As String In parts
                    Dim id As Guid = New Guid(part)
                    If id.Equals(Guid.Empty) Then
                        result.Add(Nothing)
                    Else
                        result.Add(id)
                    End If
                Next ' part
            End If

            Return result
        End Function

        ''' <summary>
        ''' The mode is always set. Null or empty text gives Replace2, the exact keywords "any" and
        ''' "none" give Prepend and Append, all with no list. Any other text gives Replace2 together
        ''' with the parsed ids.
        ''' </summary>
        Private Shared Function ParseGuidList(ByVal text As String, ByRef mode As GuidListMode) As IEnumerable(Of Guid)
            If String.IsNullOrEmpty(text) Then
                mode = GuidListMode.Replace2
                Return Nothing
            End If

            Dim value = text
            Select Case value
                Case "any"
                    mode = GuidListMode.Prepend
                    Return Nothing

                Case "none"
                    mode = GuidListMode.Append
                    Return Nothing

                Case Else
                    mode = GuidListMode.Replace2
            End Select ' value

            Return ListHelpers.Adapt(Of Guid?, Guid)(ParseGuids(text))
        End Function

        ''' <summary>
        ''' Calls Cast directly on ids, so ids must not be Nothing here. BuildRowsFromIds is the
        ''' overload that accepts Nothing.
        ''' </summary>
        Private Shared Function BuildRows(ByVal ids As IEnumerable(Of Guid), ByVal template As Dictionary(Of String, Object)) As List(Of Dictionary(Of String, Object))
            Return BuildRowsFromIds(ids.Cast(Of Guid?)(), template)
        End Function


        ''' <summary>
        ''' Every row starts as a copy of template. Key a(995) is set through the indexer and
        ''' overwrites any template value, while a(1595) uses Add and would throw if the template
        ''' already held it. Nothing in gives Nothing out, and an empty sequence gives an empty
        ''' list.
        ''' </summary>
        Private Shared Function BuildRowsFromIds(ByVal ids As IEnumerable(Of Guid?), ByVal template As Dictionary(Of String, Object)) As List(Of Dictionary(Of String, Object))
            If ids Is Nothing Then Return Nothing

            Dim result As New List(Of Dictionary(Of String, Object))
            For Each id As Guid? In ids
                ' Copying keeps template unchanged across iterations, so rows never see each
                ' other's ids.
                Dim row As New Dictionary(Of String, Object)(template)
                row.Item(StringTable.a(995)) = GuidFactory.g()
                row.Add(StringTable.a(1595), id)
                result.Add(row)
            Next ' id

            Return result
        End Function

        ''' <summary>
        ''' Any text other than the three keywords, null included, falls back to Plain, the same
        ''' result as "allocable".
        ''' </summary>
        Private Shared Function ParseValueKind(ByVal text As String) As DueKind
            Select Case text
                Case "allocable"
                    Return DueKind.Plain
                Case "unallocated"
                    Return DueKind.Relative
                Case "any"
                    Return DueKind.Absolute
            End Select ' text

            Logger.o("Parse error in combined allocable filter data", Nothing)
            Return DueKind.Plain
        End Function

        ''' <summary>
        ''' Expects "kind;size": "any;500" gives Absolute and 500. Empty text returns False with
        ''' kind Nothing and size 0. Text without ";" throws at parts(1), and a non-numeric size
        ''' throws from Long.Parse.
        ''' </summary>
        Private Shared Function TryParseKindAndSize(ByVal text As String, ByRef kind As DueKind, ByRef size As Long) As Boolean
            If String.IsNullOrEmpty(text) Then
                kind = Nothing
                size = 0
                Return False
            End If

            Dim parts() As String = text.Split(";"c)
            kind = ParseValueKind(parts(0))
            size = Long.Parse(parts(1))

            Return True
        End Function

        ''' <summary>
        ''' Only exact lowercase "true" or "false" match, so "True" and null both give Nothing.
        ''' </summary>
        Private Shared Function ParseOptionalBool(ByVal text As String) As Boolean?
            Select Case text
                Case "true"
                    Return True
                Case "false"
                    Return False
            End Select ' text

            Return Nothing
        End Function

        ''' <summary>
        ''' The result holds the category's integer value plus one, so it only makes sense where the
        ''' two enums' numeric orders line up.
        ''' </summary>
        Private Shared Function NextCategory(ByVal category As CategoryKind) As FilterOperator
            Return CType(CType(category, Integer) + 1, FilterOperator)
        End Function

        ''' <summary>
        ''' Unmatched text falls back to Unknown, the same result as "blank".
        ''' </summary>
        Private Shared Function ParseCategory(ByVal text As String) As CategoryKind
            Select Case text
                Case "blank"
                    Return CategoryKind.Unknown
                Case "no-value"
                    Return CategoryKind.Text
                Case "value"
                    Return CategoryKind.Number
                Case "less-than"
                    Return CategoryKind.[Boolean]
                Case "less-than-equal"
                    Return CategoryKind.[Date]
                Case "equals"
                    Return CategoryKind.Time
                Case "not-equal"
                    Return CategoryKind.Duration
                Case "more-than"
                    Return CategoryKind.Percent
                Case "more-than-equal"
                    Return CategoryKind.Symbol
                Case "today"
                    Return CategoryKind.Tag
                Case "within-calendar-week"
                    Return CategoryKind.Folder
                Case "older-than"
                    Return CategoryKind.Context
                Case "newer-than"
                    Return CategoryKind.Deadline
                Case "within"
                    Return CategoryKind.Recurrence
                Case StringTable.a(14441)
                    Return CategoryKind.Custom
            End Select ' text

            Logger.o("Parse error in combined date filter data", Nothing)
            Return CategoryKind.Unknown
        End Function

        Private Shared Function IsDateCategory(ByVal category As CategoryKind) As Boolean
            Select Case category
                Case CategoryKind.Deadline, CategoryKind.Recurrence, CategoryKind.Custom
                    Return True
            End Select ' category
            Return False
        End Function

        ''' <summary>
        ''' The date part is read only for categories that IsDateCategory accepts. "today" gives Tag
        ''' with dateValue Nothing and needs no second part. Empty text returns False and leaves
        ''' both ByRef values untouched.
        ''' </summary>
        Private Shared Function TryParseCategoryDate(ByVal text As String, ByRef category As CategoryKind, ByRef dateValue As Date?) As Boolean
            If String.IsNullOrEmpty(text) Then Return False

            Dim parts() As String = text.Split(";"c)
            category = ParseCategory(parts(0))

            If IsDateCategory(category) Then
                dateValue = DateHelper.ParseDayMonthYear(parts(1))
            Else
                dateValue = Nothing
            End If

            Return True
        End Function

        ''' <summary>
        ''' Differs from IsFlagValue only in accepting "deferred". Both checks are case-sensitive.
        ''' </summary>
        Private Shared Function IsSpecialValue(ByVal text As String) As Boolean
            Select Case text
                Case "completed", "cancelled", "deferred"
                    Return True
            End Select ' text

            Return False
        End Function

        Private Shared Function IsFlagValue(ByVal text As String) As Boolean
            Select Case text
                Case "completed", "cancelled"
                    Return True
            End Select ' text

            Return False
        End Function

    End Class 'FilterKeys
End Class 'DataMigrator
