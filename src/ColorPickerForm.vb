''' <summary>
''' Shows a modal grid of fixed color swatches and reports the chosen color through SelectedColor.
''' ShowColorPicker rebuilds one picture box per entry of the shared ColorList, lays them out in a
''' 16-column table, preselects the swatch whose ARGB value matches the given color, and then shows
''' the dialog. Mouse clicks, the wheel and the arrow keys all go through SetColor, which keeps the
''' selected index in CurrentSelected, the selected box in CurrentHover and the picked color in
''' gColorSelected. Keyboard and wheel input only work while txtLordOfTheFocuses has focus, and that
''' focus decides whether the selected swatch draws a focus rectangle. A left click released over a
''' swatch, or OK from the system color dialog, closes the form with OK.
''' </summary>
Friend Class ColorPickerForm
    Inherits OptionsFormBase

#Region "Constructor"
    ''' <summary>Initializes a new instance of the ColorPickerForm class.</summary>
    Public Sub New()
        MyBase.New()
        ' The list is created before InitializeComponent so it exists before any swatch is built;
        ' its capacity matches the SwatchCount boxes made per load.
        Me.PictureBoxes = New List(Of PictureBox)(SwatchCount)
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "ColorList"
    ''' <summary>
    ''' Shared by every instance of the form, so the palette is built once, on first access, and
    ''' reused afterwards.
    ''' </summary>
    Private Shared _ColorList As List(Of Color) = Nothing
    Private Shared ReadOnly Property ColorList As List(Of Color)
        Get
            ' The palette holds 64 entries, which is SwatchCount; the keyboard and wheel bounds
            ' rely on that count, so adding or removing colors means changing SwatchCount too.
            If _ColorList Is Nothing Then
                Dim tmpColorList As New List(Of Color)
                tmpColorList.Add(Color.FromArgb(255, 255, 130))
                tmpColorList.Add(Color.FromArgb(255, 255, 155))
                tmpColorList.Add(Color.FromArgb(255, 255, 205))
                tmpColorList.Add(Color.FromArgb(255, 255, 230))
                tmpColorList.Add(Color.FromArgb(230, 230, 130))
                tmpColorList.Add(Color.FromArgb(230, 230, 155))
                tmpColorList.Add(Color.FromArgb(230, 230, 180))
                tmpColorList.Add(Color.FromArgb(230, 230, 205))
                tmpColorList.Add(Color.FromArgb(230, 255, 130))
                tmpColorList.Add(Color.FromArgb(230, 255, 155))
                tmpColorList.Add(Color.FromArgb(230, 255, 180))
                tmpColorList.Add(Color.FromArgb(230, 255, 205))
                tmpColorList.Add(Color.FromArgb(255, 230, 130))
                tmpColorList.Add(Color.FromArgb(255, 230, 180))
                tmpColorList.Add(Color.FromArgb(255, 230, 205))
                tmpColorList.Add(Color.FromArgb(255, 230, 230))
                tmpColorList.Add(Color.FromArgb(255, 205, 130))
                tmpColorList.Add(Color.White)
                tmpColorList.Add(Color.FromArgb(230, 155, 180))
                tmpColorList.Add(Color.FromArgb(230, 180, 155))
                tmpColorList.Add(Color.FromArgb(230, 180, 230))
                tmpColorList.Add(Color.FromArgb(255, 130, 205))
                tmpColorList.Add(Color.FromArgb(255, 155, 180))
                tmpColorList.Add(Color.FromArgb(230, 130, 180))
                tmpColorList.Add(Color.FromArgb(255, 130, 130))
                tmpColorList.Add(Color.FromArgb(255, 155, 130))
                tmpColorList.Add(Color.FromArgb(130, 255, 130))
                tmpColorList.Add(Color.FromArgb(155, 230, 130))
                tmpColorList.Add(Color.FromArgb(155, 230, 155))
                tmpColorList.Add(Color.FromArgb(180, 255, 130))
                tmpColorList.Add(Color.FromArgb(180, 255, 155))
                tmpColorList.Add(Color.FromArgb(205, 255, 130))
                tmpColorList.Add(Color.FromArgb(205, 255, 155))
                tmpColorList.Add(Color.FromArgb(205, 255, 180))
                tmpColorList.Add(Color.FromArgb(205, 230, 130))
                tmpColorList.Add(Color.FromArgb(205, 230, 155))
                tmpColorList.Add(Color.FromArgb(155, 255, 130))
                tmpColorList.Add(Color.FromArgb(130, 230, 130))
                tmpColorList.Add(Color.FromArgb(130, 230, 155))
                tmpColorList.Add(Color.FromArgb(155, 205, 130))
                tmpColorList.Add(Color.FromArgb(130, 180, 130))
                tmpColorList.Add(Color.FromArgb(130, 205, 130))
                tmpColorList.Add(Color.FromArgb(130, 130, 155))
                tmpColorList.Add(Color.FromArgb(130, 130, 205))
                tmpColorList.Add(Color.FromArgb(130, 130, 230))
                tmpColorList.Add(Color.FromArgb(130, 155, 255))
                tmpColorList.Add(Color.FromArgb(130, 180, 255))
                tmpColorList.Add(Color.FromArgb(155, 205, 205))
                tmpColorList.Add(Color.FromArgb(155, 205, 230))
                tmpColorList.Add(Color.FromArgb(180, 230, 205))
                tmpColorList.Add(Color.FromArgb(180, 230, 230))
                tmpColorList.Add(Color.FromArgb(205, 230, 180))
                tmpColorList.Add(Color.FromArgb(205, 230, 205))
                tmpColorList.Add(Color.FromArgb(255, 230, 255))
                tmpColorList.Add(Color.FromArgb(130, 255, 180))
                tmpColorList.Add(Color.FromArgb(155, 255, 155))
                tmpColorList.Add(Color.FromArgb(155, 255, 255))
                tmpColorList.Add(Color.FromArgb(180, 230, 130))
                tmpColorList.Add(Color.FromArgb(205, 180, 130))
                tmpColorList.Add(Color.FromArgb(180, 155, 130))
                tmpColorList.Add(Color.FromArgb(155, 130, 130))
                tmpColorList.Add(Color.FromArgb(230, 130, 130))
                tmpColorList.Add(Color.FromArgb(205, 130, 130))
                tmpColorList.Add(Color.FromArgb(120, 120, 120))
                _ColorList = tmpColorList
            End If
            Return _ColorList
        End Get
    End Property
#End Region

#Region " Properties "
    ''' <summary>
    ''' Pixel size of each swatch bitmap; it is stretched to fill its table cell, so this is not the
    ''' on-screen size.
    ''' </summary>
    Private gint_ThumbnailWidth As Integer = 24
    Private gint_ThumbnailHeight As Integer = 49
    ''' <summary>
    ''' The color passed to ShowColorPicker, used only to seed the system ColorDialog.
    ''' </summary>
    Private gColorInitial As Color
    ''' <summary>
    ''' The color SelectedColor returns; it is set by SetColor, by the load step and by the custom
    ''' color dialog.
    ''' </summary>
    Private gColorSelected As Color
    Public Const SwatchCount As Integer = 64
