' Implements a top bar user control that shows a title and a record time, switches the visibility
' or enabled state of its buttons, and re-publishes button clicks as its own events. Each custom
' event keeps its subscribers in a private delegate field, and the matching Click handler invokes
' that field with the control itself as sender, so hosts never deal with the inner buttons. The
' listening button chooses between two events based on its Selected flag, and SetListeningState
' updates that flag on the UI thread from any calling thread. OnConnected and OnDisconnected have
' handler signatures so a host can wire them to its connection events.
Imports System.Windows.Forms
Imports quameVik.Android
Imports quameVik.Components
Imports System.Drawing

Partial Public Class ucVNCTop
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Set to True by OnConnected and back to False by OnDisconnected, so it reflects whichever of
    ''' the two the host called last.
    ''' </summary>
    Private m_bIsConnected As Boolean

    ''' <summary>
    ''' Holds one multicast delegate per public event. AddHandler combines into it and RemoveHandler
    ''' removes from it, so it returns to Nothing once the last subscriber leaves. That is why every
    ''' raise site checks for Nothing first.
    ''' </summary>
    Private m_eMiniClick As EventHandler
    Private m_eMaxClick As EventHandler
    Private m_eNormalClick As EventHandler
    Private m_eCloseClick As EventHandler
    Private m_eInMainClick As EventHandler
    Private m_eRotateClick As EventHandler
    Private m_eFullScreenClick As EventHandler
    Private m_eEnableListeningClick As EventHandler
    Private m_eDisableListeningClick As EventHandler
    ''' <summary>
    ''' Unlike the other fields, this one holds handlers that expect an AirEventArgs(Of Integer)
    ''' payload instead of plain EventArgs.
    ''' </summary>
    Private m_eChangeCastQualityClick As EventHandler(Of AirEventArgs(Of Integer))

    Private m_bInVisible As Boolean
    Private m_nLastLeft As Integer
    Private m_ptMove As Point

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
    End Sub

#Region "TopText and RecordTime"
    ''' <summary>
    ''' Sets or gets top text.
    ''' </summary>
    Public Property TopText() As String
        Get
            ' Returns whatever the label holds, so after a Nothing assignment through the setter
            ' this yields an empty string rather than Nothing.
            Return lblTopText.Text
        End Get
        Set(ByVal value As String)
            ' In Visual Basic a string compared with = Nothing is true both for Nothing and for
            ' "", so either input stores String.Empty in the label.
            If (value = Nothing) Then
                lblTopText.Text = String.Empty
            Else
                lblTopText.Text = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Sets or gets record time.
    ''' </summary>
    Public Property RecordTime() As String
        Get
            Return lblRecordTime.Text
        End Get
        Set(ByVal value As String)
            ' No normalization is done here, unlike TopText; the value goes straight to the label.
            lblRecordTime.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets the value indicating whether record time block is visible.
    ''' </summary>
    Public Property RecordTimeVisible() As Boolean
        Get
            ' Reads the panel's own Visible flag, which WinForms reports as False while any parent
            ' is hidden, even after True was assigned.
            Return pnlRecordTime.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlRecordTime.Visible = value
        End Set
    End Property
#End Region

