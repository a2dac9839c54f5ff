''' <summary>
''' Binary tree node with Left and Right links, an IsLeaf flag and an unsigned 16-bit Symbol.
''' </summary>
Friend NotInheritable Class TreeNode2
    Public Sub New()
        MyBase.New()
    End Sub
    Friend IsLeaf As Boolean
    Friend Symbol As UShort
    Friend Left As TreeNode2
    Friend Right As TreeNode2
End Class