#End Region


#Region "Declarations"
    ''' <summary>
    ''' Index of the swatch under the mouse, or -1 when none; -1 matches no Tag, so no hover overlay
    ''' is drawn.
    ''' </summary>
    Private gint_FocusedItem As Integer = -1
    ' TableLayoutPanel sizes
    Private Const gint_Columns As Integer = 16
    Private Const gint_TableCellBorderTotal As Integer = 1 ' Padding
    Private Const gint_TableCellBorderFooter As Integer = 2 ' Borders
    Private Const gint_TableColHalf As Integer = 2
    ' Infrastructure
    Private CurrentHover As PictureBox
    ''' <summary>
    ''' Index of the selected swatch; -1 means nothing is selected yet, so the first forced SetColor
    ''' always applies.
    ''' </summary>
    Private CurrentSelected As Integer = -1
    Private HasFocus As Boolean
    Private IsLoaded As Boolean
    Private PictureBoxes As List(Of PictureBox)
#End Region

#Region "Public Methods"
    ''' <summary>Displays the color picker dialog box, with a starting color.</summary>
    ''' <returns>System.Windows.Forms.DialogResult</returns>
    Public Function ShowColorPicker(owner As Form, UseColor As Color) As DialogResult
        ' Build the color swatches
        Me.StartLoadSnippetSearch()
        ' Set the color to select
        Dim intCountWidthLoopBounds As Integer = ColorList.Count - 1
        For intColor As Integer = 0 To intCountWidthLoopBounds
            ' ToArgb compares alpha as well, so only an exact opaque match is selected; with no
            ' match the first swatch chosen during loading stays selected.
            If ColorList(intColor).ToArgb() = UseColor.ToArgb() Then
                Me.SetColor(intColor, False)
            End If
        Next
        ' Stored after the swatch search, since only the custom color dialog reads it.
        Me.gColorInitial = UseColor
        ' Display the dialog box
        Return MyClass.ShowDialog(owner)
    End Function
