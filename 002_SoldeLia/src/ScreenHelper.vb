' Screen geometry helpers for placing floating windows. ScreenContainsResult holds four corner
' flags and folds them into a single answer. ScreenHelper exposes the desktop work area, read from
' SystemInformation.
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' The corner flags start False, so a fresh result reports no containment until a caller sets them.
''' </summary>
Public Class ScreenContainsResult

    Public LeftTopContains As Boolean
    Public RightTopContains As Boolean
    Public RightBottomContains As Boolean
    Public LeftBottomContains As Boolean

    ''' <summary>
    ''' True as soon as any one flag is set, so a partly covered rectangle still counts; only all
    ''' four False gives False. For example, with only RightBottomContains set, the result is True.
    ''' </summary>
    Public ReadOnly Property Contains() As Boolean
        Get
            Return Me.LeftTopContains OrElse Me.RightTopContains OrElse Me.RightBottomContains OrElse Me.LeftBottomContains
        End Get
    End Property

End Class


Public Class ScreenHelper

    ''' <summary>
    ''' The work area of the desktop: the primary screen less the task bar.
    ''' </summary>
    Public Shared ReadOnly Property VSDeskWorkArea As Rectangle
        Get
            Return SystemInformation.WorkingArea
        End Get
    End Property

    Public Shared Function ScreenContains(ByVal rcForm As Rectangle) As ScreenContainsResult

    End Function

    Public Shared Function ContainsScreenWorkingArea(ByVal pnLocation As Point) As Rectangle

    End Function

    Public Shared Function ContainsScreen(ByVal pnLocation As Point) As Screen

    End Function

    Public Shared Function GetNoGetOutScreenRectangle(ByVal oldRectangle As Rectangle) As Rectangle

    End Function

    Public Shared Function GetNoGetOutScreenRectangle(ByVal oldRectangle As Rectangle, ByVal newRectangle As Rectangle) As Rectangle

    End Function

    Public Shared Sub LocationCenterParent(ByVal fmParent As Form, ByVal fmChild As Form)

    End Sub

    Public Shared Function AvertCover(ByVal fmChild As Form, ByVal pnLoaction As Point) As Boolean

    End Function

End Class
