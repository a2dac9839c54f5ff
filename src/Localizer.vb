''' <summary>
''' The task editor's source of texts (TaskEditorForm keeps one). The program's texts come from
''' StringTable.
''' </summary>
Friend NotInheritable Class Localizer
End Class