#End Region

#Region "Private Methods"

    Private Sub StartLoadSnippetSearch()
        If Not Me.IsLoading Then
            ListRefresher.BeginUpdate(False)
            ControlLoadHelper.Animate(Me.pnlBoxes, False, True)
        End If

        ' While this is False, SetColor only records the index and does not touch any picture box.
        Me.IsLoaded = False

        Me.tlpColors.SuspendLayout()
        Me.tlpColors.Controls.Clear()
        ' Each load makes new boxes and bitmaps, so the old ones are disposed first; the
        ' background image is read before the box is disposed so it can be released as well.
        For Each refOld As PictureBox In Me.PictureBoxes
            Dim imgOld As Image = refOld.BackgroundImage
            refOld.Dispose()
            If imgOld IsNot Nothing Then
                imgOld.Dispose()
            End If
        Next
        ' CurrentHover points at a box that was just disposed, so it is cleared before the
        ' rebuild.
        Me.CurrentHover = Nothing
        Me.PictureBoxes.Clear()

        Dim lstBitmapies As List(Of Bitmap) = ColorList.ConvertAll(Of Bitmap)( _
            Function(ColorItem)
                Dim imgPretty As New Bitmap(Me.gint_ThumbnailWidth, Me.gint_ThumbnailHeight)
                Using graph As Graphics = Graphics.FromImage(imgPretty)
                    ' A pen this wide, (24 + 49) * 2 = 146 pixels, drawn along the line from (0,0)
                    ' to (25,60), covers the whole 24 by 49 bitmap, so each swatch is one solid
                    ' color.
                    Using refSwatchPen As New Pen(ColorItem, (Me.gint_ThumbnailWidth + Me.gint_ThumbnailHeight) * 2)
                        graph.DrawLine(refSwatchPen, 0, 0, 25, 60)
                    End Using
                End Using
                Return imgPretty
            End Function)

        ' Set the table dimensions
        Me.SetColumnAndRowWidths(lstBitmapies.Count, gint_Columns)

        ' Start refresh
        For Each imgItem As Bitmap In lstBitmapies
            ' Boxes must be appended in palette order, because each box takes its index from the
            ' current list count.
            Me.AppendNewSnippet(imgItem)
        Next

        Me.tlpColors.ResumeLayout()

        ' Set as done
        Me.IsLoaded = True
        ' Forced because CurrentSelected may still equal 0 from an earlier showing, and the
        ' rebuilt boxes need the highlight applied again.
        Me.SetColor(0, True)


        ' Sets the first palette color directly as the starting selection.
        Me.gColorSelected = ColorList(0)
        ' Refresh and is done
        If Not Me.IsLoading Then
            ControlLoadHelper.Animate(Me.pnlBoxes, True, True)
            ListRefresher.EndUpdate()
        End If

    End Sub
    ''' <summary>
    ''' Builds the column and row styles for tlpColors: one style per column and enough rows to hold
    ''' every swatch.
    ''' </summary>
    Private Sub SetColumnAndRowWidths(intColorCount As Integer,
                                      intColumnsCount As Integer)
        ' Set Column Count Styles
        Dim refStylesColumn As TableLayoutColumnStyleCollection = Me.tlpColors.ColumnStyles
        refStylesColumn.Clear()
        ' Set Row Count Styles
        Dim refStylesRow As TableLayoutRowStyleCollection = Me.tlpColors.RowStyles
        refStylesRow.Clear()

        ' Set up the number of columns
        For iniCol As Integer = 1 To intColumnsCount
            Dim iniPercent As Decimal
            ' Odd columns get weight 100 and even columns 99; percent styles are divided in
            ' proportion to these weights across the table width.
            If iniCol Mod 2 = 1 Then
                iniPercent = 100
            Else
                iniPercent = 99
            End If
            Me.tlpColors.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, Convert.ToSingle(iniPercent)))
        Next

        ' Now we need to figure out how many rows we need to make, start at 1
        Dim intTotalRows As Integer = 1
        ' Rows are rounded up so a partial last row still gets a row, e.g. 64 colors in 16 columns
        ' gives 4 rows, and 65 would give 5.
        Dim intIncrementLoopBound As Integer = CInt(Math.Ceiling(intColorCount / intColumnsCount))
        For intIncrementRowCount As Integer = 1 To intIncrementLoopBound
            Me.tlpColors.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
            intTotalRows = intIncrementRowCount
        Next
        ' Set Rows
        Me.tlpColors.ColumnCount = intColumnsCount
        ' If intColorCount is 0 the loop never runs, so RowCount stays 1 with no row styles.
        Me.tlpColors.RowCount = intTotalRows
    End Sub

    ''' <summary>
    ''' Creates the picture box for the next swatch and places it in the table cell that its index
    ''' maps to.
    ''' </summary>
    Private Sub AppendNewSnippet(imgItem As Image)
        Dim intRow As Integer
        Dim intCol As Integer

        Dim refIdx As Integer = Me.PictureBoxes.Count
        Dim refPctImage As New PictureBox
        With refPctImage
            ' SetColor finds boxes by this name, so the name and the Tag must carry the same
            ' index.
            .Name = "pctColor" + refIdx.ToString
            .Margin = New Padding(2, 2, 0, 0)
            .Dock = DockStyle.Fill
            .BackgroundImage = imgItem
            .BackgroundImageLayout = ImageLayout.Stretch
            .BackColor = Color.White
            .Cursor = Cursors.Hand
            ' The Tag holds the palette index; every mouse, paint and key handler reads the swatch
            ' index from it.
            .Tag = refIdx
            .TabStop = False
        End With
        AddHandler refPctImage.MouseDown, AddressOf Me.MouseDown
        AddHandler refPctImage.MouseUp, AddressOf Me.MouseUp
        AddHandler refPctImage.MouseEnter, AddressOf Me.MouseEnter
        AddHandler refPctImage.MouseLeave, AddressOf Me.MouseLeave
        AddHandler refPctImage.Paint, AddressOf Me.MyPictureBoxPaint
        Me.PictureBoxes.Add(refPctImage)
        Me.tlpColors.Controls.Add(refPctImage)

        ' Row-major placement: for example index 37 goes to row 37 \ 16 = 2 and column 37 Mod 16 =
        ' 5.
        intRow = refIdx \ ColorPickerForm.gint_Columns
        intCol = refIdx Mod ColorPickerForm.gint_Columns

        Me.tlpColors.SetRow(refPctImage, intRow)
        Me.tlpColors.SetColumn(refPctImage, intCol)

        Me.tlpColors.SetRowSpan(refPctImage, 1)
        Me.tlpColors.SetColumnSpan(refPctImage, 1)


    End Sub

    ''' <summary>
    ''' Selects a swatch by index. It moves the highlight back color from the old box to the new one
    ''' and reads the swatch color into gColorSelected; unless Force is set, selecting the current
    ''' index again does nothing.
    ''' </summary>
    Private Sub SetColor(intIndex As Integer,
                         Optional Force As Boolean = False)
        If Force = False And intIndex = Me.CurrentSelected Then
            Exit Sub
        End If

        Me.CurrentSelected = intIndex

        If Me.IsLoaded Then
            If CurrentHover IsNot Nothing Then
                Me.CurrentHover.BackColor = Color.White
                Me.CurrentHover.Invalidate()
            End If

            ' The ControlCollection string indexer returns Nothing when no control has that name,
            ' which the next check handles.
            Me.CurrentHover = DirectCast(Me.tlpColors.Controls("pctColor" + intIndex.ToString), System.Windows.Forms.PictureBox)

            If Me.CurrentHover IsNot Nothing Then
                Me.CurrentHover.BackColor = SystemColors.Highlight
                Me.CurrentHover.Invalidate()
            End If
            ' Update the GUI to reflect the new color
            gColorSelected = DirectCast(Me.CurrentHover.BackgroundImage, Bitmap).GetPixel(5, 5)
        End If
    End Sub

    Private Sub MouseDown(sender As Object,
                          e As MouseEventArgs)
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                Dim refPtr As PictureBox = DirectCast(sender, PictureBox)
                Me.SetColor(CInt(refPtr.Tag), False)
                ' Focus moves to this text box because the arrow-key and wheel handling only run
                ' while it is focused.
                If Not Me.txtLordOfTheFocuses.Focused Then
                    Me.txtLordOfTheFocuses.Focus()
                End If
                Me.Refresh()
        End Select
    End Sub

    Private Sub MouseUp(sender As Object,
                        e As MouseEventArgs)
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                Dim refPtr As PictureBox = DirectCast(sender, PictureBox)
                ' e.Location is relative to the box, so adding the box's position turns it into
                ' parent coordinates for Bounds. For example, a box at (50,20) sized 24 by 49 with
                ' a release at (10,60) tests (60,80), which is outside, so dragging off a swatch
                ' before releasing cancels the close.
                If refPtr.Bounds.Contains(refPtr.Bounds.Location.X + e.Location.X,
                                          refPtr.Bounds.Location.Y + e.Location.Y) Then
                    ' The color was already stored by SetColor on MouseDown, so closing here
                    ' returns that swatch through SelectedColor.
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub MyPictureBoxPaint(sender As Object,
                                  e As PaintEventArgs)
        Dim refPtr As PictureBox = DirectCast(sender, PictureBox)
        ' The selected swatch draws only a focus rectangle while the text box has focus, and
        ' returns before the hover overlay so the two never combine.
        If Me.CurrentSelected = CInt(refPtr.Tag) And Me.HasFocus Then
            ' ClipBounds is only the area being repainted, so after a partial invalidate the
            ' rectangle is drawn around that area.
            Dim cr As RectangleF = e.Graphics.ClipBounds
            Dim rc As New Rectangle(CInt(cr.X), CInt(cr.Y), CInt(cr.Width), CInt(cr.Height))
            ControlPaint.DrawFocusRectangle(e.Graphics, rc, SystemColors.HighlightText, SystemColors.Highlight)
            Return
        End If

        If Me.gint_FocusedItem = CInt(refPtr.Tag) And Not (Me.CurrentSelected = CInt(refPtr.Tag)) Then
            Dim intAlpha As Integer = 65
            ' Gives an alpha of 5 * (65 - 50) = 75, a see-through white wash over the hovered
            ' swatch.
            Dim intEffect As Integer = 5 * (intAlpha - 50)
            ' A pen twice the box width drawn corner to corner covers the whole box with the wash.
            Using refPen As New System.Drawing.Pen(System.Drawing.Color.FromArgb(intEffect, 255, 255, 255), refPtr.Width * 2)
                e.Graphics.DrawLine(refPen, 0, 0, refPtr.Width, refPtr.Height)
            End Using
        End If
    End Sub

    Private Sub MouseEnter(sender As Object, e As EventArgs)
        Dim refPtr As PictureBox = DirectCast(sender, PictureBox)
        Me.gint_FocusedItem = CInt(refPtr.Tag)
        refPtr.Invalidate()
    End Sub

    Private Sub MouseLeave(sender As Object, e As EventArgs)
        Dim refPtr As PictureBox = DirectCast(sender, PictureBox)
        Me.gint_FocusedItem = -1
        refPtr.Invalidate()
    End Sub

    Private Sub pnlBoxes_Click(sender As Object, e As EventArgs) Handles pnlBoxes.Click
        Me.txtLordOfTheFocuses.Focus()
    End Sub

    Private Sub txtLordOfTheFocuses_GotFocus(sender As Object, e As EventArgs) Handles txtLordOfTheFocuses.GotFocus
        Me.HasFocus = True
        ' CurrentHover is the selected box, so repainting it shows or hides its focus rectangle.
        Me.CurrentHover.Invalidate()
    End Sub

    Private Sub txtLordOfTheFocuses_LostFocus(sender As Object, e As EventArgs) Handles txtLordOfTheFocuses.LostFocus
        Me.HasFocus = False
        Me.CurrentHover.Invalidate()
    End Sub

    Private Sub txtLordOfTheFocuses_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txtLordOfTheFocuses.MouseWheel
        Dim intStart As Integer = 0
        ' A positive delta steps to the next swatch; any other delta, including zero, steps back.
        ' Both directions stop at the first and last index.
        If intStart < e.Delta Then
            If CInt(CurrentHover.Tag) < SwatchCount - 1 Then
                SetColor(CInt(CurrentHover.Tag) + 1, False)
            End If
        Else
            If CInt(CurrentHover.Tag) > 0 Then
                SetColor(CInt(CurrentHover.Tag) - 1, False)
            End If
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Returning False when the text box is not focused leaves keys to normal processing for
        ' other controls.
        If Not Me.txtLordOfTheFocuses.Focused Then
            Return False
        End If

        ' keyData includes modifier flags, so Shift or Ctrl with an arrow does not match these
        ' cases and falls through to False.
        Select Case keyData

            Case Keys.Up
                ' Up moves one row back, e.g. 20 to 4; indexes 0 to 15 are already in the top row
                ' and stay put.
                If CInt(Me.CurrentHover.Tag) >= gint_Columns Then
                    SetColor(CInt(Me.CurrentHover.Tag) - gint_Columns, False)
                End If
                ' Returning True even when the selection cannot move consumes the key, so arrows
                ' never shift focus away from the text box.
                Return True
            Case Keys.Down
                ' Down moves one row forward only while the target exists, e.g. 40 to 56, while 50
                ' + 16 = 66 is past 63 and stays.
                If CInt(Me.CurrentHover.Tag) + gint_Columns < ColorPickerForm.SwatchCount Then
                    SetColor(CInt(Me.CurrentHover.Tag) + gint_Columns, False)
                End If
                Return True

            Case Keys.Right
                ' Left and Right move through the palette in index order, so they wrap across
                ' rows, e.g. 15 to 16 continues on the next row.
                If CInt(Me.CurrentHover.Tag) < ColorPickerForm.SwatchCount - 1 Then
                    SetColor(CInt(Me.CurrentHover.Tag) + 1, False)
                End If
                Return True
            Case Keys.Left
                If CInt(Me.CurrentHover.Tag) > 0 Then
                    SetColor(CInt(Me.CurrentHover.Tag) - 1, False)
                End If
                Return True
        End Select

        Return False

    End Function
#End Region

#Region "More Public Methods"
    ''' <summary>Gets the new color selected by the user in the dialog box. </summary>
    ''' <returns>System.Drawing.Color</returns>
    Public ReadOnly Property SelectedColor As Color
        Get
            ' If the dialog was cancelled, this still holds whatever swatch was selected last,
            ' starting from the first one or the matched starting color.
            Return Me.gColorSelected
        End Get
    End Property
#End Region

#Region "Custom Color Picker"
    Private Sub btnColor_Click(sender As Object, e As EventArgs) Handles btnColor.Click
        Using DlgPicker As New ColorDialog
            With DlgPicker
                .AnyColor = True
                ' The system dialog starts from the color given to ShowColorPicker, not from the
                ' swatch currently selected.
                .Color = Me.gColorInitial
                .SolidColorOnly = True
                If AppContext.Settings.Dialogs.ShowModal(Me, DlgPicker) = DialogResult.OK Then
                    ' Only an OK from the system dialog replaces the selection and closes this
                    ' form; if it is cancelled, the swatch grid stays open.
                    Me.gColorSelected = DlgPicker.Color
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End With
        End Using
    End Sub
#End Region

End Class
