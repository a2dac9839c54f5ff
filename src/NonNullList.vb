''' <summary>
''' List over a fresh List(Of T) that refuses Nothing. The indexer setter, Add and Insert throw
''' ArgumentNullException before forwarding to ForwardingList. The constructor feeds initial values
''' through Add, so one Nothing among them aborts construction. Reads are not checked. When T is a
''' value type, Is Nothing is always False, so nothing is rejected.
''' </summary>
Friend Class NonNullList(Of T)
    Inherits ForwardingList(Of T)
    Implements IListEx(Of T)

#Region "Constructor"

    Public Sub New(Optional ByVal values As IEnumerable(Of T) = Nothing)
        MyBase.New(New List(Of T))

        If values IsNot Nothing Then
            CollectionHelper.Each(values, AddressOf Me.Add)
        End If
    End Sub

#End Region

#Region "Implementation"

    ''' <exception cref="ArgumentNullException"> If item is null. </exception>
    Default Public Overrides Property Item(ByVal index As Integer) As T
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As T)
            If value Is Nothing Then Throw New ArgumentNullException("value")

            MyBase.Item(index) = value
        End Set
    End Property

    ''' <exception cref="ArgumentNullException"> If item is null. </exception>
    Public Overrides Sub Add(ByVal item As T)
        If item Is Nothing Then Throw New ArgumentNullException("item")

        MyBase.Add(item)
    End Sub

    ''' <exception cref="ArgumentNullException"> If item is null. </exception>
    Public Overrides Sub Insert(ByVal index As Integer, ByVal item As T)
        If item Is Nothing Then Throw New ArgumentNullException("item")

        MyBase.Insert(index, item)
    End Sub

#End Region

End Class
