' Provides a tab strip control that keeps an ordered list of tab buttons and draws them itself.
' The constructor creates seven buttons by default. AddButton wires each button's SelectedChanged,
' Close and Refresh events to this control, and RemoveButton unwires them before dropping the
' button. The selection is held as a button type, not an index. Setting SelectedButtonType stores
' the type and invalidates the control, and the next OnPaint marks the matching button selected
' before each button paints onto the shared Graphics. A button's close request raises Remove with
' its type, then removes that button.
Imports System.Drawing.Drawing2D
Imports quameVik.Components
Imports quameVik.Android

Public Class AirTabControl
    Inherits Control

    Private m_nSelectedIndex As Integer = 0
    ''' <summary>
    ''' List order is creation order and also paint order. Each entry has its event handlers
    ''' attached for as long as it is in the list.
    ''' </summary>
    Private m_ltButtons As New List(Of AirTabControlButton)
    Private m_clButtonBackColor As Color = Color.FromArgb(235, 235, 235)

    Public Event SelectedChanged As EventHandler
    Public Event Remove As EventHandler(Of AirEventArgs(Of AirTabControlButtonType))
    Public Event Closeing As EventHandler(Of AirEventArgs(Of AirTabControlButtonType, Boolean))

    Sub New()
        ' Height is an Integer, so the value is stored as 35.
        Me.Height = 35.02
        ' These buttons are added in this order and are painted in this order. Each AddButton call
        ' also invalidates the control.
        Me.AddButton(AirTabControlButtonType.Photos)
        Me.AddButton(AirTabControlButtonType.Videos)
        Me.AddButton(AirTabControlButtonType.Music)
        Me.AddButton(AirTabControlButtonType.Books)
        Me.AddButton(AirTabControlButtonType.Ringtones)
        Me.AddButton(AirTabControlButtonType.Chat)
        Me.AddButton(AirTabControlButtonType.ICloud)
    End Sub



    ''' <summary>
    ''' Defaults to Photos, the first button created in the constructor, so that tab shows as
    ''' selected on the first paint.
    ''' </summary>
    Private m_btCurrentButtonType As AirTabControlButtonType = AirTabControlButtonType.Photos
    Private m_mCurrentButton As AirTabControlButton
    Public Property SelectedButtonType As AirTabControlButtonType
        Get
            Return m_btCurrentButtonType
        End Get
        Set(ByVal value As AirTabControlButtonType)
            m_btCurrentButtonType = value
            Me.SelectButtonType(value)
        End Set
    End Property

    Public Sub UpdateButtons()

    End Sub

    Private Sub UpdateLayout()

    End Sub


    ''' <summary>
    ''' Only requests a repaint. The selected tab is taken from m_btCurrentButtonType in OnPaint, so
    ''' the SelectedButtonType setter is what changes it.
    ''' </summary>
    Public Sub SelectButtonType(ByVal btButtonType As AirTabControlButtonType)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Updates every button of that type and leaves the list unchanged when none matches. AddButton
    ''' does not reject duplicate types, so more than one button can match.
    ''' </summary>
    Public Sub RefreshButtonText(ByVal btButtonType As AirTabControlButtonType, ByVal strText As String)
        For Each mButton In m_ltButtons

            If (mButton.Type = btButtonType) Then
                mButton.Text = strText
            End If
        Next
    End Sub

    ''' <summary>
    ''' No duplicate check is made. Call HaveButton first if a type must appear only once. The new
    ''' button is returned so the caller can set more of its properties.
    ''' </summary>
    Public Function AddButton(ByVal btButtonType As AirTabControlButtonType) As AirTabControlButton
        Dim mButton As New AirTabControlButton
        mButton.Type = btButtonType
        m_ltButtons.Add(mButton)
        AddHandler mButton.SelectedChanged, AddressOf Me.On_mButton_SelectedChanged
        AddHandler mButton.Close, AddressOf Me.On_mButton_CloseClick
        AddHandler mButton.Refresh, AddressOf Me.On_mButton_Refresh

        Me.Invalidate()
        Return mButton
    End Function


    Public Sub RemoveButton(ByVal btButtonType As AirTabControlButtonType)
        Dim mBtn As AirTabControlButton = Nothing

        ' Only the first button of the type is unhooked and removed, because of Exit For.
        For Each mButton In m_ltButtons
            If (mButton.Type = btButtonType) Then
                mBtn = mButton
                RemoveHandler mButton.SelectedChanged, AddressOf Me.On_mButton_SelectedChanged
                RemoveHandler mButton.Close, AddressOf Me.On_mButton_CloseClick
                RemoveHandler mButton.Refresh, AddressOf Me.On_mButton_Refresh
                Exit For
            End If
        Next
        ' When no button matched, mBtn is still Nothing, and List.Remove finds nothing to remove.
        Me.m_ltButtons.Remove(mBtn)
        Me.Invalidate()
    End Sub

    Public Function HaveButton(ByVal btButtonType As AirTabControlButtonType) As Boolean

        For Each tbButton In Me.m_ltButtons
            If tbButton.Type = btButtonType Then
                Return True
            End If
        Next
        Return False

    End Function

    Public Sub SetButtonText(ByVal buttonType As AirTargetType, ByVal strText As String)
        For Each mButton In m_ltButtons
            If (mButton.Type = buttonType) Then
                mButton.Text = strText
            End If
        Next
    End Sub


    Private m_nMaxLeft As Integer = 0

    ''' <summary>
    ''' Remove is raised before the button leaves the list, so handlers still see it, and HaveButton
    ''' returns True during the event.
    ''' </summary>
    Private Sub On_mButton_Close(ByVal sender As AirTabControlButton)
        Dim mType As AirTabControlButtonType = sender.Type

        RaiseEvent Remove(Me, New AirEventArgs(Of AirTabControlButtonType)(mType))
        Me.RemoveButton(mType)

    End Sub

    Private Sub On_mButton_SelectedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' DirectCast throws InvalidCastException if the sender is not an AirTabControlButton.
        Dim mButton As AirTabControlButton = DirectCast(sender, AirTabControlButton)
    End Sub

    ''' <summary>
    ''' Redraws the whole control at once. The rectangle carried in e is not used to limit the
    ''' redraw.
    ''' </summary>
    Private Sub On_mButton_Refresh(ByVal sender As Object, ByVal e As AirEventArgs(Of Rectangle))

        Refresh()
    End Sub

    ''' <summary>
    ''' Adapts the EventHandler signature of the button's Close event to the typed close handler.
    ''' </summary>
    Private Sub On_mButton_CloseClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.On_mButton_Close(DirectCast(sender, AirTabControlButton))
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        ' At run time an empty list gets a Videos1 button, so the strip is not painted empty
        ' outside the designer. That AddButton call invalidates the control and queues one more
        ' paint.
        If Not Me.DesignMode AndAlso m_ltButtons.Count = 0 Then
            Me.AddButton(AirTabControlButtonType.Videos1)
        End If

        Dim mGr As Graphics = e.Graphics
        Dim mBackColor As Color = Me.BackColor
        mGr.SmoothingMode = SmoothingMode.AntiAlias
        mGr.Clear(mBackColor)
        Dim mBounds As Rectangle = Me.ClientRectangle

        ' The tab matching SelectedButtonType is marked selected and the others cleared on every
        ' paint, which raises their SelectedChanged each time.
        For Each mButton In m_ltButtons
            mButton.Selected = (mButton.Type = m_btCurrentButtonType)
        Next

        ' Later buttons in the list are drawn over earlier ones wherever their areas overlap.
        For Each mButton In m_ltButtons
            mButton.Paint(mGr)
        Next

    End Sub

    ''' <summary>
    ''' The base method is not called, so subscribers to this control's MouseMove event are not
    ''' notified.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)

    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        ' Calling the base method keeps the control's MouseDown event raised.
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)


    End Sub

End Class
