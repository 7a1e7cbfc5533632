' Defines a grid row type that adds an IsLoading flag to tbDataGridViewRow and hooks into the
' row's paint step. Both constructors pass their arguments straight to the base row. Painting runs
' the base painter first, so anything drawn after it lands on top of the default row.
Imports System.Windows.Forms
Imports System.Drawing
Imports quameVik.Components
Imports System.Web.HttpUtility
Imports System.Security.Cryptography

Public Class tbDataGridShowMoreViewRow
    Inherits tbDataGridViewRow
    Public Property IsLoading As Boolean
    Public Sub New()
        MyBase.New()

    End Sub

    Public Sub New(isGroup As Boolean, groupText As String)
        MyBase.New(isGroup, groupText)

    End Sub

    Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, rowBounds As Rectangle, rowIndex As Integer, rowState As DataGridViewElementStates, isFirstDisplayedRow As Boolean, isLastVisibleRow As Boolean)
        MyBase.Paint(graphics, clipBounds, rowBounds, rowIndex, rowState, isFirstDisplayedRow, isLastVisibleRow)

        ' Centred on both axes and kept to one line, with an ellipsis where text is too long for
        ' its box.
        Dim st As StringFormat = New StringFormat()
        st.Alignment = StringAlignment.Center
        st.LineAlignment = StringAlignment.Center
        st.Trimming = StringTrimming.EllipsisCharacter
        st.FormatFlags = StringFormatFlags.NoWrap
        st.Dispose()

    End Sub

    Public Sub SetLoading()

    End Sub

    Public Sub SetNormal()

    End Sub

End Class
