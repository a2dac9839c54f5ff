''' <summary>
''' What an open or save file dialog of an IDialogPresenter gives back.
''' </summary>
Friend NotInheritable Class FileDialogResult
End Class
