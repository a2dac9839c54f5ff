' Fills in default label colors for three tables. Each table has a map from row id to color, which
' is applied only to rows whose color column still holds -1. SetColorLabels supplies the maps, and
' RecolorTable picks the rows to change and sends their ids and one-column updates together to
' schema.aw.
Partial Friend NotInheritable Class DataMigrator

    Private Class ColorLabelMigration

        Private Const PaletteColor1 As Integer = -8204926
        Private Const PaletteColor2 As Integer = -3276926
        Private Const PaletteColor3 As Integer = -1
        Private Const PaletteColor4 As Integer = -6401
        Private Const PaletteColor5 As Integer = -101
        Private Const PaletteColor6 As Integer = -3296126
        Private Const PaletteColor7 As Integer = -4921626
        Private Const PaletteColor8 As Integer = -6526
        Private Const PaletteColor9 As Integer = -3276926
        Private Const PaletteColor10 As Integer = -3308926
        Private Const PaletteColor11 As Integer = -126
        Private Const PaletteColor12 As Integer = -1381654
        Private Const PaletteColor13 As Integer = -1
        Private Const PaletteColor14 As Integer = -6526
        Private Const PaletteColor15 As Integer = -6566426
        Private Const PaletteColor16 As Integer = -1657626
        Private Const PaletteColor17 As Integer = -25726
        Private Const PaletteColor18 As Integer = -2368549

        Public Shared Sub SetColorLabels(ByVal schema As DatabaseSchema)
            ' Entries mapped to -1, such as id 3 here and id 1 in the third table, never cause a
            ' write, because RecolorTable skips targets equal to -1.
            RecolorTable(schema, StringTable.a(1624), New Dictionary(Of Integer, Integer) From {{1, PaletteColor1}, {2, PaletteColor9}, {3, -1}, {4, PaletteColor4}, {5, PaletteColor5}, {6, PaletteColor6}})
            RecolorTable(schema, StringTable.a(1495), New Dictionary(Of Integer, Integer) From {{1, PaletteColor7}, {2, PaletteColor8}, {3, PaletteColor9}, {4, PaletteColor10}, {5, PaletteColor11}, {6, PaletteColor12}})
            RecolorTable(schema, StringTable.a(1571), New Dictionary(Of Integer, Integer) From {{1, -1}, {2, PaletteColor8}, {3, PaletteColor15}, {4, PaletteColor16}, {5, PaletteColor17}, {6, PaletteColor18}})
        End Sub

        Private Shared Sub RecolorTable(ByVal schema As DatabaseSchema, ByVal tableName As String, ByVal colorMap As Dictionary(Of Integer, Integer))

            Dim rows As List(Of Dictionary(Of String, Object))

            rows = schema.bi(tableName, Nothing)

            Dim ids As New List(Of Integer)
            Dim updates As New List(Of Dictionary(Of String, Object))

            For Each row As Dictionary(Of String, Object) In rows
                Dim id As Integer = CInt(row(StringTable.a(7693)))
                Dim color As Integer = CInt(row(StringTable.a(1501)))

                ' Example: a row with id 2 and color -1 in the first table gets -3276926. A row
                ' with id 2 that already has another color, or an id missing from the map such as
                ' 7, is left untouched.
                If color = -1 AndAlso colorMap.ContainsKey(id) AndAlso colorMap(id) <> -1 Then
                    ids.Add(id)

                    updates.Add(New Dictionary(Of String, Object) From {{StringTable.a(1501), colorMap(id)}})
                End If
            Next

            schema.aw(tableName, updates, ids)

        End Sub

    End Class

End Class