#Region "Maximize enable and visibality"
    ''' <summary>
    ''' Sets or get the value which indicates whether maximization is enabled.
    ''' </summary>
    Public Property MaximizeEnabled() As Boolean
        Get
            ' A disabled btnMax raises no Click, so the Max event cannot fire until this is set
            ' back to True.
            Return btnMax.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnMax.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or get the value which indicates whether window is maximized.
    ''' </summary>
    Public Property Maximize() As Boolean
        Get
            ' Reads and writes only the maximize button's visibility; nothing in this property
            ' changes the actual window state.
            Return btnMax.Visible
        End Get
        Set(ByVal value As Boolean)
            btnMax.Visible = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Sets or gets the value which indicates whether the window is in visible state.
    ''' </summary>
    Public Property InVisible() As Boolean
        Get
            ' Maps directly to the visibility of btnIn, the button whose click raises InMain.
            Return btnIn.Visible
        End Get
        Set(ByVal value As Boolean)
            btnIn.Visible = value
        End Set
    End Property

#Region "Events"

    Public Custom Event Mini As EventHandler
        AddHandler(ByVal value As EventHandler)
            ' Combining with a Nothing field returns the new handler itself, so the first
            ' subscriber needs no special case; adding the same handler twice makes it run twice.
            m_eMiniClick = [Delegate].Combine(m_eMiniClick, value)
        End AddHandler

        RemoveHandler(ByVal value As EventHandler)
            m_eMiniClick = [Delegate].Remove(m_eMiniClick, value)
        End RemoveHandler

        RaiseEvent(ByVal a As Object, ByVal c As System.EventArgs)
        End RaiseEvent
    End Event

    Public Custom Event Max As EventHandler
        AddHandler(ByVal value As EventHandler)
            m_eMaxClick = [Delegate].Combine(m_eMaxClick, value)
        End AddHandler

        RemoveHandler(ByVal value As EventHandler)
            m_eMaxClick = [Delegate].Remove(m_eMaxClick, value)
        End RemoveHandler

        RaiseEvent(ByVal a As Object, ByVal c As System.EventArgs)
        End RaiseEvent
    End Event

    Public Custom Event Normal As EventHandler
        AddHandler(ByVal value As EventHandler)
            m_eNormalClick = [Delegate].Combine(m_eNormalClick, value)
        End AddHandler

        RemoveHandler(ByVal value As EventHandler)
            m_eNormalClick = [Delegate].Remove(m_eNormalClick, value)
        End RemoveHandler

        RaiseEvent(ByVal a As Object, ByVal c As System.EventArgs)
        End RaiseEvent
    End Event

    Public Custom Event Close As EventHandler
        AddHandler(ByVal value As EventHandler)
            m_eCloseClick = [Delegate].Combine(m_eCloseClick, value)
        End AddHandler

        RemoveHandler(ByVal value As EventHandler)
            m_eCloseClick = [Delegate].Remove(m_eCloseClick, value)
        End RemoveHandler

        RaiseEvent(ByVal a As Object, ByVal c As System.EventArgs)
        End RaiseEvent
    End Event

    Public Custom Event InMain As EventHandler
        AddHandler(ByVal value As EventHandler)
            m_eInMainClick = [Delegate].Combine(m_eInMainClick, value)
        End AddHandler

        RemoveHandler(ByVal value As EventHandler)
            m_eInMainClick = [Delegate].Remove(m_eInMainClick, value)
        End RemoveHandler

        RaiseEvent(ByVal a As Object, ByVal c As System.EventArgs)
        End RaiseEvent
    End Event

    Public Custom Event Rotate As EventHandler
        AddHandler(ByVal value As EventHandler)
            m_eRotateClick = [Delegate].Combine(m_eRotateClick, value)
        End AddHandler

        RemoveHandler(ByVal value As EventHandler)
            m_eRotateClick = [Delegate].Remove(m_eRotateClick, value)
        End RemoveHandler

        RaiseEvent(ByVal a As Object, ByVal c As System.EventArgs)
        End RaiseEvent
    End Event

    Public Custom Event FullScreen As EventHandler
        AddHandler(ByVal value As EventHandler)
            m_eFullScreenClick = [Delegate].Combine(m_eFullScreenClick, value)
        End AddHandler

        RemoveHandler(ByVal value As EventHandler)
            m_eFullScreenClick = [Delegate].Remove(m_eFullScreenClick, value)
        End RemoveHandler

        RaiseEvent(ByVal a As Object, ByVal c As System.EventArgs)
        End RaiseEvent
    End Event

    Public Custom Event EnableListening As EventHandler
        AddHandler(ByVal value As EventHandler)
            m_eEnableListeningClick = [Delegate].Combine(m_eEnableListeningClick, value)
        End AddHandler

        RemoveHandler(ByVal value As EventHandler)
            m_eEnableListeningClick = [Delegate].Remove(m_eEnableListeningClick, value)
        End RemoveHandler

        RaiseEvent(ByVal a As Object, ByVal c As System.EventArgs)
        End RaiseEvent
    End Event

    Public Custom Event DisableListening As EventHandler
        AddHandler(ByVal value As EventHandler)
            m_eDisableListeningClick = [Delegate].Combine(m_eDisableListeningClick, value)
        End AddHandler

        RemoveHandler(ByVal value As EventHandler)
            m_eDisableListeningClick = [Delegate].Remove(m_eDisableListeningClick, value)
        End RemoveHandler

        RaiseEvent(ByVal a As Object, ByVal c As System.EventArgs)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Subscribers are stored like the other events, but they receive an AirEventArgs(Of Integer)
    ''' argument.
    ''' </summary>
    Public Custom Event OnChangeCastQuality As EventHandler(Of AirEventArgs(Of Integer))
        AddHandler(ByVal value As EventHandler(Of AirEventArgs(Of Integer)))
            m_eChangeCastQualityClick = [Delegate].Combine(m_eChangeCastQualityClick, value)
        End AddHandler

        RemoveHandler(ByVal value As EventHandler(Of AirEventArgs(Of Integer)))
            m_eChangeCastQualityClick = [Delegate].Remove(m_eChangeCastQualityClick, value)
        End RemoveHandler

        RaiseEvent(ByVal a As Object, ByVal c As AirEventArgs(Of Integer))
        End RaiseEvent
    End Event

#End Region

#Region "Window state control"
    ''' <summary>
    ''' Passes Me rather than the clicked button as sender, and always EventArgs.Empty, so
    ''' subscribers learn only which event fired.
    ''' </summary>
    Private Sub btnMini_MouseClick(ByVal a As Object, ByVal c As EventArgs) Handles btnMini.Click
        If m_eMiniClick IsNot Nothing Then m_eMiniClick(Me, EventArgs.Empty)

    End Sub

    Private Sub btnMax_MouseClick(ByVal a As Object, ByVal c As EventArgs) Handles btnMax.Click
        If m_eMaxClick IsNot Nothing Then m_eMaxClick(Me, EventArgs.Empty)

    End Sub

    Private Sub btnIn_MouseClick(ByVal a As Object, ByVal c As EventArgs) Handles btnIn.Click
        If m_eInMainClick IsNot Nothing Then m_eInMainClick(Me, EventArgs.Empty)

    End Sub

    Private Sub btnClose_MouseClick(ByVal a As Object, ByVal c As EventArgs) Handles btnClose.Click
        If m_eCloseClick IsNot Nothing Then m_eCloseClick(Me, EventArgs.Empty)

    End Sub

    Private Sub btnRotate_MouseClick(ByVal a As Object, ByVal c As EventArgs) Handles btnRotate.Click
        If m_eRotateClick IsNot Nothing Then m_eRotateClick(Me, EventArgs.Empty)

    End Sub

    Private Sub btnFullScreen_MouseClick(ByVal a As Object, ByVal c As EventArgs) Handles btnFullScreen.Click
        If m_eFullScreenClick IsNot Nothing Then m_eFullScreenClick(Me, EventArgs.Empty)

    End Sub

    Private Sub btnListening_MouseClick(ByVal a As Object, ByVal c As EventArgs) Handles btnListening.Click
        ' An unselected button raises EnableListening and a selected one raises DisableListening.
        ' This handler does not flip Selected itself; here it only changes in SetListeningState.
        ' Repeated clicks before the host reports a new state therefore raise the same event
        ' again.
        If (Not btnListening.Selected) Then
            If m_eEnableListeningClick IsNot Nothing Then m_eEnableListeningClick(Me, EventArgs.Empty)

        Else
            If m_eDisableListeningClick IsNot Nothing Then m_eDisableListeningClick(Me, EventArgs.Empty)

        End If


    End Sub

#End Region

#Region "Listening"

    ' Set listening state
    Public Sub SetListeningState(ByVal state As AirListeningState)
        'Make sure it runs on UI thread
        Dim d = Sub(s As AirListeningState)
                    ' Starts as False so that any state other than Connected or Disconnected
                    ' clears the selection. In that case the image border is left as it was.
                    Dim selected As Boolean = False

                    Select Case s
                        Case AirListeningState.Connected
                            selected = True
                            ' Keeps the border in step with the selection, so a connected state is
                            ' shown both by Selected and by the border.
                            Me.btnListening.ImageBorderVisible() = True
                        Case AirListeningState.Disconnected
                            selected = False
                            Me.btnListening.ImageBorderVisible() = False
                    End Select

                    ' This flag is what btnListening_MouseClick reads on the next click, so it
                    ' decides whether Enable or Disable listening is raised.
                    Me.btnListening.Selected = selected

                End Sub
        ' Control properties must be changed on the thread that created the control. Invoke
        ' marshals the lambda there and blocks the caller until it finishes, while a caller
        ' already on the UI thread runs it directly.
        If (Me.InvokeRequired) Then
            Me.Invoke(d, state)
        Else
            d(state)
        End If
    End Sub


#End Region

#Region "Connection"
    ''' <summary>
    ''' Has the EventHandler signature, so a host can attach it with AddressOf to any event that
    ''' reports a connection.
    ''' </summary>
    Public Sub OnConnected(ByVal sender As Object, ByVal e As EventArgs)
        m_bIsConnected = True

    End Sub

    ''' <summary>
    ''' Mirrors OnConnected; calling it more than once simply leaves the flag False.
    ''' </summary>
    Public Sub OnDisconnected(ByVal sender As Object, ByVal e As EventArgs)
        m_bIsConnected = False

    End Sub
#End Region

#Region "Auto Hide"
    Private Sub ucVNCTop_MouseMove(ByVal a As Object, ByVal c As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub btnIn_MouseLeave(ByVal a As Object, ByVal c As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub ucVNCTop_MouseLeave(ByVal a As Object, ByVal c As System.Windows.Forms.MouseEventArgs)
    End Sub
#End Region

End Class
