' Stand-in for the DevExpress library (DevExpress.XtraWizard), written from this program's calls on
' plain Windows Forms. The wizard shows one page at a time under a header with the page's title,
' and Back, Next, Finish and Cancel buttons at the bottom.

Namespace DevExpress.XtraWizard

	''' <summary>
	''' Which way the wizard moves.
	''' </summary>
	Public Enum Direction
		Forward = 0
		Backward = 1
	End Enum

	''' <summary>
	''' The wizard's look.
	''' </summary>
	Public Enum WizardStyle
		Wizard97 = 0
		WizardAero = 1
	End Enum

	''' <summary>
	''' A page of the wizard: a panel whose <c>Text</c> is the title shown above it.
	''' </summary>
	Public Class BaseWizardPage
		Inherits Panel

		Private _allowBack As Boolean = True
		Private _allowNext As Boolean = True
		Private _allowCancel As Boolean = True

		Public Sub New()
			Me.Visible = False
		End Sub

		''' <summary>Raised (inside this library) when the title or the allowed moves change.</summary>
		Friend Event PageChanged As EventHandler

		Friend Sub RaisePageChanged()
			RaiseEvent PageChanged(Me, EventArgs.Empty)
		End Sub

		''' <summary>The page's title.</summary>
		<Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
		Public Overrides Property Text As String
			Get
				Return MyBase.Text
			End Get
			Set(value As String)
				MyBase.Text = value
				Me.RaisePageChanged()
			End Set
		End Property

		''' <summary>Whether Back may be used on this page.</summary>
		Public Property AllowBack As Boolean
			Get
				Return Me._allowBack
			End Get
			Set(value As Boolean)
				Me._allowBack = value
				Me.RaisePageChanged()
			End Set
		End Property

		''' <summary>Whether Next may be used on this page.</summary>
		Public Property AllowNext As Boolean
			Get
				Return Me._allowNext
			End Get
			Set(value As Boolean)
				Me._allowNext = value
				Me.RaisePageChanged()
			End Set
		End Property

		''' <summary>Whether Cancel may be used on this page.</summary>
		Public Property AllowCancel As Boolean
			Get
				Return Me._allowCancel
			End Get
			Set(value As Boolean)
				Me._allowCancel = value
				Me.RaisePageChanged()
			End Set
		End Property

		''' <summary>A line under the title; empty for this kind of page.</summary>
		Friend Overridable ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

	End Class

	''' <summary>
	''' An inner page of the wizard, with a description under its title.
	''' </summary>
	Public Class WizardPage
		Inherits BaseWizardPage

		Private _descriptionText As String = String.Empty

		Public Sub New()
		End Sub

		''' <summary>The line shown under the title.</summary>
		Public Property DescriptionText As String
			Get
				Return Me._descriptionText
			End Get
			Set(value As String)
				Me._descriptionText = If(value, String.Empty)
				Me.RaisePageChanged()
			End Set
		End Property

		Friend Overrides ReadOnly Property Description As String
			Get
				Return Me._descriptionText
			End Get
		End Property

	End Class

	''' <summary>
	''' The first page of a wizard.
	''' </summary>
	Public Class WelcomeWizardPage
		Inherits BaseWizardPage

		Public Sub New()
		End Sub

	End Class

	''' <summary>
	''' The last page of a wizard: Finish takes the place of Next.
	''' </summary>
	Public Class CompletionWizardPage
		Inherits BaseWizardPage

		Public Sub New()
		End Sub

	End Class

	''' <summary>
	''' One of the wizard's command buttons.
	''' </summary>
	Public Class WizardButton
		Inherits DevExpress.XtraEditors.SimpleButton

		Public Sub New()
		End Sub

	End Class

	''' <summary>
	''' A page change about to happen. Handlers may set <see cref="Page"/> to go elsewhere, or
	''' Cancel to stay on the current page.
	''' </summary>
	Public Class WizardPageChangingEventArgs
		Inherits CancelEventArgs

		Public Sub New(prevPage As BaseWizardPage, page As BaseWizardPage, direction As Direction)
			Me.PrevPage = prevPage
			Me.Page = page
			Me.Direction = direction
		End Sub

		''' <summary>The page being left.</summary>
		Public ReadOnly Property PrevPage As BaseWizardPage

		''' <summary>The page to show.</summary>
		Public Property Page As BaseWizardPage

		''' <summary>Which way the wizard moves.</summary>
		Public ReadOnly Property Direction As Direction

	End Class

	''' <summary>
	''' A page change that has happened.
	''' </summary>
	Public Class WizardPageChangedEventArgs
		Inherits EventArgs

		Public Sub New(prevPage As BaseWizardPage, page As BaseWizardPage, direction As Direction)
			Me.PrevPage = prevPage
			Me.Page = page
			Me.Direction = direction
		End Sub

		''' <summary>The page left.</summary>
		Public ReadOnly Property PrevPage As BaseWizardPage

		''' <summary>The page now shown.</summary>
		Public ReadOnly Property Page As BaseWizardPage

		''' <summary>Which way the wizard moved.</summary>
		Public ReadOnly Property Direction As Direction

	End Class

	''' <summary>
	''' The command buttons, handed to <see cref="WizardControl.CustomizeCommandButtons"/> handlers.
	''' </summary>
	Public Class CustomizeCommandButtonsEventArgs
		Inherits EventArgs

		Friend Sub New(owner As WizardControl)
			Me.PrevButton = owner.BackButton
			Me.NextButton = owner.NextButton
			Me.FinishButton = owner.FinishButton
			Me.CancelButton = owner.CancelButton
			Me.Page = owner.SelectedPage
		End Sub

		''' <summary>The Back button.</summary>
		Public ReadOnly Property PrevButton As WizardButton

		''' <summary>The Next button.</summary>
		Public ReadOnly Property NextButton As WizardButton

		''' <summary>The Finish button.</summary>
		Public ReadOnly Property FinishButton As WizardButton

		''' <summary>The Cancel button.</summary>
		Public ReadOnly Property CancelButton As WizardButton

		''' <summary>The page shown.</summary>
		Public ReadOnly Property Page As BaseWizardPage

	End Class

	''' <summary>
	''' The pages of a wizard, in order. Adding a page also puts it in the wizard's controls.
	''' </summary>
	Public Class WizardPageCollection
		Inherits System.Collections.ObjectModel.Collection(Of BaseWizardPage)

		Private ReadOnly _owner As WizardControl

		Friend Sub New(owner As WizardControl)
			Me._owner = owner
		End Sub

		''' <summary>Adds pages in order.</summary>
		Public Sub AddRange(pages As BaseWizardPage())
			For Each page As BaseWizardPage In pages
				Me.Add(page)
			Next
		End Sub

		Protected Overrides Sub InsertItem(index As Integer, page As BaseWizardPage)
			MyBase.InsertItem(index, page)
			Me._owner.OnPageAdded(page)
		End Sub

	End Class

	''' <summary>
	''' A wizard: one page at a time, with Back, Next, Finish and Cancel. Moving raises
	''' <see cref="SelectedPageChanging"/> (whose handlers may pick another page or cancel) and then
	''' <see cref="SelectedPageChanged"/>. Finish and Cancel raise <see cref="FinishClick"/> and
	''' <see cref="CancelClick"/>; unless a handler cancels, they close the form with OK or Cancel.
	''' The four buttons are the wizard's first controls: Cancel, Back, Finish, Next.
	''' </summary>
	Public Class WizardControl
		Inherits Control
		Implements ISupportInitialize

		Private Const HeaderHeight As Integer = 64
		Private Const ButtonBarHeight As Integer = 48

		Private _selectedPage As BaseWizardPage
		Private _changing As Boolean
		Private _buttonsCustomized As Boolean

		Public Sub New()
			Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ContainerControl, True)
			Me.Pages = New WizardPageCollection(Me)
			Me.CancelButton = Me.MakeButton("Cancel")
			Me.BackButton = Me.MakeButton("< Back")
			Me.FinishButton = Me.MakeButton("Finish")
			Me.NextButton = Me.MakeButton("Next >")
			Me.FinishButton.Visible = False
			AddHandler Me.CancelButton.Click, Sub(s, e) Me.OnCancel()
			AddHandler Me.BackButton.Click, Sub(s, e) Me.MoveBy(-1, Direction.Backward)
			AddHandler Me.NextButton.Click, Sub(s, e) Me.MoveBy(1, Direction.Forward)
			AddHandler Me.FinishButton.Click, Sub(s, e) Me.OnFinish()
		End Sub

		Private Function MakeButton(text As String) As WizardButton
			Dim button As New WizardButton()
			button.Text = text
			button.Size = New Size(90, 27)
			button.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
			Me.Controls.Add(button)
			Return button
		End Function

		''' <summary>Raised before the page changes.</summary>
		Public Event SelectedPageChanging As WizardPageChangingEventHandler

		''' <summary>Raised after the page has changed.</summary>
		Public Event SelectedPageChanged As WizardPageChangedEventHandler

		''' <summary>Raised when the command buttons are set up, and after each page change.</summary>
		Public Event CustomizeCommandButtons As CustomizeCommandButtonsEventHandler

		''' <summary>Raised when Finish is clicked; Cancel keeps the form open.</summary>
		Public Event FinishClick As CancelEventHandler

		''' <summary>Raised when Cancel is clicked; Cancel keeps the form open.</summary>
		Public Event CancelClick As CancelEventHandler

		''' <summary>The pages, in order.</summary>
		Public ReadOnly Property Pages As WizardPageCollection

		''' <summary>The Cancel button.</summary>
		Friend ReadOnly Property CancelButton As WizardButton

		''' <summary>The Back button.</summary>
		Friend ReadOnly Property BackButton As WizardButton

		''' <summary>The Finish button.</summary>
		Friend ReadOnly Property FinishButton As WizardButton

		''' <summary>The Next button.</summary>
		Friend ReadOnly Property NextButton As WizardButton

		''' <summary>The wizard's look.</summary>
		Public Property WizardStyle As WizardStyle = WizardStyle.Wizard97

		''' <summary>Whether the header shows an image.</summary>
		Public Property ShowHeaderImage As Boolean

		''' <summary>The image in the header.</summary>
		Public Property HeaderImage As Image

		''' <summary>
		''' The page shown. Setting it raises <see cref="SelectedPageChanging"/> (forward when the new
		''' page comes later in <see cref="Pages"/>, else backward) and, unless cancelled,
		''' <see cref="SelectedPageChanged"/>.
		''' </summary>
		Public Property SelectedPage As BaseWizardPage
			Get
				Return Me._selectedPage
			End Get
			Set(value As BaseWizardPage)
				If value Is Nothing OrElse value Is Me._selectedPage Then Return
				Dim direction As Direction = If(Me.Pages.IndexOf(value) < Me.Pages.IndexOf(Me._selectedPage), Direction.Backward, Direction.Forward)
				Me.ChangePage(value, direction)
			End Set
		End Property

		''' <summary>The position of the shown page in <see cref="Pages"/>.</summary>
		Public Property SelectedPageIndex As Integer
			Get
				Return Me.Pages.IndexOf(Me._selectedPage)
			End Get
			Set(value As Integer)
				If value >= 0 AndAlso value < Me.Pages.Count Then Me.SelectedPage = Me.Pages(value)
			End Set
		End Property

		Friend Sub OnPageAdded(page As BaseWizardPage)
			If Not Me.Controls.Contains(page) Then Me.Controls.Add(page)
			AddHandler page.PageChanged, Sub(s, e)
				If page Is Me._selectedPage Then
					Me.UpdateButtonStates()
					Me.Invalidate()
				End If
			End Sub
			If Me._selectedPage Is Nothing Then
				Me.ShowPage(page)
			Else
				page.Visible = False
			End If
			Me.PerformLayout()
		End Sub

		Private Sub MoveBy(offset As Integer, direction As Direction)
			Dim index As Integer = Me.Pages.IndexOf(Me._selectedPage)
			Dim target As Integer = Math.Max(0, Math.Min(Me.Pages.Count - 1, index + offset))
			If Me.Pages.Count = 0 Then Return
			Me.ChangePage(Me.Pages(target), direction)
		End Sub

		''' <summary>
		''' Asks the handlers, then shows the page they settle on.
		''' </summary>
		Private Sub ChangePage(requested As BaseWizardPage, direction As Direction)
			If Me._changing Then Return
			Dim previous As BaseWizardPage = Me._selectedPage
			Me._changing = True
			Dim args As New WizardPageChangingEventArgs(previous, requested, direction)
			Try
				Me.ResetButtonLayout()
				RaiseEvent SelectedPageChanging(Me, args)
			Finally
				Me._changing = False
			End Try
			If args.Cancel OrElse args.Page Is Nothing OrElse args.Page Is previous Then
				Me.UpdateButtonStates()
				Return
			End If
			Me.ShowPage(args.Page)
			RaiseEvent SelectedPageChanged(Me, New WizardPageChangedEventArgs(previous, args.Page, direction))
			Me.RaiseCustomizeCommandButtons()
		End Sub

		Private Sub ShowPage(page As BaseWizardPage)
			Dim previous As BaseWizardPage = Me._selectedPage
			Me._selectedPage = page
			If Not Me.Controls.Contains(page) Then Me.Controls.Add(page)
			Me.LayoutPage(page)
			page.Visible = True
			If previous IsNot Nothing AndAlso previous IsNot page Then previous.Visible = False
			Me.UpdateButtonStates()
			Me.Invalidate()
		End Sub

		''' <summary>
		''' Puts the buttons at their usual places: Back, Next, Finish, Cancel from left to right.
		''' </summary>
		Private Sub ResetButtonLayout()
			Dim y As Integer = Me.ClientSize.Height - ButtonBarHeight + (ButtonBarHeight - Me.NextButton.Height) \ 2
			Dim x As Integer = Me.ClientSize.Width - 12
			x -= Me.CancelButton.Width : Me.CancelButton.Location = New Point(x, y)
			x -= Me.FinishButton.Width + 8 : Me.FinishButton.Location = New Point(x, y)
			x -= Me.NextButton.Width + 8 : Me.NextButton.Location = New Point(x, y)
			x -= Me.BackButton.Width + 8 : Me.BackButton.Location = New Point(x, y)
			Me.NextButton.Visible = True
		End Sub

		''' <summary>
		''' Enables the buttons for the shown page. Where a handler has put Finish in Next's place,
		''' Finish shows there; otherwise Finish shows on the completion page or the last page.
		''' </summary>
		Private Sub UpdateButtonStates()
			Dim page As BaseWizardPage = Me._selectedPage
			If page Is Nothing Then Return
			Dim isLast As Boolean = Me.Pages.IndexOf(page) = Me.Pages.Count - 1
			If Me.FinishButton.Location = Me.NextButton.Location AndAlso Not Me.NextButton.Enabled Then
				Me.NextButton.Visible = False
				Me.FinishButton.Visible = True
			Else
				Dim finishes As Boolean = TypeOf page Is CompletionWizardPage OrElse isLast
				Me.NextButton.Visible = Not TypeOf page Is CompletionWizardPage
				Me.NextButton.Enabled = page.AllowNext AndAlso Not isLast
				Me.FinishButton.Visible = finishes
			End If
			Me.BackButton.Enabled = page.AllowBack AndAlso Me.Pages.IndexOf(page) > 0
		End Sub

		Private Sub RaiseCustomizeCommandButtons()
			RaiseEvent CustomizeCommandButtons(Me, New CustomizeCommandButtonsEventArgs(Me))
		End Sub

		Private Sub OnFinish()
			Dim args As New CancelEventArgs()
			RaiseEvent FinishClick(Me, args)
			If args.Cancel Then Return
			Dim form As Form = Me.FindForm()
			If form IsNot Nothing Then
				form.DialogResult = DialogResult.OK
				If Not form.Modal Then form.Close()
			End If
		End Sub

		Private Sub OnCancel()
			If Me._selectedPage IsNot Nothing AndAlso Not Me._selectedPage.AllowCancel Then Return
			Dim args As New CancelEventArgs()
			RaiseEvent CancelClick(Me, args)
			If args.Cancel Then Return
			Dim form As Form = Me.FindForm()
			If form IsNot Nothing Then
				form.DialogResult = DialogResult.Cancel
				If Not form.Modal Then form.Close()
			End If
		End Sub

		Protected Overrides Sub OnCreateControl()
			MyBase.OnCreateControl()
			Me.ResetButtonLayout()
			Me.UpdateButtonStates()
			If Not Me._buttonsCustomized Then
				Me._buttonsCustomized = True
				Me.RaiseCustomizeCommandButtons()
			End If
		End Sub

		Private Sub LayoutPage(page As BaseWizardPage)
			page.SetBounds(0, HeaderHeight, Me.ClientSize.Width, Math.Max(0, Me.ClientSize.Height - HeaderHeight - ButtonBarHeight))
		End Sub

		Protected Overrides Sub OnLayout(e As LayoutEventArgs)
			MyBase.OnLayout(e)
			For Each page As BaseWizardPage In Me.Pages
				Me.LayoutPage(page)
			Next
		End Sub

		''' <summary>
		''' Draws the header (the page's title and description) and the line above the buttons.
		''' </summary>
		Protected Overrides Sub OnPaint(e As PaintEventArgs)
			MyBase.OnPaint(e)
			Dim page As BaseWizardPage = Me._selectedPage
			Dim left As Integer = 12
			If Me.ShowHeaderImage AndAlso Me.HeaderImage IsNot Nothing Then
				e.Graphics.DrawImage(Me.HeaderImage, 8, (HeaderHeight - Me.HeaderImage.Height) \ 2)
				left += Me.HeaderImage.Width + 4
			End If
			If page IsNot Nothing Then
				Using titleFont As New Font(Me.Font.FontFamily, Me.Font.Size + 3, FontStyle.Bold)
					TextRenderer.DrawText(e.Graphics, page.Text, titleFont, New Rectangle(left, 8, Me.ClientSize.Width - left - 12, 24), Me.ForeColor, TextFormatFlags.Left Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
				End Using
				TextRenderer.DrawText(e.Graphics, page.Description, Me.Font, New Rectangle(left + 8, 34, Me.ClientSize.Width - left - 20, HeaderHeight - 36), Me.ForeColor, TextFormatFlags.Left Or TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
			End If
			e.Graphics.DrawLine(SystemPens.ControlDark, 0, HeaderHeight - 1, Me.ClientSize.Width, HeaderHeight - 1)
			e.Graphics.DrawLine(SystemPens.ControlDark, 0, Me.ClientSize.Height - ButtonBarHeight, Me.ClientSize.Width, Me.ClientSize.Height - ButtonBarHeight)
		End Sub

		Public Sub BeginInit() Implements ISupportInitialize.BeginInit
		End Sub

		Public Sub EndInit() Implements ISupportInitialize.EndInit
		End Sub

	End Class

	''' <summary>Handles <see cref="WizardControl.SelectedPageChanging"/>.</summary>
	Public Delegate Sub WizardPageChangingEventHandler(sender As Object, e As WizardPageChangingEventArgs)

	''' <summary>Handles <see cref="WizardControl.SelectedPageChanged"/>.</summary>
	Public Delegate Sub WizardPageChangedEventHandler(sender As Object, e As WizardPageChangedEventArgs)

	''' <summary>Handles <see cref="WizardControl.CustomizeCommandButtons"/>.</summary>
	Public Delegate Sub CustomizeCommandButtonsEventHandler(sender As Object, e As CustomizeCommandButtonsEventArgs)

End Namespace
