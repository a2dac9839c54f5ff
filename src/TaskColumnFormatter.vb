' Sends task e-mails, renders template text for a task, and finds a free screen spot for a new
' note. Both render methods scan the template one character at a time. Text between an opening and
' a closing marker character becomes a token, and ColumnText for that token replaces it:
' BuildTextWithAttachments returns a string, BuildDocumentBytes builds an OpenXml rich-edit
' document. SendMail builds a MailMessage from address lists and stored attachment records and
' sends it over SMTP. The _stickyNotes list is shared by FindFreeLocation, which avoids existing
' notes, and ResetControlColors.
Imports System.Text
Imports Tellenia.Stdlw.Attachments

Partial Friend NotInheritable Class TaskColumnFormatter
	Inherits ColumnFormatterBase(Of TaskItem2)

	''' <summary>
	''' Read by ResetControlColors and FindFreeLocation; nothing in this class adds to it, so it
	''' must be filled before those run.
	''' </summary>
	Private _stickyNotes As List(Of NoteControl)

#Region " AllowItemDragging "

	''' <summary>
	''' The event's sender and value are ignored; the same work runs for any change.
	''' </summary>
	Private Sub ResetControlColors(ByVal pe As Object, ByVal e As ValueChangedEventArgs(Of Boolean))
		For Each fiv As NoteControl In Me._stickyNotes
			' Gives each note's ItemColorARGB its own current value, so the property setter runs
			' again for every note.
			fiv.ItemColorARGB = fiv.ItemColorARGB
		Next
	End Sub

#End Region


#Region " Get Empty Screen Location "

	''' <summary>
	''' Tries grid cells from the bottom-right cell of the primary screen's working area and returns
	''' the first cell that no note overlaps. The result has no value when every cell is taken or
	''' the area is smaller than one cell.
	''' </summary>
	Private Function FindFreeLocation(ByVal itemHeight As Integer) As Nullable(Of Point)
		Dim screenBounds As Rectangle = Screen.PrimaryScreen.Bounds
		Dim bounds As Rectangle = Screen.GetWorkingArea(screenBounds.Location)

		Dim elementWidth As Integer = 251
		Dim elementHeight As Integer = itemHeight + 10

		'Number of items
		Dim itemsX As Integer = CInt(bounds.Width \ elementWidth)
		Dim itemsY As Integer = CInt(bounds.Height \ elementHeight)

		' The leftover pixels become a margin on the left and top, so the grid sits flush with the
		' right and bottom edges. Example: width 1920, 1920 \ 251 = 7 columns, 1920 Mod 251 = 163,
		' so the first column starts 163 px in.
		Dim freeBorderX As Integer = CInt(bounds.Width Mod elementWidth)
		Dim freeBorderY As Integer = CInt(bounds.Height Mod elementHeight)

		Dim rects As New List(Of Rectangle)

		' Cells are added column by column, top to bottom, so reversing them puts the bottom cell
		' of the rightmost column first.
		For i As Integer = 1 To itemsX
			For j As Integer = 1 To itemsY
				Dim left As Integer = bounds.Left + freeBorderX + (i - 1) * elementWidth
				Dim top As Integer = bounds.Top + freeBorderY + (j - 1) * elementHeight

				Dim bnds As New Rectangle(left, top, elementWidth, elementHeight)
				rects.Add(bnds)
			Next j
		Next i

		rects.Reverse()

		For Each cell As Rectangle In rects
			' The test rectangle leaves out the cell's last 10 px on the right and bottom, so a
			' note lying only in that gap does not block the cell.
			Dim b1 As New Rectangle(cell.Left, cell.Top, cell.Width - 10, cell.Height - 10)

			Dim noCollisions As Boolean = True

			For Each tn As NoteControl In Me._stickyNotes
				Dim b2 As Rectangle = tn.Bounds

				If b2.IntersectsWith(b1) Then
					noCollisions = False
					Exit For
				End If
			Next

			If noCollisions Then
				Return New Point(cell.Left, cell.Top)
			End If
		Next

		Return Nothing
	End Function

