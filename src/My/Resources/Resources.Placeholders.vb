Namespace My.Resources

	''' <summary>
	''' The resources that the program's files use and the resource file does not hold. Missing art is a
	''' blank placeholder of the size in its name; texts are in their plainest working form; the English
	''' spelling dictionary is the one of Debian's hunspell-en-us, which the build embeds.
	''' </summary>
	Partial Friend Module Resources

		'''<summary>Returns a blank, transparent square image of the given size.</summary>
		Private Function Placeholder(ByVal size As Integer) As System.Drawing.Bitmap
			' Builds a new square bitmap of size by size pixels on every call. A Bitmap made this
			' way has the 32 bits per pixel ARGB format with every pixel zero, so it is fully
			' transparent. Nothing is cached, so two reads of one property give two separate
			' images. Only 16, 32 and 48 are passed in this module.
			Return New System.Drawing.Bitmap(size, size)
		End Function

		''' <summary>
		''' Every image property in this module returns Placeholder with the size written in its
		''' name, here 32. Each call makes a new Bitmap, so the caller owns the returned image and
		''' is the one to dispose it.
		''' </summary>
		Friend ReadOnly Property AddAttachment_32() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		''' <summary>
		''' A 16 gives a 16 by 16 image of 256 transparent pixels.
		''' </summary>
		Friend ReadOnly Property AddDocument2_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		''' <summary>
		''' A 48 gives a 48 by 48 image of 2,304 transparent pixels, nine times the pixels of a 16
		''' image.
		''' </summary>
		Friend ReadOnly Property AddDocument3_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property AddEmail_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property AddFolder_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Add_Document_2_16_Shortcut() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Add_Folder_Green_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Add_WWW_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property All_Fields_Layout_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Basic_Fields_Layout_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		''' <summary>
		''' The image carries no art for what its name shows; every 48 property returns the same
		''' kind of blank square.
		''' </summary>
		Friend ReadOnly Property BatchAdd_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Bold_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Bullets_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Bullets_Numbered_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Calendar1Month_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property CalendarBlank_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property CenterText_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Clock_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		''' <summary>
		''' The size does not have to be the last part of the name. Clock_32_Shadowed carries 32 in
		''' the middle and gets a 32 by 32 image.
		''' </summary>
		Friend ReadOnly Property Clock_32_Shadowed() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		Friend ReadOnly Property Colors_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Context_Shadow_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Copy_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		''' <summary>
		''' Here too the size, 16, comes before the trailing parts of the name, and those parts do
		''' not change the image.
		''' </summary>
		Friend ReadOnly Property Credit_Cards_16_n_p() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Cut_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property DateAndTime_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Date_Preset_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property DeleteAttachment_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property DeleteAttachment_32() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		Friend ReadOnly Property Delete_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Delete_Context_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Delete_Priority_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Delete_Status_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Delete_Type_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Delete_User_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Documents_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property EditPlain_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Eraser_Pink_16_n_p() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property FillColorRainbow_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Filter_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		''' <summary>
		''' Filter_16_No gets the same 16 by 16 blank image as Filter_16, so nothing in the returned
		''' images tells the two apart.
		''' </summary>
		Friend ReadOnly Property Filter_16_No() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Filter_32() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		''' <summary>
		''' Filter_32 and Filter_32_Gray likewise return identical blank 32 by 32 images.
		''' </summary>
		Friend ReadOnly Property Filter_32_Gray() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		Friend ReadOnly Property Filter_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Filter_Add_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Filter_Edit_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property FolderClosedMultiple_32() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		Friend ReadOnly Property Folder_Closed_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Folder_Closed_Flat_32_h_p() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		Friend ReadOnly Property Folder_Hierarchy_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Folder_Hierarchy_32() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		Friend ReadOnly Property Folders_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Font_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Green_Arrow_Down_16_n_p() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Hourglass_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Hyperlink_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Indent_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Italic_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Label_48_Shadow() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property LeftAlignText_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Mail_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Minus_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property MoveDownSmooth_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property MoveUpSmooth_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Multi_Level_Numbered_List_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property OpenFileOrFolder_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property OpenFileOrFolder_32() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		Friend ReadOnly Property Outdent_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Paste_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Picture_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Plus_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Printer_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property RadioUnaliased_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Redo_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property RightAlignText_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		''' <summary>
		''' STDL_48_Shaddow gets a 48 by 48 image from the 48 in its name.
		''' </summary>
		Friend ReadOnly Property STDL_48_Shaddow() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property SaveGreen_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Search_16_n_p() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property SpellChecker_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Strikeout_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Sync_Profile_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property Task_Done_Complete_32() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		Friend ReadOnly Property Task_Set_Undone_32() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		Friend ReadOnly Property Time_Preset_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Underline_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Undo_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Unlocked_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Unlocked_48() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		Friend ReadOnly Property ViewDetails_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property ViewIcons_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property ViewIcons_32() As System.Drawing.Bitmap
			Get
				Return Placeholder(32)
			End Get
		End Property

		Friend ReadOnly Property WWW_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		Friend ReadOnly Property Wrench_16() As System.Drawing.Bitmap
			Get
				Return Placeholder(16)
			End Get
		End Property

		''' <summary>
		''' sync_basic_diagram has no size in its name, yet it returns a 48 by 48 image like the
		''' properties named with 48.
		''' </summary>
		Friend ReadOnly Property sync_basic_diagram() As System.Drawing.Bitmap
			Get
				Return Placeholder(48)
			End Get
		End Property

		'''<summary>The HTML of a done task's checkmark at this text size.</summary>
		Friend ReadOnly Property strHTMLExport_CheckmarkExtraLarge() As String
			Get
				' Each checkmark property returns one span, and the spans differ only in the CSS
				' font-size keyword. The doubled quotes in the Visual Basic literal become single
				' quote marks in the string. The mapping is ExtraLarge to x-large,
				' LargeAndVeryLarge to large, Medium to medium, Small to small and VerySmall to
				' x-small.
				Return "<span style=""font-size:x-large"">&#10003;</span>"
			End Get
		End Property

		'''<summary>The HTML of a done task's checkmark at this text size.</summary>
		Friend ReadOnly Property strHTMLExport_CheckmarkLargeAndVeryLarge() As String
			Get
				' This one property, whose name covers two sizes, gives the keyword large for
				' both.
				Return "<span style=""font-size:large"">&#10003;</span>"
			End Get
		End Property

		'''<summary>The HTML of a done task's checkmark at this text size.</summary>
		Friend ReadOnly Property strHTMLExport_CheckmarkMedium() As String
			Get
				' The keyword medium is the middle of the five sizes used here.
				Return "<span style=""font-size:medium"">&#10003;</span>"
			End Get
		End Property

		'''<summary>The HTML of a done task's checkmark at this text size.</summary>
		Friend ReadOnly Property strHTMLExport_CheckmarkSmall() As String
			Get
				' The keyword small sits one step below medium.
				Return "<span style=""font-size:small"">&#10003;</span>"
			End Get
		End Property

		'''<summary>The HTML of a done task's checkmark at this text size.</summary>
		Friend ReadOnly Property strHTMLExport_CheckmarkVerySmall() As String
			Get
				' The keyword x-small is the smallest of the five.
				Return "<span style=""font-size:x-small"">&#10003;</span>"
			End Get
		End Property

		'''<summary>The query that reads the EnumerationTableValues table of an imported database.</summary>
		Friend ReadOnly Property sqlIEnumerationTableValues() As String
			Get
				' Each query reads every column of one table with SELECT *. The square brackets
				' quote the table name for the Jet OLE DB provider named in Msg.Field. The caller
				' then picks the columns it needs from the result by name.
				Return "SELECT * FROM [EnumerationTableValues]"
			End Get
		End Property

		'''<summary>The query that reads the Contexts table of an imported database.</summary>
		Friend ReadOnly Property sqlTableContexts() As String
			Get
				' Same form as the query above, for the Contexts table.
				Return "SELECT * FROM [Contexts]"
			End Get
		End Property

		'''<summary>The query that reads the Projects table of an imported database.</summary>
		Friend ReadOnly Property sqlTableProjects() As String
			Get
				' Same form, for the Projects table.
				Return "SELECT * FROM [Projects]"
			End Get
		End Property

		'''<summary>The query that reads the ToDoList table of an imported database.</summary>
		Friend ReadOnly Property sqlTableToDoList() As String
			Get
				Return "SELECT * FROM [ToDoList]"
			End Get
		End Property

		'''<summary>The affix rules of the English (United States) spelling dictionary: en_US.aff of Debian's hunspell-en-us.</summary>
		Friend ReadOnly Property spelling_dictionary_en_US_aff() As Byte()
			Get
				' Each call reads the whole embedded file again and returns a new array, so a
				' caller that needs the bytes more than once can keep the array.
				Return EmbeddedFile("en_US.aff")
			End Get
		End Property

		'''<summary>The word list of the English (United States) spelling dictionary: en_US.dic of Debian's hunspell-en-us.</summary>
		Friend ReadOnly Property spelling_dictionary_en_US_dic() As Byte()
			Get
				' Same reading as the affix file, under the name en_US.dic.
				Return EmbeddedFile("en_US.dic")
			End Get
		End Property

		'''<summary>The bytes of a file the build embeds in the program under the name (src/App.vbproj).</summary>
		Private Function EmbeddedFile(ByVal name As String) As Byte()
			' The lookup uses the exact manifest resource name given. When no resource has that
			' name, GetManifestResourceStream returns Nothing and the CopyTo below throws
			' NullReferenceException. The Using block disposes both streams on the way out,
			' including when CopyTo throws.
			Using stream As IO.Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(name), copy As New IO.MemoryStream()
				' CopyTo reads from the stream's current position to its end. A newly opened
				' manifest stream starts at 0, so the whole file is copied.
				stream.CopyTo(copy)
				' ToArray copies out exactly the bytes written, however large the MemoryStream's
				' buffer grew. The array stays valid after the stream is disposed.
				Return copy.ToArray()
			End Using
		End Function

	End Module

End Namespace
