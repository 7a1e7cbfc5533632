' Grid row that carries an AirDevice next to the inherited tbDataGridViewRow behavior; its Paint
' override forwards every argument unchanged, so the base class does all the drawing.
Imports quameVik.Android
Imports System.Drawing
Imports System.Windows.Forms
Imports quameVik.Components
Imports quameVik.Components.Languages
Imports quameVik.Components.ext
Imports quameVik.CoreAudio
Imports System

Public Class tbDataGridViewVNCRow : Inherits quameVik.Components.tbDataGridViewRow

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Starts as Nothing, so Device returns Nothing until a caller assigns one; nothing here checks
    ''' or reacts to the value set.
    ''' </summary>
    Private _device As AirDevice
    Public Property Device() As AirDevice
        Get
            Return _device
        End Get
        Set(ByVal value As AirDevice)
            _device = value
        End Set
    End Property
    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal rowBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal rowState As System.Windows.Forms.DataGridViewElementStates, ByVal isFirstDisplayedRow As Boolean, ByVal isLastVisibleRow As Boolean)
        MyBase.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow)
    End Sub
End Class
