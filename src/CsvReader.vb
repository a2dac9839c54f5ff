Option Strict On

Imports Microsoft.VisualBasic.FileIO

Imports System.IO
Imports System.Text

#Region "Text lexin"
''' Text lexin is used only for import tags.
Friend Class CsvReader

#Region "Methods"

    ''' <summary>
    ''' Function that uses the TextFieldParser of Microsoft to parse values from text file.
    ''' It returns all tok.
    ''' </summary>
    ''' <param name="strFilePath">The pathof the text file.</param>
    ''' <param name="strDelim">Array of delimeters.</param>
    ''' <param name="bIgnoreNotification">Ignores the asking for notifications.</param>
    ''' <param name="rowLimit">The upper limit of toks to import. Default is all (0 is for all)</param>
    Public Shared Function ReadCsvRecords(
        ByVal oCaller As WizardFormBase,
        ByVal strFilePath As String,
        ByVal strDelim() As String,
        ByVal bHasDelimEnclosedInQuotes As Boolean,
        ByVal strCommentToken() As String,
        ByVal bIgnoreNotification As Boolean,
        Optional ByVal rowLimit As Integer = 0,
        Optional ByVal encodingName As String = "Default") As List(Of List(Of String))

#Region "Parameters checking"
        ' An empty path or an empty delimiter list returns Nothing before the file is opened, and
        ' the user is not told.
        If String.IsNullOrEmpty(strFilePath) Then Return Nothing
        If strDelim Is Nothing Then Return Nothing
        If strDelim.Length = 0 Then Return Nothing

#End Region

        ' Holds one inner list per row read, with that row's fields in file order.
        Dim v As New List(Of List(Of String))
        Dim strFields() As String
        Dim strField As String

#Region "Treatment of missing columns in respect to the source, this appears in situations of contributors that did not have the header"
        'When columns are missing for given toks then flag
        Dim ErrorListMissingProjectField As Integer = 0
#End Region
        ' Counts every attempt to read a row, including rows that fail to parse, so malformed rows
        ' also use up rowLimit.
        Dim tok As Integer = 0                     'variable to monitor number of imported toks
        ' Only the four exception types caught below turn into a Nothing result; any other
        ' exception reaches the caller.
        Try
            'Read all line of source file
            Using MyReader As New TextFieldParser(strFilePath, _
                                                   GetEncoding(encodingName))
                'set a TextReader that reads the file passed to the function 
                MyReader.TextFieldType = FieldType.Delimited        'Delimited is the Standard TextFile
                MyReader.Delimiters = strDelim              'define specific delimiter (that was passed to function) in the TextParser class 
                MyReader.HasFieldsEnclosedInQuotes = bHasDelimEnclosedInQuotes 'There is may be delimiter enclosed within Quotes.
                MyReader.CommentTokens = strCommentToken  'Codes for Commented lines

                While Not MyReader.EndOfData
                    'while file incomplete read all line of source TExt file
                    Try
                        ' The count goes up before the limit test, so with rowLimit 3 the fourth
                        ' pass exits without reading anything.
                        tok = tok + 1

                        ' Zero or a negative rowLimit means no limit.
                        If rowLimit > 0 AndAlso tok > rowLimit Then
                            Exit While
                        End If

                        strFields = MyReader.ReadFields()
                        Dim lr As New List(Of String)
                        For Each strField In strFields
                            lr.Add(strField)
                        Next
                        v.Add(lr)

                    Catch er As MalformedLineException   'if in source file the toks are incorrect 
                        ' A malformed row is counted and skipped, and reading goes on with the
                        ' next row, so one bad row does not stop the import.
                        ErrorListMissingProjectField = ErrorListMissingProjectField + 1    'Flag for number of missing toks in the file
                    Catch InvOp As InvalidOperationException
                        ' Counted and skipped like a malformed row.
                        ErrorListMissingProjectField = ErrorListMissingProjectField + 1
                    End Try
                End While
            End Using

            'Display the count of toks that could not be read
            If ErrorListMissingProjectField > 0 AndAlso Not bIgnoreNotification Then MessageService.a(oCaller).i(ErrorListMissingProjectField & StringTable.a(287792), Nothing)

            ' The rows that were read are returned even when some failed, so every row failing
            ' gives an empty list, not Nothing.
            Return v

        Catch ae As ArgumentException
            ' This is the only failure that is also logged, and the log entry is written even when
            ' notifications are suppressed.
            Logger.o(StringTable.a(287837), Nothing)
            If Not bIgnoreNotification Then MessageService.a(oCaller).ShowErrorWithDetails(AppServices.FeatureManager.j(True, False) & StringTable.a(287871), strFilePath, Nothing)
            Return Nothing
        Catch ue As UnauthorizedAccessException
            ' Access denial and a security exception show the same message.
            If Not bIgnoreNotification Then MessageService.a(oCaller).ShowErrorWithDetails(AppServices.FeatureManager.j(True, False) & StringTable.a(287855), strFilePath, Nothing)
            Return Nothing
        Catch s As Security.SecurityException
            If Not bIgnoreNotification Then MessageService.a(oCaller).ShowErrorWithDetails(AppServices.FeatureManager.j(True, False) & StringTable.a(287855), strFilePath, Nothing)
            Return Nothing
        Catch fnf As FileNotFoundException
            If Not bIgnoreNotification Then MessageService.a(oCaller).ShowErrorWithDetails(StringTable.a(287977), strFilePath, Nothing)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the encoding using the encoding page stored in the preferences.
    ''' </summary>
    ''' <param name="encodingName">The encoding page stored in preferences.</param>
    ''' <returns>The encoding used to read the file.</returns>
    Private Shared Function GetEncoding(encodingName As String) As Encoding
        Try
            ' Names are compared upper-cased. A Nothing name makes ToUpper throw, and the catch
            ' below turns that into Encoding.Default.
            Select Case encodingName.ToUpper
                Case StringTable.a(288529)
                    Return System.Text.Encoding.Default
                Case StringTable.a(207121)
                    Return System.Text.Encoding.ASCII
                Case StringTable.a(288521)
                    Return System.Text.Encoding.BigEndianUnicode
                Case StringTable.a(207152)
                    Return System.Text.Encoding.UTF7
                Case StringTable.a(207157)
                    Return System.Text.Encoding.UTF8
                Case StringTable.a(207150)
                    Return System.Text.Encoding.UTF32
                Case StringTable.a(288566)
                    Return System.Text.Encoding.Unicode
                Case Else
                    ' Any other name must start with a numeric code page followed by the
                    ' separator, and only the text before the first separator is parsed: "1252",
                    ' the separator, then a description gives code page 1252. A missing separator
                    ' (IndexOf gives -1, so Left gets a negative length), a non-numeric prefix or
                    ' an unknown code page all throw and fall to the catch.
                    Dim ce As Integer = CInt(Left(encodingName, encodingName.IndexOf(StringTable.a(52852))))
                    Return System.Text.Encoding.GetEncoding(ce)
            End Select
        Catch ex As Exception
            ' Every failure is logged with the requested name and falls back to Encoding.Default,
            ' so a bad preference never stops the file from being read.
            Logger.o(StringTable.a(288558) & encodingName, Nothing)
            Return System.Text.Encoding.Default
        End Try
    End Function

#End Region

End Class
#End Region