#End Region

#Region " Send Mail "

	''' <summary>
	''' Returns True only when Send succeeds. A failed send returns False and either shows an error
	''' dialog or, when peakStartup is set, only logs. Exceptions raised while building the message
	''' are rethrown.
	''' </summary>
	Public Function SendMail(ByVal parent As Form, ByVal toList As List(Of NamedString), ByVal fromAddress As String, ByVal fromDisplayName As String, ByVal subject As String, ByVal bodyPlainText As String, ByVal bodyHTML As String, ByVal addAsInlineHTML As Boolean, ByVal smtpMailServer As String, ByVal smtpPort As Integer, Optional ByVal requiresAuthentication As Boolean = False, Optional ByVal emailPassword As String = "", Optional ByVal emailAccount As String = "", Optional ByVal enableSSL As Boolean = False, Optional ByVal bccList As List(Of NamedString) = Nothing, Optional ByVal peakStartup As Boolean = False, Optional ByVal attachementParentGuid As Guid? = Nothing) As Boolean

		' Matched by ListRefresher.c on the success path, the send-failure path and the outer
		' catch.
		ListRefresher.a(False)

		Dim streamList As New List(Of IO.Stream)

		Try
		Using mail As New Net.Mail.MailMessage

			With mail

				.From = New Net.Mail.MailAddress(fromAddress, fromDisplayName)

				'Recepients
				For Each em As NamedString In toList
					.To.Add(New Net.Mail.MailAddress(em.Value, em.Name))
				Next

				If Not (bccList Is Nothing) Then
					For Each em As NamedString In bccList
						.Bcc.Add(New Net.Mail.MailAddress(em.Value, em.Name))
					Next
				End If

				'Subject
				.Subject = subject.Replace(StringTable.a(985), StringTable.a(52852)).Replace(StringTable.a(17730), StringTable.a(52852))

				'Attach Body
				If addAsInlineHTML Then

					' Both branches send the plain text as the main body. Inline mode also adds
					' bodyHTML as an alternate view with the content type from the string table.
					.Body = bodyPlainText
					.IsBodyHtml = False

					Dim mimeType As New Net.Mime.ContentType(StringTable.a(39275))
					Dim alternate As Net.Mail.AlternateView = Net.Mail.AlternateView.CreateAlternateViewFromString(bodyHTML, mimeType)
					.AlternateViews.Add(alternate)
				Else
					.Body = bodyPlainText
					.IsBodyHtml = False
				End If

				'Attachments
				If attachementParentGuid.HasValue Then

					For Each att As Attachment3 In DataModels.ModelAttachments.Store.a(attachementParentGuid.Value)
						If att.Type = AttachmentType.File Then
							Try
								' Each attachment that fails to open is logged and skipped, and
								' the mail is still sent without it.
								Dim fs As New IO.FileStream(att.FilePath, IO.FileMode.Open, IO.FileAccess.Read)
								Dim fa As New Net.Mail.Attachment(fs, att.ShortFileName)
								.Attachments.Add(fa)
								' Each opened stream is kept so the Finally below can dispose it
								' after the send attempt, whether it succeeds or fails.
								streamList.Add(fs)
							Catch ex As NotSupportedException
								Logger.o(StringTable.a(39265), Nothing)
							Catch ex As IO.IOException
								Logger.o(StringTable.a(39265), Nothing)
							Catch ex As Security.SecurityException
								Logger.o(StringTable.a(39265), Nothing)
							Catch ex As UnauthorizedAccessException
								Logger.o(StringTable.a(39265), Nothing)
							Catch ex As ArgumentException
								Logger.o(StringTable.a(39265), Nothing)
							End Try

						ElseIf att.Type = AttachmentType.EmbeddedFile Then
							Try
								Dim stream As IO.Stream = DataModels.ModelAttachmentData.OpenData(att.AttachmentDataGuid.Value)
								Dim fa As New Net.Mail.Attachment(stream, att.ShortFileName)
								.Attachments.Add(fa)
								streamList.Add(stream)
							Catch ex As NotSupportedException
								Logger.o(StringTable.a(39265), Nothing)
							Catch ex As IO.IOException
								Logger.o(StringTable.a(39265), Nothing)
							Catch ex As Security.SecurityException
								Logger.o(StringTable.a(39265), Nothing)
							Catch ex As UnauthorizedAccessException
								Logger.o(StringTable.a(39265), Nothing)
							Catch ex As ArgumentException
								Logger.o(StringTable.a(39265), Nothing)
							End Try
						End If
					Next
				End If


			End With

			'Create Credentials
			Dim smtpCredentials As New Net.NetworkCredential
			With smtpCredentials
				.UserName = emailAccount
				.Password = emailPassword
			End With

			'Create SMTP Client
			Using smtp As New Net.Mail.SmtpClient
			With smtp
				.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
				.Host = smtpMailServer
				.Port = smtpPort
				.EnableSsl = enableSSL

				If mail.Attachments.Count > 0 Then
					' Attachments can make a send slow, so the timeout is raised to the largest
					' value allowed.
					.Timeout = Integer.MaxValue
				End If

				'Set Credentials
				If requiresAuthentication Then
					' Credentials are always built, but they are used only when authentication is
					' requested.
					.Credentials = smtpCredentials
				End If
			End With

			'Send
			Try
				smtp.Send(mail)
				ListRefresher.c()
				Return True
			Catch ex As Exception
				ListRefresher.c()

				If Not peakStartup Then
					MessageService.a(parent).ShowErrorWithDetails(StringTable.a(39300) & ex.ToString & StringTable.a(39343) & AppServices.FeatureManager.j(True, False) & StringTable.a(38914), StringTable.a(38959) & AppServices.FeatureManager.j(True, False) & StringTable.a(38949), Nothing)
				Else
					Logger.o(StringTable.a(39030), Nothing)
				End If

				Return False
			Finally
				' The Finally runs even after the Return statements above, so streams are closed
				' only after Send has used them.
				For Each item As IO.Stream In streamList
					item.Dispose()
				Next
			End Try
			End Using

		End Using
		Catch ex As Exception
			' Ends the refresh pairing for errors raised before Send, such as a bad address, then
			' passes the error to the caller.
			ListRefresher.c()
			Throw
		End Try

	End Function

#End Region

#Region " Render "

	''' <summary>
	''' Text outside markers is copied as is. An opener without a matching closer, or a closer
	''' without an opener, stays in the output as literal text.
	''' </summary>
	Public Function BuildTextWithAttachments(ByVal taskGuid As Guid, ByVal templateText As String, ByVal markerOpen As String, ByVal markerClose As String, Optional ByVal peakStartup As Boolean = False) As String
		Dim task As TaskItem2 = DataModels.ModelTasks.GetById(taskGuid)

		Dim sb As New StringBuilder

		Dim isMarkerOpen As Boolean = False
		Dim s As String = ""

		Dim start As Integer

		For i As Integer = 0 To templateText.Length - 1

			' A second opener before a closer flushes the pending text, including the earlier
			' opener, and restarts the token from here.
			If CStr(templateText(i)) = StringTable.a(1023) Then
				start = i
				isMarkerOpen = True

				sb.Append(s)
				s = ""
			End If

			s &= CStr(templateText(i))

			If CStr(templateText(i)) = StringTable.a(1021) Then
				If isMarkerOpen Then
					isMarkerOpen = False
					s = ""

					' Mid is 1-based, so start + 2 and length i - start - 1 take the characters
					' strictly between the markers. Example: opener at 3, closer at 8 gives
					' Mid(text, 5, 4), which is the 0-based characters 4 to 7.
					sb.Append(Me.ColumnText(task, Mid(templateText, start + 2, i - start - 1), markerOpen, markerClose, peakStartup))
				End If
			End If
		Next
		' Flushes the text after the last closer, or an unclosed token.
		sb.Append(s)

		Dim r As String = sb.ToString

		' These replacements run on the whole result, column text included.
		r = r.Replace(StringTable.a(985), "")

		Return r.Replace(StringTable.a(17730), StringTable.a(17743))

	End Function

#End Region


#Region " Render Body For Document "

	Public Function BuildDocumentBytes(ByVal taskGuid As Guid, ByVal templateText As String, ByVal markerOpen As String, ByVal markerClose As String, Optional ByVal peakStartup As Boolean = False) As Byte()
		Dim task As TaskItem2 = DataModels.ModelTasks.GetById(taskGuid)

		Dim server As New NoteEditor

		' EndUpdate is in the Finally so the editor leaves update mode even if building the
		' document throws.
		server.BeginUpdate()

		Try
			server.CreateNewDocument(False)
			NotesHelper.p(server)

			Dim isMarkerOpen As Boolean = False
			Dim s As String = ""

			Dim start As Integer

			For i As Integer = 0 To templateText.Length - 1

				If CStr(templateText(i)) = StringTable.a(1023) Then
					start = i
					isMarkerOpen = True

					server.n(s)
					s = ""
				End If

				s &= CStr(templateText(i))

				If CStr(templateText(i)) = StringTable.a(1021) Then
					If isMarkerOpen Then
						isMarkerOpen = False
						s = ""

						Dim w As String = Mid(templateText, start + 2, i - start - 1)
						' The comparison uses upper case, so these tokens match in any letter
						' case.
						Select Case w.ToUpper
							Case StringTable.a(8846), StringTable.a(39067), StringTable.a(8832), StringTable.a(8886), StringTable.a(39062), StringTable.a(39055)
								' Note content is merged in as OpenXml only when the note is
								' complete and has data; otherwise a fixed string from the string
								' table is written instead.
								If task.Note.IsComplete AndAlso task.Note.HasData Then
									Using memStream As New IO.MemoryStream(task.Note.Data)
										server.Document.AppendDocumentContent(memStream, DevExpress.XtraRichEdit.DocumentFormat.OpenXml)
									End Using
								Else
									server.n(StringTable.a(39045))
								End If
								If DataModels.ModelAttachments.HasAttachments(task.Guid) Then
									server.m(StringTable.a(60086) & Me.DescribeAttachments(task))
								End If
								' Skips the generic ColumnText output below, since this token has
								' already been rendered.
								Continue For

							Case Else
						End Select

						server.m(Me.ColumnText(task, w, markerOpen, markerClose, peakStartup))
					End If
				End If
			Next

			' Trailing text goes straight into the document, not through server.n.
			server.Document.AppendText(s)
		Finally
			server.EndUpdate()
		End Try

		Return server.OpenXmlBytes

	End Function

	''' <summary>
	''' File and embedded-file attachments add nothing, so a task with only those gets an empty
	''' string. Other attachment types are logged and skipped.
	''' </summary>
	Private Function DescribeAttachments(ByVal task As TaskItem2) As String

		Dim s As String = String.Empty

		For Each att As Attachment3 In DataModels.ModelAttachments.Store.a(task.Guid)
			Select Case att.Type
				Case AttachmentType.Email
					s &= StringTable.a(39088) & att.Email & StringTable.a(17743)

				Case AttachmentType.Folder
					s &= StringTable.a(39087) & att.FolderPath & StringTable.a(17743)

				Case AttachmentType.Url
					' A blank or whitespace-only name falls back to the form that shows only the
					' URL.
					If String.IsNullOrEmpty(att.Name) OrElse att.Name.Trim = "" Then
						s &= StringTable.a(39134) & att.Url & StringTable.a(17743)
					Else
						s &= StringTable.a(53588) & att.Name & StringTable.a(39131) & att.Url & StringTable.a(17743)
					End If

				Case AttachmentType.File, AttachmentType.EmbeddedFile

				Case Else
					Logger.o(StringTable.a(59293), Nothing)
			End Select
		Next

		' Left removes the last two characters of the text, then the header string is put in
		' front. This step is skipped when the text is empty.
		If s <> String.Empty Then
			s = Left(s, s.Length - 2)
			s = StringTable.a(39124) & s
		End If

		Return s

	End Function

#End Region

End Class
