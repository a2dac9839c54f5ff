' Declares named constants for attachment data: table names, column names, two integer kinds with
' values 1 and 2, and five lower-case type-name strings. Nothing here computes or reads data.
Partial Friend NotInheritable Class DataMigrator
    Partial Private Class AttachmentSchema
        Private Const AttachmentTable As String = "attachment"
        Private Const TreeTable As String = "tree"

        Private Const MemoAttachmentsTable As String = "memo_attachments"
        Private Const TasksTable As String = "tasks"
        Private Const AttachmentsTable As String = "attachments"

        Private Const FileKind As Integer = 1
        Private Const FolderKind As Integer = 2

        Private Const ParentIdColumn As String = "parent_id"
        Private Const ParentTypeColumn As String = "parent_type"
        Private Const TypeColumn As String = "type"
        Private Const NameColumn As String = "name"

        Private Const UrlColumn As String = "url"
        Private Const EmailColumn As String = "email"
        Private Const FilePathColumn As String = "file_path"
        Private Const FolderPathColumn As String = "folder_path"
        Private Const DataSizeColumn As String = "attachment_data_size"
        Private Const DataIdColumn As String = "attachment_data_id"
        Private Const EmbeddedFromPathColumn As String = "embedded_from_path"
        Private Const AttachedTaskIdColumn As String = "attached_task_id"

        Private Const FileType As String = "file"
        Private Const FolderType As String = "folder"
        Private Const EmailType As String = "email"
        Private Const UrlType As String = "url"
        Private Const EmbeddedFileType As String = "embedded_file"
    End Class
End Class
