Partial Class MainForm
    Inherits FormBase

    Friend WithEvents pnlTaskViewContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlNotesContainer As System.Windows.Forms.Panel
    Friend WithEvents splitVertical As System.Windows.Forms.Splitter
    Friend WithEvents rtbNotes As NoteEditor
    Friend WithEvents pnlAttachments As System.Windows.Forms.Panel
    Friend WithEvents chAttachmentName As ComponentOwl.BetterListView.BetterListViewColumnHeader
    Friend WithEvents chAttachmentType As ComponentOwl.BetterListView.BetterListViewColumnHeader
    Friend WithEvents chAttachmentDetails As ComponentOwl.BetterListView.BetterListViewColumnHeader
    Friend WithEvents chAttachmentCreationDate As ComponentOwl.BetterListView.BetterListViewColumnHeader
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents pnlNoDatabase As System.Windows.Forms.Panel
    Friend WithEvents btnOpenDatabase As System.Windows.Forms.Button
    Friend WithEvents btnNewDatabase As System.Windows.Forms.Button
    Friend WithEvents lblNoDatabaseOpenedReason As System.Windows.Forms.Label
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents tmrShowFrmTrial As System.Windows.Forms.Timer
    Friend WithEvents tmrShowQuickStartGuide As System.Windows.Forms.Timer
    Friend WithEvents pnlOpeningDatabase As System.Windows.Forms.Panel
    Friend WithEvents lblDatabaseIsOpening As System.Windows.Forms.Label
    Friend WithEvents tmrOpenDatabase As System.Windows.Forms.Timer
    Friend WithEvents tmrShowFrmPromoUpgradeToSTDL As System.Windows.Forms.Timer
    Friend WithEvents SpellChecker As DevExpress.XtraSpellChecker.SpellChecker
    Friend WithEvents uiSplitCalendarNavigator As System.Windows.Forms.Splitter
    Friend WithEvents pnlTreeAndCalendarContainer As System.Windows.Forms.Panel

    Private WithEvents myBarManager As ToolbarManager

    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl

    Private WithEvents mnuAddMultipleTasks As BarButton
    Private WithEvents barMnuNewDatabase As BarSubMenu

    Private WithEvents barMnuOpenDatabase As BarSubMenu
    Private WithEvents barBtnCopyDatabase As BarButton
    Private WithEvents barBtnMoveDatabase As BarButton

    Private WithEvents barBtnPrintOrExport As BarButton
    Private WithEvents barBtnImportWizard As BarButton
    Private WithEvents barBtnDeployToUsb As BarButton
    Private WithEvents barBtnUpgradeToStdlInFileMenu As BarButton
    Private WithEvents barMnuAdvanced As BarSubMenu
    Private WithEvents barBtnHideToTray As BarButton
    Private WithEvents barBtnExit As BarButton

    Private WithEvents barBtnExportTree As BarButton
    Private WithEvents barBtnExportToStdlOnline As BarButton

    Private WithEvents barBtnImportTaskCoach As BarButton
    Private WithEvents barBtnImportDailyToDoList As BarButton
    Private WithEvents barBtnImportPowerToDoList As BarButton
    Private WithEvents barBtnImportSwiftToDoListLite As BarButton
    Private WithEvents barBtnImportTreeNotes As BarButton

    Private WithEvents barBtnDatabaseInfo As BarButton

    Private WithEvents barChkEnableBeta As BarCheck

    Private WithEvents barBtnTimeTracker As BarButton

    Private WithEvents barBtnStartTimeTracker90Minutes As BarButton
    Private WithEvents barBtnStartTimeTracker60Minutes As BarButton
    Private WithEvents barBtnStartTimeTracker50Minutes As BarButton
    Private WithEvents barBtnStartTimeTracker45Minutes As BarButton
    Private WithEvents barBtnStartTimeTracker40Minutes As BarButton
    Private WithEvents barBtnStartTimeTracker30Minutes As BarButton
    Private WithEvents barBtnStartTimeTracker20Minutes As BarButton
    Private WithEvents barBtnStartTimeTracker15Minutes As BarButton
    Private WithEvents barBtnStartTimeTracker10Minutes As BarButton
    Private WithEvents barBtnStartTimeTracker5Minutes As BarButton
    Private WithEvents barMnuMultiPriority As BarSubMenu
    Private WithEvents barBtnMultiDueDate As BarButton
    Private WithEvents barBtnMultiStartDate As BarButton
    Private WithEvents barBtnMultiCompletionDate As BarButton
    Private WithEvents barMnuMultiType As BarSubMenu
    Private WithEvents barMnuMultiAssignedTo As BarSubMenu
    Private WithEvents barMnuMultiContext As BarSubMenu
    Private WithEvents barBtnMultiTimeEstimate As BarButton
    Private WithEvents barBtnMultiTimeSpent As BarButton
    Private WithEvents barMnuMultiPercent As BarSubMenu
    Private WithEvents barBtnMultiDisableReminders As BarButton
    Private WithEvents barBtnMultiPriorityIncrease As BarButton
    Private WithEvents barBtnMultiPriorityDecrease As BarButton
    Private WithEvents barBtnMultiPriorityNew As BarButton
    Private WithEvents barBtnMultiTypeEmpty As BarButton
    Private WithEvents barBtnMultiTypeNew As BarButton
    Private WithEvents barBtnMultiAssigneeSet As BarButton
    Private WithEvents barBtnMultiContactNew As BarButton
    Private WithEvents barBtnMultiContextEmpty As BarButton
    Private WithEvents barBtnMultiContextNew As BarButton
    Private WithEvents barBtnMultiPercent0 As BarButton

End Class
