''' <summary>
''' Marks a dialog that arranges its own panels (the task editor).
''' </summary>
Friend Interface IDialogLayout
End Interface

''' <summary>
''' Marks a dialog whose action buttons other parts of the program may drive (the task editor).
''' </summary>
Friend Interface IActionPanel
End Interface
