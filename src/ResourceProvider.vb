''' <summary>
''' The task editor's source of images (TaskEditorForm keeps one). The program's images are in
''' My.Resources.
''' </summary>
Friend NotInheritable Class ResourceProvider
End Class
