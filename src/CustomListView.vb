''' <summary>
''' Stacks caller-supplied item controls vertically in sv, inside the scrollable pnlHolder, keeping
''' the parallel lists values, items and heights aligned by index with the child order of
''' sv.Controls. Every insert, replace or remove shifts the Top of later items and adjusts
''' sv.Height, so the layout is one divider followed by each item and a divider after it. With
''' heights 40 and 30 and a divider of 2, the items sit at 2 and 44 and sv is 76 tall. Visibility
''' queries compare the stored heights with pnlHolder's scroll position.
''' </summary>
Public Class CustomListView
    Public Event Click(ByVal sender As Object, ByVal e As EventArgs)
    Public Event LongClick(ByVal sender As Object, ByVal e As EventArgs)
    Public values As New List(Of Object)
    Public items As New List(Of Object) ' control should be a panel
    Private heights As New List(Of Integer)
    Private dividerHeight As Double
    Private EventName As String
    Private CallBack As Object
    Public DefaultTextFont As Font
    Public DefaultTextColor As Integer
    Public DefaultTextBackgroundColor As Drawing.Color
    Private HighlightColor As Color = Color.LightGray
    Public AnimationDuration As Integer = 300
    Private LastReachEndEvent As Long
    Private intPadding As Integer = 0
    Private intElevation As Integer = 0
    Public Sub New()
        InitializeComponent()
        dividerHeight = 2
        intPadding = 2
    End Sub
    ''' <summary>
    ''' Resetting sv.Height to 0 lets the next insert into the empty list add the leading divider
    ''' again.
    ''' </summary>
    Public Sub Clear()
        values.Clear()
        items.Clear()
        heights.Clear()
        sv.Height = 0
        sv.Controls.Clear()
    End Sub
    Public Function GetSize() As Integer
        Return values.Count
    End Function
    Public Function GetPanel(ByVal Index As Integer) As Control
        Return CType(items(Index), Control).Controls(0)
    End Function
    Public Function GetValue(ByVal Index As Integer) As Object
        Return values(Index)
    End Function
    ''' <summary>
    ''' Later items move up by the removed height plus one divider, so removing a 40-pixel item
    ''' lifts them by 42. sv.Controls.RemoveAt needs the child order to match items.
    ''' </summary>
    Public Sub RemoveAt(ByVal Index As Integer)
        For i As Integer = Index + 1 To values.Count - 1
            Dim p As Control = items(i)
            p.Top = p.Top - heights(Index) - dividerHeight
        Next
        sv.Height = sv.Height - heights(Index) - dividerHeight
        values.RemoveAt(Index)
        items.RemoveAt(Index)
        heights.RemoveAt(Index)
        sv.Controls.RemoveAt(Index)
        ' The extra divider above the first item goes with the last item.
        If items.Count = 0 Then
            sv.Height = sv.Height - dividerHeight
        End If

    End Sub

    ''' <summary>
    ''' A control not in the list gives -1, and RemoveAt then throws ArgumentOutOfRangeException on
    ''' heights(-1).
    ''' </summary>
    Public Sub Remove(ByVal Item As Control)
        RemoveAt(items.IndexOf(Item))
    End Sub

    ''' <summary>
    ''' Passing the old height makes InsertAtImpl shift later items only by the difference and add
    ''' no divider. Swapping a 40-pixel item for a 60-pixel one moves later items and sv's bottom
    ''' down by 20.
    ''' </summary>
    Public Sub ReplaceAt(ByVal Index As Integer, ByVal pnl As Panel, ByVal ItemHeight As Integer, ByVal Value As Object)
        Dim initialHeight As Integer = heights(Index)
        values.RemoveAt(Index)
        items.RemoveAt(Index)
        heights.RemoveAt(Index)
        sv.Controls.RemoveAt(Index)
        InsertAtImpl(Index, pnl, ItemHeight, Value, initialHeight)

    End Sub

    Public Sub InsertAt(ByVal Index As Integer, ByVal Pnl As Control, ByVal ItemHeight As Integer, ByVal Value As Object)
        InsertAtImpl(Index, Pnl, ItemHeight, Value, 0)
    End Sub
    Private Sub InsertAtImpl(ByVal Index As Integer, ByVal Pnl As Control, ByVal ItemHeight As Integer, ByVal Value As Object, ByVal InitialHeight As Integer)
        Pnl.Height = ItemHeight
        Dim NewDivider As Integer
        If InitialHeight = 0 Then
            NewDivider = dividerHeight
        Else
            NewDivider = 0
        End If
        ' An append needs no shifting. It goes at sv.Height, the current bottom, or at
        ' dividerHeight when the list was empty.
        If Index = items.Count And InitialHeight = 0 Then
            values.Add(Value)
            heights.Add(ItemHeight)
            If Index = 0 Then
                Pnl.Location = New System.Drawing.Point(intPadding, dividerHeight)
            Else
                Pnl.Location = New System.Drawing.Point(intPadding, sv.Height)
            End If
            items.Insert(Index, Pnl)
            sv.Controls.Add(Pnl)
        Else
            Dim Top As Integer
            If Index = 0 Then
                Top = dividerHeight
            Else
                Top = CType(items(Index - 1), Control).Top + heights(Index - 1) + dividerHeight
            End If
            For i As Integer = Index To items.Count - 1
                Dim p As Control = items(i)
                p.Top = p.Top + ItemHeight - InitialHeight + NewDivider
            Next
            Pnl.Location = New System.Drawing.Point(intPadding, Top)
            values.Insert(Index, Value)
            items.Insert(Index, Pnl)
            heights.Insert(Index, ItemHeight)
            sv.Controls.Add(Pnl)
            ' Add puts the panel last, so it is moved to Index to keep sv.Controls aligned with
            ' items.
            sv.Controls.SetChildIndex(Pnl, Index)
        End If
        sv.Height = sv.Height + ItemHeight - InitialHeight + NewDivider
        ' After the first item is added, the leading divider is added too, so a 40-pixel first
        ' item makes sv 44 tall.
        If items.Count = 1 Then
            sv.Height = sv.Height + NewDivider
        End If
    End Sub
    Public Sub Add(ByVal Pnl As Control, ByVal ItemHeight As Integer, ByVal Value As Object)
        InsertAt(items.Count, Pnl, ItemHeight, Value)
    End Sub

    ''' <summary>
    ''' Index is one-based: 1 scrolls to and focuses the first item.
    ''' </summary>
    Public Sub ScrollToItem(ByVal Index As Integer)
        pnlHolder.ScrollControlIntoView(items(Index - 1))
        items(Index - 1).focus
    End Sub
    Private Function FindItemTop(ByVal Index As Integer) As Integer
        Dim Top As Integer
        For i As Integer = 0 To Math.Min(Index - 1, values.Count - 1)
            Top = Top + heights(i) + dividerHeight
        Next
        Return Top
    End Function

    Public Property VerticalScrollValue() As Integer
        Get
            Return pnlHolder.VerticalScroll.Value
        End Get
        Set(ByVal Value As Integer)
            pnlHolder.VerticalScroll.Value = Value
        End Set
    End Property

    Public ReadOnly Property VerticalScrollMaximum() As Integer
        Get
            Return pnlHolder.VerticalScroll.Maximum
        End Get
    End Property
    ''' <summary>
    ''' Re-lays out the visible items using each control's own Height, while hidden ones keep their
    ''' Top. With visible 40, hidden 30 and visible 20 items, the tops become 2 and 44 and sv ends
    ''' 66 tall.
    ''' </summary>
    Public Sub ShowOnlyVisible()
        Dim c As Control
        Dim Top As Integer
        sv.Height = 0
        For i As Integer = 0 To items.Count - 1
            c = CType(items(i), Control)
            If c.Visible Then
                If i = 0 Then
                    Top = dividerHeight
                Else
                    Top = sv.Height
                End If
                c.Top = Top
                sv.Height = sv.Height + c.Height + dividerHeight
                If i = 0 Then
                    sv.Height = sv.Height + dividerHeight
                End If
            End If
        Next
    End Sub

    Public Function IsItemVisible(ByVal Position As Integer) As Boolean
        Return Position >= getFirstVisibleIndex() And Position <= getLastVisibleIndex()
    End Function
    ''' <summary>
    ''' Sums heights without dividers and returns the first item whose bottom passes the scroll
    ''' value, so items of 40 with a scroll of 50 give 1. Past the end it returns the last index,
    ''' which is -1 for an empty list.
    ''' </summary>
    Private Function getFirstVisibleIndex() As Integer
        Dim Top As Integer
        For i As Integer = 0 To heights.Count - 1
            Top = Top + heights(i)
            If Top > pnlHolder.VerticalScroll.Value Then
                Return i
            End If
        Next
        Return items.Count - 1
    End Function
    ''' <summary>
    ''' Uses the same sums but leaves out the last item. It finds the first item, from the first
    ''' visible one on, whose bottom reaches the viewport's lower edge, and returns the item before
    ''' it, but never less than the first visible. Five 40-pixel items with scroll 0 and a 100-pixel
    ''' pnlHolder give 1.
    ''' </summary>
    Private Function getLastVisibleIndex() As Integer
        Dim intTop, intFirstVisible As Integer
        intFirstVisible = getFirstVisibleIndex()
        For i As Integer = 0 To heights.Count - 1 - 1
            intTop = intTop + heights(i)
            If i >= intFirstVisible And intTop >= pnlHolder.VerticalScroll.Value + pnlHolder.Height Then
                Return Math.Max(i - 1, intFirstVisible)
            End If
        Next
        Return items.Count - 1
    End Function

End Class
