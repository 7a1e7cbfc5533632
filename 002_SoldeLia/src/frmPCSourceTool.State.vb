Partial Class frmPCSourceTool

    ''' <summary>
    ''' The tool bars open now, one per device id.
    ''' </summary>
    Private Shared ReadOnly s_InstanceHandles As New Dictionary(Of String, frmPCSourceTool)

    ''' <summary>
    ''' The language the tool bars read their texts from.
    ''' </summary>
    Private Shared ReadOnly Property s_LangSrv As quameVik.CoreFoundation.LanguageInterface
        Get
            Return quameVik.CoreFoundation.LanguageInterface.Instance()
        End Get
    End Property

    Private m_device As AirDevice
    Private txtHandle As IntPtr
    Private txtForeColor As Color

    ''' <summary>
    ''' Set once the tool bar was taken down.
    ''' </summary>
    Public Property IsClosed As Boolean

End Class
