''' <summary>
''' Holds two tree nodes together as one object, First and Second.
''' </summary>
Friend NotInheritable Class NodePair
    Friend First As TreeNode2
    Friend Second As TreeNode2
    Public Sub New()
        MyBase.New()
    End Sub
End Class
