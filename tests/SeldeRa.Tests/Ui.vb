Imports System.Globalization
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would. Modal windows (MsgBox, the keypad, the file
''' dialogs) are answered from a WinForms timer on the test's own thread, so none stays open.
''' </summary>
Friend Module Ui

    ''' <summary>The texts of the message boxes met by the last Answering call.</summary>
    Friend Messages As New List(Of String)

    ''' <summary>Opens the main window as the program does, by default under an English culture.</summary>
    Friend Function OpenMain(Optional culture As String = "en-US") As frmMain
        UseCulture(culture)
        Dim f As New frmMain
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Runs act while each step answers the modal window then on top: a text presses the button
    ''' of that text, a path fills a file dialog's name and presses Open or Save, an
    ''' Action(Of Form) works on the window. Fails when a step is left over or a window opens
    ''' with no step left (that window is closed so the run goes on).
    ''' </summary>
    Friend Sub Answering(act As Action, ParamArray steps As Object())
        Dim queue As New Queue(Of Object)(steps)
        Dim unanswered As Boolean
        Dim seen As New HashSet(Of Form)
        Messages.Clear()
        Dim t As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler t.Tick,
            Sub()
                Dim dlg As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
                If dlg Is Nothing Then Exit Sub
                Dim text As FieldInfo = dlg.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text IsNot Nothing AndAlso seen.Add(dlg) Then Messages.Add(CStr(text.GetValue(dlg)))
                If queue.Count = 0 Then
                    unanswered = True
                    dlg.Close()
                    Exit Sub
                End If
                Dim stepNow As Object = queue.Dequeue()
                Try
                    If TypeOf stepNow Is Action(Of Form) Then
                        DirectCast(stepNow, Action(Of Form))(dlg)
                    ElseIf CStr(stepNow).StartsWith("/") Then
                        Find(Of ComboBox)(dlg).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = CStr(stepNow)
                        Find(Of Button)(dlg).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                    Else
                        Find(Of Button)(dlg).First(Function(b) b.Text = CStr(stepNow)).PerformClick()
                    End If
                Catch ex As InvalidOperationException
                    unanswered = True
                    Messages.Add("no " & CStr(If(TypeOf stepNow Is String, stepNow, "step")) & " on " & dlg.Text)
                    dlg.Close()
                End Try

            End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Assert.False(unanswered, "a window opened that the test did not answer: " & String.Join(" | ", Messages))
        Assert.Empty(queue)
    End Sub

    ''' <summary>
    ''' Sets the culture and empties the texts mLanguage has read, which the program reads once a
    ''' run and where the first read wins, so each window of a test reads them afresh.
    ''' </summary>
    Friend Sub UseCulture(culture As String)
        Thread.CurrentThread.CurrentCulture = New CultureInfo(culture)
        Dim texts As FieldInfo = GetType(mLanguage).GetField("mpLang", BindingFlags.NonPublic Or BindingFlags.Static)
        DirectCast(texts.GetValue(Nothing), Collections.IList).Clear()
    End Sub

    ''' <summary>Closes every main window a test left, answering No where it asks to save.</summary>
    Friend Sub CloseAll()
        For Each f As frmMain In Application.OpenForms.OfType(Of frmMain)().ToList()
            Dim t As New System.Windows.Forms.Timer With {.Interval = 20}
            AddHandler t.Tick,
                Sub()
                    For Each dlg As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                        Dim no As Button = Find(Of Button)(dlg).FirstOrDefault(Function(b) b.Text = "No")
                        If no Is Nothing Then dlg.Close() Else no.PerformClick()

                    Next
                End Sub
            t.Start()
            f.Close()
            t.Dispose()
            f.Dispose()
        Next
    End Sub

    Friend Function Find(Of T As Control)(parent As Control) As List(Of T)

        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(DirectCast(c, T))
            found.AddRange(Find(Of T)(c))
        Next
        Return found
    End Function

    ''' <summary>A mouse click on a control that has no PerformClick, such as a label.</summary>
    Friend Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Friend Sub MouseDown(c As Control, button As MouseButtons)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(button, 1, 5, 5, 0)})
    End Sub

    ''' <summary>A keypad step that puts the entry into the named field, as a click on it does.</summary>
    Friend Function Field(name As String) As Action(Of Form)
        Return Sub(k) MouseDown(k.Controls.Find(name, True)(0), MouseButtons.Left)
    End Function

    ''' <summary>Clicks a value button and types keys on the keypad, then OK.</summary>
    Friend Sub Enter(btn As LockButton, ParamArray keys As Object())
        Answering(Sub() Click(btn.lblLockButton), keys.Concat({"OK"}).ToArray())
    End Sub

    ''' <summary>
    ''' Right-clicks the number label of a panel and picks an item of the context menu. The label
    ''' hands the WM_CONTEXTMENU on to the panel, which opens its menu as a real right-click does.
    ''' </summary>
    Friend Sub Menu(f As frmMain, pnl As PanelWatch, item As ToolStripMenuItem, ParamArray steps As Object())
        Dim at As Point = pnl.lblNumber.PointToScreen(New Point(2, 2))
        Dim msg As Message = Message.Create(pnl.lblNumber.Handle, &H7B, pnl.lblNumber.Handle, New IntPtr(at.Y << 16 Or at.X))
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pnl.lblNumber, {msg})
        Dim clicked As MethodInfo = GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
        Answering(Sub() clicked.Invoke(f.raceContextMenu, {New ToolStripItemClickedEventArgs(item)}), steps)
        f.raceContextMenu.Close()
    End Sub

    Friend Function Panels(f As frmMain) As List(Of PanelWatch)
        Return f.clvRaces.items.Cast(Of PanelWatch)().ToList()
    End Function

    Friend Function Race(pnl As PanelWatch) As RaceProperty
        Return DirectCast(pnl.Tag, RaceProperty)
    End Function

    ''' <summary>The stage/sector numbers of all panels, e.g. "1/1 1/2 2/1".</summary>
    Friend Function Numbers(f As frmMain) As String
        Return String.Join(" ", Panels(f).Select(Function(p) p.lblNumber.Text))
    End Function

    ''' <summary>A new Crono-Mille-Miglia plan with the given sector times in seconds, stage 1.</summary>
    Friend Function NewPlan(ParamArray seconds As Integer()) As frmMain
        Dim f As frmMain = OpenMain()
        f.mnuNewCYSARIA.PerformClick()
        For i As Integer = 0 To seconds.Length - 1
            If i > 0 Then f.btnAddTimer.PerformClick()
            Enter(Panels(f)(i).btnTime, CStr(seconds(i) \ 10), CStr(seconds(i) Mod 10))
        Next
        Return f
    End Function

End Module
