Imports System.ComponentModel

''' <summary>
''' A popup menu that adds its items when it pops up for the first time.
''' </summary>
Friend Class BarPopupMenu
    Inherits PopupMenu

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyBase.New(container)
    End Sub

    ''' <summary>
    ''' Fired when item in dropdown is clicked.
    ''' </summary>
    <Category("Action")>
    Public Event PrimaryItemClicked As PrimaryClickHandler
    ''' <summary>
    ''' Fired when item in dropdown is clicked through the secondary handler.
    ''' </summary>
    <Category("Action")>
    Public Event SecondaryItemClicked As SecondaryClickHandler

    Private setup As Boolean = False
    ''' <summary>
    ''' Items are built on the first BeforePopup rather than in the constructor.
    ''' </summary>
    Private Sub BarPopupMenu_BeforePopup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.BeforePopup
        AddItemsToPopup()
    End Sub
    ''' <summary>
    ''' Adds items to the dropdown, if they don't already exist.
    ''' </summary>
    Private Sub AddItemsToPopup()
        If setup = True Then Exit Sub
        ' The flag is set before setup runs, so items are added at most once, and a failing setup
        ' is not retried.
        setup = True
        SetupMenuItems(Me, AddressOf PrimaryItemClick, AddressOf SecondaryItemClick)
    End Sub
    Private Sub PrimaryItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Tag must convert to Integer; CInt gives 0 for a Tag of Nothing.
        Dim tag As Integer = CInt(e.Item.Tag)
        RaiseEvent PrimaryItemClicked(sender, New PrimaryItemClickArgs(tag))
    End Sub
    Private Sub SecondaryItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim tag As Integer = CInt(e.Item.Tag)
        RaiseEvent SecondaryItemClicked(sender, New SecondaryItemClickArgs(tag))
    End Sub
End Class
