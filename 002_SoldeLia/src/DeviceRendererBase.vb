' Holds the drawing state that device list renderers share: a content font, pens, send and delete
' button images and the mouse states of those buttons. Its own item rendering draws nothing but
' still reports each item as handled. Its button and edit extent helpers return empty rectangles.
Imports BrightIdeasSoftware
Imports quameVik.Android
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports quameVik.Components

Public Class DeviceRendererBase
    Inherits BaseRenderer
    Protected mrectDeviceName As Rectangle
    Protected mContentFont As Font
    Protected mSendImage As Image
    Protected mDeleteImage As Image
    Protected mDeleteRight As Integer
    Protected mSendButtonState As ImageState
    Public mSendButtonMouseStates As MouseStates
    Protected mItemButtonMouseStates As MouseStates
    Public mDeleteButtonMouseStates As MouseStates
    Protected mSendButtonMargin As Integer
    Protected mNotSelectedPen As Drawing.Pen
    Protected mNickeditPen As Drawing.Pen
    Protected mSelectedPen As Drawing.Pen
    Protected mMaskImage As Image
    ''' <summary>
    ''' Returning True tells the ObjectListView that this renderer handled the item, so no default
    ''' drawing follows.
    ''' </summary>
    Public Overrides Function RenderItem(ByVal e As DrawListViewItemEventArgs, ByVal g As Graphics, ByVal itemBounds As Rectangle, ByVal rowObject As Object) As Boolean
        Return True
    End Function
    Sub New()
    End Sub
    Private mSendHoverImage As Image
    Private mSendDownImage As Image
    Private mDeleteHoverImage As Image

    Protected Sub DrawSendButton(ByVal e As DrawListViewItemEventArgs, ByVal rectBounder As Rectangle, ByVal dev As AirDevice)
    End Sub

    ''' <summary>
    ''' Nothing for a Rectangle is the empty rectangle, with zero size at the origin.
    ''' </summary>
    Protected Function GetButtonExtent(ByVal rectItemBound As Rectangle, ByVal intMargin As Integer) As Rectangle
        Return Nothing
    End Function

    Private Sub DrawDeleteButton(ByVal e As DrawListViewItemEventArgs, ByVal rectBounder As Rectangle)
    End Sub

    ''' <summary>
    ''' Like GetButtonExtent, it gives the empty rectangle whatever the cell bounds or preferred
    ''' size.
    ''' </summary>
    Public Overrides Function GetEditRectangle(ByVal g As Graphics, ByVal cellBounds As Rectangle, ByVal item As OLVListItem, ByVal subItemIndex As Integer, ByVal preferredSize As Size) As Rectangle
        Return Nothing
    End Function
End Class
