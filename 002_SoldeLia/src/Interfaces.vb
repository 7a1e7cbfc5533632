''' <summary>
''' Contracts for a mirror view's host and tip window, for drawable annotations, and for the
''' application object that exposes language, UI, fonts and device tracking. IAirMirrorHost lets a
''' view ask its host to close it, set button text and report the parent's position; IAirMirrorTip
''' gives control over a tip's placement, size, text, visibility and click event.
''' </summary>
Public Interface IAirMirrorHost
    Sub OnCloseMe()
    Sub RefreshButtonText(strText As String)
    Event OnParentLocationChanged As EventHandler
    Property ParentLocation As Point
End Interface

Public Interface IAirMirrorTip
    Property TipLocation As Point
    Property TipDock As DockStyle
    Sub SetText(strText As String)
    ReadOnly Property IsTipDisposed As Boolean
    ReadOnly Property TipText As String
    Sub CloseTip()
    Sub BringTipToFront()
    Property TipSize As Size
    Property TipWidth As Integer
    Property TipHeight As Integer
    Property TipCursor As Cursor
    Property TipVisible As Boolean
    Event OnTipClicked As EventHandler
    Sub RefreshTip()
End Interface

Public Interface IAnnotationElement
    Sub Draw(g As Graphics)
End Interface

''' <summary>
''' Because it inherits IServiceContainer, an implementer must also provide AddService,
''' RemoveService and GetService.
''' </summary>
Public Interface IApplication
    Inherits System.ComponentModel.Design.IServiceContainer

    ReadOnly Property Language As quameVik.CoreFoundation.LanguageInterface
    Event OnMiniToNormal As EventHandler(Of EventArgs)
    Event OnCloseMainForm As EventHandler(Of EventArgs)
    Function GetClickedItem() As quameVik.Components.tbRadioButton
    Function GetClickedItemName() As String
    Sub GotoSettings()
    Sub ExitApp()
    Sub GotoAirMirror(device As quameVik.Android.AirDevice)
    ReadOnly Property UI As ApplicationUI
    ReadOnly Property FontFamily As FontFamily
    ReadOnly Property DeviceTracker As DeviceTracker
End Interface
