''' <summary>
''' A floating window that moves itself while the given mouse button drags it.
''' </summary>
Public Interface IFloatingForm

    Sub ProcessDragEvent(ByVal button As MouseButtons)

End Interface
