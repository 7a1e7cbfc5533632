Namespace Interface_MC2App_Core

    ''' <summary>
    ''' What the message center hands to the windows it hosts: the account socket of the session.
    ''' frmMsgCenter implements it.
    ''' </summary>
    Public Interface IApp
        ReadOnly Property Socket As AirSocket
    End Interface

End Namespace
