Imports quameVik.Components

''' <summary>
''' 绘制移动的云的面板
''' </summary>
Public Class tbMoveCloudPanelEx
    Inherits tbPanel


    '第一层的云
    Private m_Cloud1 As Image
    '第二层的云
    Private m_Cloud2 As Image
    '第三层的云
    Private m_Cloud3 As Image
    '第四层的云
    Private m_Cloud4 As Image
    '偏移量
    Private m_Offset As Integer
    ''' <summary>
    ''' Separate from m_Offset; StartMoveCloud and StopMoveCloud are the public entry points.
    ''' </summary>
    Private m_Timer As Timer

    ''' <summary>
    ''' 第一层云
    ''' </summary>
    Private ReadOnly Property m_Cloud1Image() As Image
        Get
            Return m_Cloud1
        End Get
    End Property

    ''' <summary>
    ''' 第二层云
    ''' </summary>
    Private ReadOnly Property m_Cloud2Image() As Image
        Get
            Return m_Cloud2
        End Get
    End Property

    ''' <summary>
    ''' 第三层云
    ''' </summary>
    Private ReadOnly Property m_Cloud3Image() As Image
        Get
            Return m_Cloud3
        End Get
    End Property

    Public Property BackColorInner As Color = Color.Transparent
    Public Property IsCurcleMode As Boolean
    Public Property Radius As Integer
    Public Property DragMode As Boolean

    ''' <summary>
    ''' The control the clouds move over; Nothing for this panel itself.
    ''' </summary>
    Public Property TargetControl As Control

    ''' <summary>
    ''' Starts the clouds inside parent, over target.
    ''' </summary>
    Public Sub StartMoveCloud(parent As Control, Optional target As Control = Nothing)
        If parent IsNot Nothing AndAlso Me.Parent Is Nothing Then parent.Controls.Add(Me)
        Me.TargetControl = target
        Me.StartMoveCloud()
    End Sub

    ''' <summary>
    ''' 开始移动云彩
    ''' </summary>
    Public Sub StartMoveCloud()

    End Sub
    ''' <summary>
    ''' 停止移动云
    ''' </summary>
    Public Sub StopMoveCloud()


    End Sub

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    ''' <summary>
    ''' The base method is not called, so the inherited background painting is skipped entirely.
    ''' </summary>
    Protected Overloads Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)

    End Sub

End Class
