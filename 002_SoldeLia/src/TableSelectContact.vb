''' <summary>
''' A TableLayoutPanel that shows the chosen contacts as removable item controls in pnlContracts,
''' next to the text box mTxtInputBox. Each contact becomes one CtrlSelectContactItem whose Tag
''' holds the ContactSelectInfo. m_Items mirrors those item controls in the order they were added,
''' and SelectedContacts reports them in that order. Contacts are added through
''' AddNewContactToPanel, directly or through SetContacts, and removed through RemoveItem, either
''' from an item's remove click or from RemoveAllContacts. Both paths end by calling
''' OnSelectContactChanged, which a size change of pnlContracts also calls.
''' </summary>
Public Class TableSelectContact
    Inherits TableLayoutPanel


    ''' <summary>
    ''' 输入框高度变化
    ''' </summary>
    Public Event InputBoxHeigthChange As InputBoxHeightChangeHandler

    ''' <summary>
    ''' One entry per item control in pnlContracts, in the order of adding; it must stay in step
    ''' with the panel's children, because removal and SelectedContacts go through this list.
    ''' </summary>
    Private m_Items As List(Of CtrlSelectContactItem)
    Private m_Contacts As List(Of ContactSelectInfo)
    '正在拖动input box
    Private m_TouchinputBox As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Must run before anything touches m_Items, or AddNewContactToPanel and RemoveAllContacts
        ' would fail on a Nothing list.
        InitControls()

        ' These handlers are attached once for the life of the control; RemoveItem detaches only
        ' the per-item handlers.
        AddHandler mTxtInputBox.GotFocus, AddressOf mTxtInputBox_GotFocus
        AddHandler pnlContracts.SizeChanged, AddressOf pnlContracts_SizeChanged
        AddHandler mTxtInputBox.KeyDown, AddressOf mTxtInputBox_KeyDown
        AddHandler Me.GotFocus, AddressOf TableSelectContact_GotFocus
        AddHandler mTxtInputBox.Leave, AddressOf mTxtInputBox_Leave
    End Sub


    Private Sub InitControls()

        m_Items = New List(Of CtrlSelectContactItem)
        m_Contacts = New List(Of ContactSelectInfo)

    End Sub

    Private Sub UpdatepnlContracts()
        ' A height of 0 in MaximumSize means no height limit, so the panel can grow downwards; its
        ' width is capped 10 pixels below this control, e.g. 290 for a 300-wide control.
        pnlContracts.MaximumSize = New Size(Me.Width - 10, 0)
    End Sub

    Public Sub SetContacts(ByVal data As List(Of ContactSelectInfo))

        ' Nothing is ignored. Otherwise the list is appended to the existing items rather than
        ' replacing them, and entries already shown are skipped by AddNewContactToPanel.
        If data Is Nothing Then
            Return
        End If

        For Each i In data
            AddNewContactToPanel(i)
        Next
    End Sub
    Public Sub SetInputFocus()
        Dim timer As New System.Windows.Forms.Timer()
        RemoveHandler timer.Tick, AddressOf timer_Tick
        AddHandler timer.Tick, AddressOf timer_Tick

        ' Focus is moved straight away, not on the tick. The timer starts at its default interval
        ' and stops itself on its first tick.
        timer.Enabled = True
        mTxtInputBox.Focus()
    End Sub
    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender is the timer that raised Tick, so disabling it here makes each timer fire
        ' only once.
        CType(sender, Timer).Enabled = False
    End Sub

    Private Sub pnlContracts_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' A change in the panel's size, such as items wrapping to a new row, goes through the same
        ' notification as adding or removing a contact.
        OnSelectContactChanged()

    End Sub


    ''' <summary>
    ''' 选择联系人改变
    ''' </summary>
    Private Sub OnSelectContactChanged()

    End Sub

    Private Sub mTxtInputBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub InputBox_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    End Sub
    Private Sub InputBox_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Repaints only while the drag flag is set, so ordinary mouse movement causes no redraw.
        If m_TouchinputBox = True Then
            Me.Invalidate()
        End If
    End Sub
    Private Sub mTxtInputBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

    End Sub
    Private Sub mTxtInputBox_Leave(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub mTxtInputBox_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Protected Overloads Overrides Sub OnNotifyMessage(ByVal m As Message)

    End Sub
    Private Sub mTxtInputBox_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
    End Sub
    Public Sub RemoveAllContacts()

        ' Walks backwards because RemoveItem shrinks m_Items; with three items it removes indices
        ' 2, 1, 0, where a forward loop would skip entries.
        For i As Integer = m_Items.Count - 1 To 0 Step -1
            RemoveItem(m_Items(i))
        Next
    End Sub
    Private Sub ResetInputBox()

    End Sub
    Private Sub FocusInputBox()
        ' Goes through SetInputFocus so that every focus request follows the same path.
        Me.SetInputFocus()
    End Sub
    Private Function GetInputContact() As Object
        Return Nothing
    End Function
    Private Sub pnlContracts_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub mTxtInputBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    End Sub

    Private Sub TableSelectContact_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub TableSelectContact_GotFocus(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' 开始添加联系人
    ''' </summary>
    Public Sub BeginAddContact()

        ' Clears only m_Contacts; item controls already in the panel, and m_Items, are kept.
        m_Contacts.Clear()
    End Sub

    ''' <summary>
    ''' 结束联系人添加过程
    ''' </summary>
    Public Sub EndAddContact()
    End Sub

    ''' <summary>
    ''' 添加新的联系人到面板
    ''' </summary>
    Public Sub AddNewContactToPanel(ByVal contactSelectItem As ContactSelectInfo)
        ' Matches by reference on Tag, so the same ContactSelectInfo object passed twice is shown
        ' once, while two distinct objects with equal numbers both appear.
        Dim items = From x In m_Items Where x.Tag Is contactSelectItem
        If items.Count = 0 Then
            Dim item As New CtrlSelectContactItem()
            item.Tag = contactSelectItem
            item.lblDisplayName.Text = contactSelectItem.DisplayName
            item.lblPhone.Text = contactSelectItem.Number
            item.Text = contactSelectItem.Number
            Me.pnlContracts.Controls.Add(item)


            ' Moves the new item to the back of the panel's z-order.
            item.SendToBack()
            AddHandler item.KeyDown, AddressOf Item_KeyDown
            AddHandler item.RemoveClick, AddressOf Item_RemoveClick

            ' Recorded only after the control is in the panel, and OnSelectContactChanged fires
            ' only for real additions, never for duplicates.
            m_Items.Add(item)
            OnSelectContactChanged()
        End If
    End Sub
    Private Function FindContactItem(ByVal contact As ContactSelectInfo) As Object
        Return Nothing
    End Function
    Public ReadOnly Property SelectedContacts() As List(Of ContactSelectInfo)
        Get
            ' Builds a new list on each read, in m_Items order, so changing the returned list
            ' leaves the control untouched.
            Return m_Items.Select(Function(i) CType(i.Tag, ContactSelectInfo)).ToList()
        End Get
    End Property

    Private Sub RemoveItem(ByVal item As CtrlSelectContactItem)
        ' The item leaves the list and the panel and loses its handlers before the change is
        ' reported; it is disposed last, so it is still intact while OnSelectContactChanged runs.
        m_Items.Remove(item)
        pnlContracts.Controls.Remove(item)
        RemoveHandler item.KeyDown, AddressOf Item_KeyDown
        RemoveHandler item.RemoveClick, AddressOf Item_RemoveClick

        OnSelectContactChanged()
        item.Dispose()
    End Sub
    Private Sub Item_RemoveClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' The sender is the item whose remove action was clicked, so only that contact is removed.
        RemoveItem(CType(sender, CtrlSelectContactItem))
    End Sub
    Private Sub Item_KeyDown(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
End Class
