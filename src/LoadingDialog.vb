Imports System.ComponentModel
Imports System.Threading

'Форма ожидания выполнения
Partial Class LoadingDialog
    Implements ILoadingDialog

    'Отложенное отображение
    Private _delayed As DelayedDisplay
    'Получатель прогресса
    Private ReadOnly _progress As ProgressReporter
    'Расширенное описание
    Private _description As String
    'Признак возможности отмены
    Private _canCancel As Boolean = False
    'Вид прогресса
    Private _progressKind As ProgressMode
    'Максимум прогресса
    Private _progressMaximum As Double
    'Показывать время выполнения
    Private _showElapsedTime As Boolean = True
    'Через сколько показывать время выполнения
    Private _showElapsedTimeAfter As TimeSpan = TimeSpan.FromSeconds(5)
    'Сбрасывать время при смене текста
    Public Property AutoResetElapsedTime As Boolean = False
    'Форма уже была показана
    Private _shownOnce As Boolean = False
    'Закрытие из кода
    Private _closingFromCode As Boolean = False
    'Текущий прогресс
    Private _progressValue As Double = 0
    'Время начала
    Private _startTime As Date

    'Ссылка на события родительской формы
    Private WithEvents _ownerEvents As Form

    'Отображение как дочерней формы
    Private _showAsChild As Boolean
    'Владелец дочерней формы
    Private _childOwner As Form = Nothing
    'Вызывается после первого отображения
    Private _onShown As Action = Nothing
    'Отмена операций в форме
    Private ReadOnly _cancelSource As New CancellationTokenSource

    Public ReadOnly Property Delayed As DelayedDisplay
        Get
            ' Created on first read; from then on CloseFromCode hands closing to this object
            ' instead of closing the form.
            If _delayed Is Nothing Then _delayed = New DelayedDisplay(Me)
            Return _delayed
        End Get
    End Property

    Public ReadOnly Property Progress As ProgressReporter
        Get
            Return _progress
        End Get
    End Property

    Public Property Title As String
        Get
            Return uiFormHeader.Title
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing and an empty string as equal, so neither resets
            ' the elapsed time.
            If value <> uiFormHeader.Title Then
                uiFormHeader.Title = value
                If AutoResetElapsedTime Then ResetStartTime()
            End If
        End Set
    End Property

    Public Property Description As String
        Get
            Return _description
        End Get
        Set(value As String)
            If TextHelper.a(value) Then value = Nothing
            If value <> _description Then
                _description = value
                If AutoResetElapsedTime Then ResetStartTime()
                UpdateDescription()
            End If
        End Set
    End Property

    Public Property CanCancel As Boolean
        Get
            Return _canCancel
        End Get
        Set(value As Boolean)
            _canCancel = value
            uiCancelButton.Visible = value
        End Set
    End Property

    Public ReadOnly Property CancelToken As CancellationToken
        Get
            Return _cancelSource.Token
        End Get
    End Property

    Public Property ProgressKind As ProgressMode
        Get
            Return _progressKind
        End Get
        Set(value As ProgressMode)
            _progressKind = value
            Select Case value
                Case ProgressMode.Marquee2
                    ProgressStyle = ProgressBarStyle.Marquee
                Case ProgressMode.Continuous2
                    ProgressStyle = ProgressBarStyle.Continuous
                    _progressMaximum = 1
                Case Else
                    ProgressStyle = ProgressBarStyle.Continuous
            End Select
        End Set
    End Property

    Public Property ProgressMaximum As Double
        Get
            Return _progressMaximum
        End Get
        Set(value As Double)
            ' Continuous2 keeps the maximum at 1, so amounts are fractions: 0.4 shows 40%.
            If ProgressKind = ProgressMode.Continuous2 Then Return
            _progressMaximum = value
        End Set
    End Property

    Protected Property ProgressStyle As ProgressBarStyle
        Get
            Return uiProgressBar.Style
        End Get
        Set(value As ProgressBarStyle)
            If value <> uiProgressBar.Style Then
                uiProgressBar.Style = value
                ' Needed when leaving Marquee, since UpdateProgress does nothing in that style.
                UpdateProgress()
            End If
        End Set
    End Property

    Public Property ShowElapsedTime As Boolean
        Get
            Return _showElapsedTime
        End Get
        Set(value As Boolean)
            _showElapsedTime = value
            ' With the timer off, the text stops refreshing; UpdateDescription removes the time at
            ' once.
            uiElapsedTimer.Enabled = value
            UpdateDescription()
        End Set
    End Property

    Public Property ShowElapsedTimeAfter As TimeSpan
        Get
            Return _showElapsedTimeAfter
        End Get
        Set(value As TimeSpan)
            _showElapsedTimeAfter = value
            UpdateDescription()
        End Set
    End Property

    'Форма отображается без активации
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            ' Shown without taking focus from the owner.
            Return True
        End Get
    End Property

    Public WriteOnly Property LoadingIcon As Image
        Set(value As Image)
            uiFormHeader.Image = value
        End Set
    End Property

    'Вызывается, когда пользователь просит отменить операцию
    Public Event Cancelled As EventHandler(Of EventArgs) Implements ILoadingDialog.Cancelled

    'Отмена операции
    Private Sub RequestCancel()
        ' The token is cancelled before the event, so handlers already see cancellation requested.
        _cancelSource.Cancel()
        RaiseEvent Cancelled(Me, EventArgs.Empty)
    End Sub

    'Конструктор
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Sub New()
        'Дизайнер
        InitializeComponent()

        'UseWaitCursor включает песочные часы над формой
        UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor

        'Начало отсчета времени
        ResetStartTime()

        'Инициализация прогресса
        _progress = New ProgressReporter(AddressOf ApplyUpdate)
    End Sub

    'Получение прогресса
    Private Sub ApplyUpdate(update As ProgressUpdate)
        'Проверяем данные
        If (update Is Nothing) Then Return

        'Применение настроек
        If (update.Title IsNot Nothing) Then Title = update.Title
        If (update.Message IsNot Nothing) Then Description = update.Message
        If (update.ShowElapsedTime.HasValue) Then ShowElapsedTime = update.ShowElapsedTime.Value
        If (update.CanCancel.HasValue) Then CanCancel = update.CanCancel.Value
        ' Kind is applied before the maximum, so a Continuous2 kind in the same update makes its
        ' maximum be ignored.
        If (update.ProgressKind.HasValue) Then ProgressKind = update.ProgressKind.Value
        ' The bar is redrawn even when no amount comes, because the ratio changes with the
        ' maximum.
        If (update.ProgressMaximum.HasValue) Then ProgressMaximum = update.ProgressMaximum.Value : UpdateProgress()
        If (update.ProgressAmount.HasValue) Then

            'Применение прогресса
            Select Case ProgressKind
                Case ProgressMode.Accumulate 'Накопительный
                    ' Amounts add up: three reports of 10 with a maximum of 100 show 30%.
                    _progressValue += update.ProgressAmount.Value
                Case Else 'Абсолютный
                    _progressValue = update.ProgressAmount.Value
            End Select

            'Обновление прогресса
            UpdateProgress()
        End If
    End Sub

    'Сброс времени начала выполнения
    Public Sub ResetStartTime()
        _startTime = Date.UtcNow
    End Sub

    'Изменение прогресса
    Public Sub Report(ByVal update As ProgressUpdate)
        'Проверки
        ArgumentGuard.c(update, StringTable.a(102618))

        'Применение
        ApplyUpdate(update)
    End Sub

    'Текст времени выполнения
    Private Sub UpdateDescription()
        'Готовим текст
        Dim elapsedText = ""
        If (ShowElapsedTime) Then
            Dim elapsed As TimeSpan = Date.UtcNow - _startTime
            ' Shown only once the threshold is strictly exceeded; with the default of 5 seconds,
            ' nothing appears at exactly 5 seconds.
            If elapsed > ShowElapsedTimeAfter Then elapsedText = StringTable.a(75226) + bwk.a(elapsed, False) + StringTable.a(18645)
        End If

        'Дополняем описание временем выполнения
        uiFormHeader.Description = String.Format(StringTable.a(37062), Description, elapsedText).Trim()
    End Sub

    'Обновить прогресс
    Private Sub UpdateProgress()
        'Со стилем Marquee не требуется
        If (uiProgressBar.Style = ProgressBarStyle.Marquee) Then Return

        ' CInt throws OverflowException when the ratio is not a number, for example when both
        ' value and maximum are infinite.
        Try
            'Доля прогресса
            Dim ratio = If(ProgressMaximum = 0, 0.0, Math.Max(0.0, Math.Min(1.0, _progressValue / ProgressMaximum)))

            'Обновляем прогрессбар
            Dim target = CInt(ratio * uiProgressBar.Maximum)
            ' Increment by the difference lands the bar on target, which lies in 0..Maximum
            ' because ratio is clamped; for example, a value of 3 of 4 gives 0.75 × 1000000 =
            ' 750000.
            If (uiProgressBar.Value <> target) Then uiProgressBar.Increment(target - uiProgressBar.Value)
        Catch ex As OverflowException
            ' Falls back to a full bar when the raw value is at least 1, otherwise to an empty
            ' bar.
            uiProgressBar.Value = If(_progressValue >= 1, uiProgressBar.Maximum, 0)
        End Try
    End Sub

    'Показать модально и выполнить действие после отображения
    Public Sub ShowWithCallback(ByVal owner As IWin32Window, ByVal callback As Action) Implements ILoadingDialog.ShowWithCallback
        'Сохраняем то, что нужно выполнить по завершению отображения
        _onShown = callback

        'Запускаем в обычном порядке
        Me.ShowDialog(owner)
    End Sub

    'Показать как дочернюю форму
    Public Overloads Sub ShowAsChild(ByVal owner As Form, ByVal callback As Action)
        'Отображаем как дочернюю форму
        _showAsChild = True

        'Владелец назначается после отображения
        Me.Owner = Nothing
        ' ShowDialog runs without an owner; the owner is assigned in OnShown after the form
        ' appears.
        _childOwner = owner

        'Сохраняем то, что нужно выполнить по завершению отображения
        _onShown = callback

        'Запускаем в обычном порядке
        Me.ShowDialog()
    End Sub

    'Закрытие формы из кода
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Obsolete("Use frmLoader.CloseFromCode() instead.")>
    Public Sub CloseLegacy()
        CloseFromCode()
    End Sub

    'Закрытие формы из кода
    <EditorBrowsable(EditorBrowsableState.Always)>
    Public Sub CloseFromCode()
        'Если форма отображается с задержкой - передаем закрытие ей
        If (_delayed IsNot Nothing) Then
            Dim pending = _delayed
            ' Cleared before the call, so a CloseFromCode reached again from it closes the form
            ' directly instead of delegating again.
            _delayed = Nothing
            pending.c()
            Return
        End If

        ' Lets the close pass the UserClosing check in OnFormClosing.
        Me._closingFromCode = True
        MyBase.Close()
    End Sub

    'Проверка позиции формы
    Private Sub CheckPosition()
        ' A negative position means the dialog is still parked off screen and must be placed
        ' relative to its owner.
        If (Not IsLoading) AndAlso ((Me.Left < 0) OrElse (Me.Top < 0)) AndAlso (Me.Owner IsNot Nothing) Then
            AppContext.Settings.g.c(Me)
        End If
    End Sub

    'Изменение состояния формы-владельца
    Private Sub OnOwnerChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _ownerEvents.Disposed, _ownerEvents.SizeChanged, _ownerEvents.VisibleChanged, _ownerEvents.Shown, _ownerEvents.Activated
        'Проверка
        If (_ownerEvents Is Nothing) Then Return

        'Когда форма-владелец стала видимой и не свернута
        If (_ownerEvents.Visible) AndAlso (_ownerEvents.WindowState <> FormWindowState.Minimized) Then
            ' Dropping the reference detaches the handlers, so the dialog is shown only once.
            _ownerEvents = Nothing
            CheckPosition()

            Me.Visible = True
            Me.Activate()
        End If
    End Sub

    'Форма загружается
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        'Родительская форма
        Dim parentForm As Form
        If (_showAsChild) Then
            parentForm = _childOwner
        Else
            parentForm = Me.Owner
        End If

        'Настраиваем стартовое положение формы
        If (parentForm Is Nothing) Then
            'Посередине экрана
            StartPosition = FormStartPosition.CenterScreen
        Else
            ' Manual keeps the position set here from being overridden by CenterParent.
            StartPosition = FormStartPosition.Manual
            'Видимость родительской формы
            Dim parentVisible = parentForm.Visible
            ' A minimized owner counts as hidden.
            If (parentForm.WindowState = FormWindowState.Minimized) Then parentVisible = False

            If (parentVisible) Then
                'Задаем позицию по отношению к родителю
                AppContext.Settings.g.d(Me, parentForm)
            Else
                'Убираем форму за пределы экрана до появления родителя
                Location = New Point(Integer.MinValue, Integer.MinValue)
                ' While the owner is hidden or minimized the dialog waits off screen;
                ' OnOwnerChanged shows it once the owner appears.
                _ownerEvents = parentForm
            End If
        End If

        MyBase.OnLoad(e)
    End Sub

    'Форма активирована
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        CheckPosition()

        MyBase.OnActivated(e)
    End Sub

    'Форма была показана пользователю
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)

        ' The callback runs only on the first show, even if the form is shown again.
        Dim firstShow = Not _shownOnce
        _shownOnce = True

        'Запускаем отсчет времени
        Me._startTime = Date.UtcNow
        ' The start time is reset at display, so time spent before showing is not counted.
        If (_showElapsedTime) Then uiElapsedTimer.Enabled = True

        'Назначаем владельца дочерней формы
        If (_showAsChild) Then
            ' Assigned only after the form is visible.
            Me.Owner = _childOwner
            If (_childOwner IsNot Nothing) Then
                MessageService.SetOwnerWindow(Me, ahy.e, _childOwner)
                _childOwner = Nothing
            End If
        End If

        'Выполняем действие после первого отображения
        If (firstShow) Then
            ' Posted to the message loop, so the callback runs after OnShown returns, inside the
            ' modal loop.
            If (_onShown IsNot Nothing) Then BeginInvoke(_onShown)
        End If
    End Sub

    'Пользователь не может закрыть форму сам
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only user closing is blocked; closes with other reasons always pass.
        If (e.CloseReason = CloseReason.UserClosing) AndAlso (Not _closingFromCode) Then e.Cancel = True
    End Sub

    'Форма закрывается
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)

        If (Not e.Cancel) Then
            ' Child state is cleared so that a later show does not reuse the old owner.
            If (_showAsChild) Then
                _showAsChild = False
                _childOwner = Nothing
                Me.Owner = Nothing
            End If
        End If
    End Sub

    'Форма уничтожена
    Private Sub OnDisposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Keeps owner events from reaching a disposed dialog.
        _ownerEvents = Nothing
    End Sub

    'Изменение прошедшего времени выполнения
    Private Sub OnElapsedTimerTick(ByVal sender As Object, ByVal e As EventArgs) Handles uiElapsedTimer.Tick
        UpdateDescription()
    End Sub

    'Нажата кнопка отмены
    Private Sub OnCancelButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles uiCancelButton.Click
        ' Disabled so that a second click does not raise Cancelled again.
        uiCancelButton.Enabled = False
        RequestCancel()
    End Sub

    'Создание формы
    Public Shared Function CreateDefault(Optional ByVal mode As LoadingMode = LoadingMode.Default2) As LoadingDialog
        Return Create(mode, Nothing)
    End Function

    'Создание формы с настройкой
    Public Shared Function CreateWithSetup(ByVal setup As Action(Of ILoadingDialog)) As LoadingDialog
        Return Create(LoadingMode.Default2, setup)
    End Function

    'Создание формы заданного вида
    Public Shared Function Create(ByVal mode As LoadingMode, ByVal setup As Action(Of ILoadingDialog)) As LoadingDialog
        Dim dialog As New LoadingDialog

        'Настраиваем вид отображения
        Select Case mode
            Case LoadingMode.WithTitle
                ' This mode also enables cancelling.
                dialog.Title = StringTable.a(102611)
                dialog.CanCancel = True

            Case LoadingMode.WithDescription
                dialog.Description = StringTable.a(102592)
        End Select

        'Дополнительная настройка
        If (setup IsNot Nothing) Then setup(dialog)

        'Описание
        dialog.UpdateDescription()

        Return dialog
    End Function
End Class
