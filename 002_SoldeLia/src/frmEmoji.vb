' Shows an emoji picker with seven categories, one category at a time, in a single
' EmojiGroupControl that fills pnlEmojiGroup. The constructor builds that grid for People, and
' Load shows People and only then wires up the grid and the category buttons. Each button goes
' through ShowGroup, which reloads the grid and passes the same group to RefreshButton. A click in
' the grid arrives as a cell index and is turned into a code point before
' EmojiGroupControl_EmojiSelected receives it.
Imports quameVik.Android
Imports quameVik.Components

Partial Public Class frmEmoji
    Inherits frmPngBase

    Private _currentAreaContain As Integer = 0
    Private LblPeople As String = "People"
    Private LblNature As String = "Nature"
    Private LblFood As String = "Food & Drink"
    Private LblCelebration As String = "Celebration"
    Private LblActivity As String = "Activity"
    Private LblTravel As String = "Travel & Places"
    Private LblObjects As String = "Objects & Symbols"

    Public Event EmojiSelected As EventHandler(Of AirEventArgs(Of String))

    ''' <summary>
    ''' The emoji of the shown group, filling pnlEmojiGroup.
    ''' </summary>
    Private ctlEmoji As EmojiGroupControl


    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' Dock Fill sizes the grid to the panel, and BringToFront puts it on top of any
        ' designer-placed controls in pnlEmojiGroup.
        ctlEmoji = New EmojiGroupControl(EmojiGroupType.People) With {.Dock = DockStyle.Fill}
        pnlEmojiGroup.Controls.Add(ctlEmoji)
        ctlEmoji.BringToFront()
        InitControl()
        '防止内存泄漏
        JavaScriptExecuter.DisposeSelfWeb(Me)
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        AddHandler Me.Load, AddressOf FrmEmoji_Load
    End Sub



    ''' <summary>
    ''' The handlers are attached only after the first group is loaded and its button state is set,
    ''' so no click can arrive before that first view exists.
    ''' </summary>
    Private Sub FrmEmoji_Load(sender As Object, e As EventArgs)
        LoadEmoji(EmojiGroupType.People)

        ShiftButtonBackGround(EmojiGroupType.People)

        AddHandler ctlEmoji.EmojiSelected, AddressOf Onclick
        AddHandler btnPeople.Click, AddressOf Onbtnpeopleclick
        AddHandler btnNature.Click, AddressOf Onbtnnatureclick
        AddHandler btnFood.Click, AddressOf Onbtnfoodclick
        AddHandler btnCelebration.Click, AddressOf Onbtncelebrationclick
        AddHandler btnActivity.Click, AddressOf Onbtnactivityclick
        AddHandler btnTravel.Click, AddressOf Onbtntravelclick
        AddHandler btnObjects.Click, AddressOf Onbtnobjectsclick

    End Sub




    Private Sub LoadEmoji(groupType As EmojiGroupType)
        ctlEmoji.LoadGroup(groupType)
    End Sub

    ''' <summary>
    ''' The grid reports the clicked cell; the emoji's code point in that cell is handed on.
    ''' </summary>
    Private Sub Onclick(sender As Object, args As AirEventArgs(Of Integer))
        ' The forwarded args keep the Integer type but now hold a code point instead of a cell
        ' index; sender is passed through unchanged.
        EmojiGroupControl_EmojiSelected(sender, New AirEventArgs(Of Integer)(ctlEmoji.GetCodePoint(args.Value)))
    End Sub

    Private Sub ShiftButtonBackGround(groupType As EmojiGroupType)
        RefreshButton(groupType)
    End Sub

    Private Sub ShowGroup(groupType As EmojiGroupType)
        LoadEmoji(groupType)
        ShiftButtonBackGround(groupType)
    End Sub

    Private Sub Onbtnpeopleclick(sender As Object, e As EventArgs)
        ShowGroup(EmojiGroupType.People)
    End Sub

    Private Sub Onbtnnatureclick(sender As Object, e As EventArgs)
        ShowGroup(EmojiGroupType.Nature)
    End Sub

    Private Sub Onbtnfoodclick(sender As Object, e As EventArgs)
        ' This button maps to FoodAndDrink (3), not to EmojiGroupType.Food (8).
        ShowGroup(EmojiGroupType.FoodAndDrink)
    End Sub

    Private Sub Onbtncelebrationclick(sender As Object, e As EventArgs)
        ShowGroup(EmojiGroupType.Celebration)
    End Sub

    Private Sub Onbtnactivityclick(sender As Object, e As EventArgs)
        ShowGroup(EmojiGroupType.Activity)
    End Sub

    Private Sub Onbtntravelclick(sender As Object, e As EventArgs)
        ShowGroup(EmojiGroupType.TravelAndPlaces)
    End Sub

    Private Sub Onbtnobjectsclick(sender As Object, e As EventArgs)
        ShowGroup(EmojiGroupType.ObjectsSymbols)
    End Sub


End Class
