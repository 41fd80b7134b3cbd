' Edits a plan of races split into sectors, each with a start time, a time field, a distance and a
' speed, and keeps the plan in a text file. Every sector is a PanelWatch in clvRaces whose Tag is
' its RaceProperty; handlers edit that object in place. The keyboard setters derive one of time,
' distance and speed from the other two, leaving alone whichever value is locked on that panel.
' After a structural change ColorAllPanel renumbers races and sectors in list order, moves and
' inserts rebuild the whole list through RestoreScrollView, and UpdateAllStartTime chains the
' start times within a race. IsMoRFile selects one of two file variants and must be set before
' panels are built, while IsListCronoTimerChanged guards closing, new and open against losing
' unsaved edits.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Public Class frmMain
    ''' <summary>
    ''' Supplies the distance and speed unit labels; AddCronoTimer picks both labels with the same
    ''' Index.
    ''' </summary>
    Private SpeedUnits As New clsSpeedUnits
    ''' <summary>
    ''' Empty until the plan has been opened or saved once; mnuSave falls back to Save As while it
    ''' is empty, and SaveFile appends .cysaria to whatever is stored here.
    ''' </summary>
    Private CurrentFileName As String
    ''' <summary>
    ''' Sector records read from or written to the file. AddListCronoTimer fills it on open;
    ''' SavCronoTimer rebuilds it from the panels only when the plan has changed, so between saves
    ''' it can differ from the screen.
    ''' </summary>
    Private lstCronoTimer As New List(Of RaceProperty)
    ''' <summary>
    ''' Back color of panels ticked in selection mode; the other panels alternate white and light
    ''' gray by race-number parity.
    ''' </summary>
    Private SelectedColor As Color = Color.FromArgb(192, 248, 246)
    Private IsAutoSplitChecked As Boolean
    Private IsAutoSplitModus As Boolean
    Private IsAllAutoSplit As Boolean
    ''' <summary>
    ''' Unsaved-changes flag checked before closing, new and open. NewFile clears it, so every path
    ''' that rebuilds the list through NewFile or RestoreScrollView has to set it again afterwards.
    ''' </summary>
    Private IsListCronoTimerChanged As Boolean
    ''' <summary>
    ''' Chooses the file variant. It changes the autostart label of later sectors, how a sector's
    ''' start time is handed on when sectors are moved or deleted, and whether IsFirstSektor is
    ''' written. It must be set before panels are created, because AddCronoTimer and ColorAllPanel
    ''' read it.
    ''' </summary>
    Private IsMoRFile As Boolean
    ''' <summary>
    ''' The LockButton whose keyboard dialog is open; SetTimer, SetKm and SetKmh find their panel
    ''' through its Parent.
    ''' </summary>
    Private btnTemp As LockButton
    ''' <summary>
    ''' Created anew for every keyboard dialog and disposed by ShowKeyboard; the setters read its
    ''' cbxTimerfromStart box, so they must run before that dispose.
    ''' </summary>
    Private CYSARIAKeyboard As frmKeyboard
    ''' <summary>
    ''' Local decimal separator, read once at load; AddListCronoTimer swaps the file's dots for it
    ''' before converting km and kmh.
    ''' </summary>
    Private sDecimalzeichen As String

    ''' <summary>
    ''' One enum holds both settings: values 0 to 2 go into Autostart and 3 to 4 into Autosplit.
    ''' Tests such as Autostart &gt; AutoStartDisabled therefore mean visible or checked.
    ''' </summary>
    Private Enum AutoStartSplit As Integer
        AutoStartDisabled = 0
        AutoStartVisible = 1
        AutoStartChecked = 2
        AutoSplitUnchecked = 3
        AutoSplitChecked = 4
    End Enum

    ''' <summary>
    ''' Declared with a string lParam marshalled as a wide string, which is how AddCronoTimer hands
    ''' the localized note text to each race-name box.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, <MarshalAs(UnmanagedType.LPWStr)> ByVal lParam As String) As Integer
    End Function

    ''' <summary>
    ''' Asks only when there are unsaved changes. Cancel keeps the form open. Yes also keeps it open
    ''' and saves; because a successful save clears the flag, the next close goes through without a
    ''' prompt. No falls out of the Select and lets the form close.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If IsListCronoTimerChanged Then
            Select Case MsgBox(mLanguage.getStr("strFileChange1") & vbCrLf & vbCrLf & mLanguage.getStr("strFileChange2"), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
                Case MsgBoxResult.Yes
                    e.Cancel = True
                    mnuSave_Click(Me, Nothing)
                    Exit Sub
            End Select
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Localizes the fixed texts, then starts with an empty list of unknown type ('?'). Adding a
    ''' race stays disabled until one of the New menus or Open sets the file type. The decimal
    ''' separator is read here, before any file can be opened.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mLanguage.Initialize()
        btnAddRace.Text = mLanguage.getStr("strAddRace")
        btnAddTimer.Text = mLanguage.getStr("strAddtimer")
        btnCancelSelektModus.Text = mLanguage.getStr("strDisableSelectModus")
        cxtAddtimer.Text = mLanguage.getStr("strAddtimer")
        cxtDown.Text = mLanguage.getStr("strDown")
        cxtDuplicateTimer.Text = mLanguage.getStr("strDuplicateTimer")
        cxtSelect.Text = mLanguage.getStr("strSelect")
        cxtUp.Text = mLanguage.getStr("strUp")
        mnuFile.Text = mLanguage.getStr("strFile")
        mnuNew.Text = mLanguage.getStr("strNew")
        mnuOpen.Text = mLanguage.getStr("strOpen")
        mnuSave.Text = mLanguage.getStr("strSave")
        mnuSaveAs.Text = mLanguage.getStr("strSaveAs")
        mnuClose.Text = mLanguage.getStr("strExit")
        sDecimalzeichen = mBBL.DezTrennzeichen()
        lblVersion.Text = "Version " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString(4)
        lblCopyright.Text = My.Application.Info.Copyright
        NewFile()
        btnAddRace.Enabled = False
    End Sub

    ''' <summary>
    ''' Appends a new race with one sector. Its number is the last panel's number plus one, although
    ''' ColorAllPanel renumbers all races anyway. AutoStartVisible and IsFirstSektor mark it as a
    ''' race's first sector. A further race is refused while any sector still has a zero time field.
    ''' </summary>
    Private Sub btnAddRace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRace.Click
        Dim newRace As New RaceProperty
        Dim lastRace As RaceProperty
        newRace.Autostart = AutoStartSplit.AutoStartVisible
        newRace.IsFirstSektor = True
        ' An empty list needs no time-field check, so the very first race is added directly.
        If clvRaces.items.Count = 0 Then
            AddCronoTimer(newRace, True)
        Else
            lastRace = CType(CType(clvRaces.items(clvRaces.items.Count - 1), PanelWatch).Tag, RaceProperty)
            If Not IsLastTimefieldSet() Then
                MsgBox(mLanguage.getStr("msgTimeFieldNotSet"), MsgBoxStyle.Exclamation)
            Else
                newRace.RaceNumber = lastRace.RaceNumber + 1
                AddCronoTimer(newRace, True)
            End If
        End If
        IsListCronoTimerChanged = True
        ColorAllPanel()
        ' Scrolls to the end and focuses the last panel, where AddCronoTimer placed the new item.
        clvRaces.VerticalScrollValue = clvRaces.VerticalScrollMaximum
        CType(clvRaces.items(clvRaces.items.Count - 1), PanelWatch).Focus()
    End Sub

    ''' <summary>
    ''' Adds a sector to the last race in the list; nothing happens on an empty list.
    ''' </summary>
    Private Sub btnAddTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTimer.Click
        If clvRaces.items.Count > 0 Then
            Dim lastRace As RaceProperty = CType(CType(clvRaces.items(clvRaces.items.Count - 1), PanelWatch).Tag, RaceProperty)
            If AddPanelForTimer(lastRace, False) Then
                IsListCronoTimerChanged = True
                ColorAllPanel()
                clvRaces.VerticalScrollValue = clvRaces.VerticalScrollMaximum
                CType(clvRaces.items(clvRaces.items.Count - 1), PanelWatch).Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends, at the end of the list, a sector for the same race number that starts where
    ''' oldRacetime ends; for example, start 60000 plus time field 30000 gives 90000. Without
    ''' Duplicate only the start is carried over and the time field stays zero. With Duplicate the
    ''' time, distance, speed and mode settings are copied too. Returns False, after a message, when
    ''' some sector still has no time field. The context-menu caller moves the new panel to its
    ''' place.
    ''' </summary>
    Private Function AddPanelForTimer(ByVal oldRacetime As RaceProperty, ByVal Duplicate As Boolean) As Boolean
        If Not IsLastTimefieldSet() Then
            MsgBox(mLanguage.getStr("msgTimeFieldNotSet"), MsgBoxStyle.Exclamation)
            Return False
        Else
            Dim newRace As New RaceProperty
            newRace.Starttime = oldRacetime.Starttime + oldRacetime.Timefield
            newRace.RaceNumber = oldRacetime.RaceNumber
            newRace.Autostart = AutoStartSplit.AutoStartDisabled
            newRace.IsFirstSektor = False
            If Duplicate Then
                newRace.Timefield = oldRacetime.Timefield
                newRace.km = oldRacetime.km
                newRace.kmh = oldRacetime.kmh
                newRace.Autosplit = oldRacetime.Autosplit
                newRace.IsCountdown = oldRacetime.IsCountdown
                newRace.Autostart = oldRacetime.Autostart
            End If
            ' Only a plain new sector scrolls the view to the end; duplicates leave the scroll
            ' position to the caller.
            AddCronoTimer(newRace, Not Duplicate)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns False as soon as any panel, not only the last, has a Timefield of 0; an empty list
    ''' gives True.
    ''' </summary>
    Private Function IsLastTimefieldSet() As Boolean
        For Each pnl As PanelWatch In clvRaces.items
            If CType(pnl.Tag, RaceProperty).Timefield = 0 Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Builds one PanelWatch for a sector and appends it to clvRaces. The panel's Tag holds the
    ''' RaceProperty object itself, and every handler wired here reaches the sector data through
    ''' that Tag, so edits in a panel change the object in place. Update scrolls to the new last
    ''' item.
    ''' </summary>
    Private Sub AddCronoTimer(ByVal racetime As RaceProperty, ByVal Update As Boolean)
        Dim pnl As New PanelWatch
        AddHandler pnl.txtRaceName.TextChanged, AddressOf txtRaceName_TextChanged
        AddHandler pnl.btnStartTime.Click, AddressOf RaceButton_Click
        AddHandler pnl.btnTime.Click, AddressOf RaceButton_Click
        AddHandler pnl.btnKm.Click, AddressOf RaceButton_Click
        AddHandler pnl.btnKmh.Click, AddressOf RaceButton_Click
        AddHandler pnl.cbxAstart.Click, AddressOf cbxAstart_Click
        AddHandler pnl.cbxAsplit.Click, AddressOf cbxAsplit_Click
        AddHandler pnl.btnDelete.Click, AddressOf btnDelete_Click
        AddHandler pnl.cbxSelect.Click, AddressOf cbxSelect_Click
        AddHandler pnl.tbtn.CheckedChanged, AddressOf tbtn_CheckedChanged
        AddHandler pnl.rbtnCrono.Click, AddressOf rbtnCrono_Click
        AddHandler pnl.rbtnTimer.Click, AddressOf rbtnTimer_Click
        ' Only the time, distance and speed buttons can be locked; the start time button has no
        ' lock handler.
        AddHandler pnl.btnTime.Lock, AddressOf RaceButton_Lock
        AddHandler pnl.btnKm.Lock, AddressOf RaceButton_Lock
        AddHandler pnl.btnKmh.Lock, AddressOf RaceButton_Lock
        pnl.Tag = racetime
        pnl.ContextMenuStrip = raceContextMenu
        pnl.txtRaceName.Text = racetime.RaceName
        SendMessage(pnl.txtRaceName.Handle, &H1501, 0, mLanguage.getStr("strNote"))
        pnl.lblCount.Text = ""
        pnl.lblNumber.Text = CStr(racetime.RaceNumber)
        pnl.lblStartTime.Text = mLanguage.getStr("strStartTime")
        pnl.lblTime.Text = mLanguage.getStr("strTimeField")
        pnl.lblKm.Text = SpeedUnits.lstUnitsDistance(SpeedUnits.Index)
        pnl.lblKmh.Text = SpeedUnits.lstUnitsSpeed(SpeedUnits.Index)
        pnl.btnStartTime.Text = mBBL.getConvertTickToHHmmsszs(racetime.Starttime)
        pnl.btnTime.Text = mBBL.getConvertTickToHHmmsszs(racetime.Timefield)
        pnl.btnKm.Text = racetime.km.ToString("0.000")
        pnl.btnKmh.Text = racetime.kmh.ToString("0.00")
        pnl.cbxAsplit.Text = mLanguage.getStr("strEnableAutosplit")
        pnl.cbxAsplit.Visible = True
        pnl.cbxSelect.Visible = False
        pnl.tbtn.Checked = False
        ' In MoR files a sector after the first offers a synchronous start instead of an
        ' autostart, so IsMoRFile must already be set when this label is chosen.
        If racetime.IsFirstSektor Or Not IsMoRFile Then
            pnl.cbxAstart.Text = mLanguage.getStr("strEnableAutostart")
        Else
            pnl.cbxAstart.Text = mLanguage.getStr("strEnableSynchronStart")
        End If
        pnl.cbxAstart.Visible = True
        ' IsCountdown True selects rbtnCrono, otherwise rbtnTimer; the two radio handlers write
        ' the flag back.
        If racetime.IsCountdown Then
            pnl.rbtnCrono.Checked = True
        Else
            pnl.rbtnTimer.Checked = True
        End If
        ' The RaceProperty is stored as the item's value as well as the panel's Tag; ColorAllPanel
        ' reads the first race through GetValue.
        clvRaces.Add(pnl, pnl.Height, racetime)
        If Update Then
            clvRaces.ScrollToItem(clvRaces.values.Count)
        End If
    End Sub

    Private Function GetVisible() As Integer
        Dim iCount As Integer = 0
        For Each pnl As PanelWatch In clvRaces.items
            If pnl.Visible Then
                iCount += 1
            End If
        Next
        Return iCount
    End Function

    Private Sub txtRaceName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim txt As TextBox = CType(sender, TextBox)
        Dim race As RaceProperty = CType(CType(txt.Parent, PanelWatch).Tag, RaceProperty)
        ' Only a real change marks the plan as changed, so filling the panels on load does not.
        If race.RaceName <> txt.Text Then
            IsListCronoTimerChanged = True
        End If
        race.RaceName = txt.Text
    End Sub

    ''' <summary>
    ''' Deletes a whole race when the panel shows a hidden-sector count such as (3), which
    ''' tbtn_CheckedChanged sets only on a collapsed race; otherwise it deletes just this sector.
    ''' After a Yes, the list is renumbered and marked changed, the view scrolls back, start times
    ''' are chained again and selection mode ends.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pnl As PanelWatch = CType(CType(sender, Button).Parent, PanelWatch)
        Dim iRaceNumber As Integer
        Dim race As RaceProperty = CType(pnl.Tag, RaceProperty)
        ' race.index and the scroll value are taken before removal, so focus and scroll can return
        ' near the deleted panel.
        Dim index As Integer = race.index
        Dim sMessage As String
        If pnl.lblCount.Text.StartsWith("(") Then
            sMessage = mLanguage.getStr("strDeleteRace")
        Else
            sMessage = mLanguage.getStr("strDeleteSector")
        End If
        Dim ScrollPosition As Integer = clvRaces.VerticalScrollValue
        iRaceNumber = race.RaceNumber
        If MsgBox(sMessage, MsgBoxStyle.YesNo, mLanguage.getStr("msgSicher")) <> MsgBoxResult.No Then
            If pnl.lblCount.Text.StartsWith("(") Then
                ' Runs backwards so that RemoveAt does not shift the panels not yet checked.
                For i As Integer = clvRaces.items.Count - 1 To 0 Step -1
                    pnl = CType(clvRaces.items(i), PanelWatch)
                    race = CType(pnl.Tag, RaceProperty)
                    If race.RaceNumber = iRaceNumber Then
                        clvRaces.RemoveAt(i)
                    End If
                Next
            Else
                clvRaces.Remove(pnl)
                ' And binds tighter than Or here: the sector carried the race start either in a
                ' normal file with Autostart above disabled, or in a MoR file as IsFirstSektor. In
                ' that case the first remaining panel of the same race takes over its start time
                ' and autostart state.
                If Not IsMoRFile And race.Autostart > AutoStartSplit.AutoStartDisabled Or IsMoRFile And race.IsFirstSektor Then
                    Dim nextRace As RaceProperty
                    For i As Integer = 0 To clvRaces.items.Count - 1
                        pnl = CType(clvRaces.items(i), PanelWatch)
                        nextRace = CType(pnl.Tag, RaceProperty)
                        If nextRace.RaceNumber = iRaceNumber Then
                            nextRace.Starttime = race.Starttime
                            nextRace.Autostart = race.Autostart
                            pnl.btnStartTime.Text = mBBL.getConvertTickToHHmmsszs(race.Starttime)
                            ' A normal file stops after the handover; a MoR file also shows and
                            ' enables that panel's start time and makes it the first sector.
                            If Not IsMoRFile Then
                                Exit For
                            End If
                            pnl.btnStartTime.Enabled = True
                            pnl.btnStartTime.Visible = True
                            pnl.cbxAstart.Text = mLanguage.getStr("strEnableAutostart")
                            nextRace.IsFirstSektor = race.IsFirstSektor
                            Exit For
                        End If
                    Next
                End If
            End If
            ColorAllPanel()
            IsListCronoTimerChanged = True
            If index > 0 Then
                clvRaces.items(index - 1).Focus()
            End If
            RefreshVerticalScroll(ScrollPosition)
            UpdateScrollview()
            ' Chains the start times of the remaining sectors from the race's first panel.
            UpdateAllStartTime(race.RaceNumber)
            btnCancelSelektModus_Click(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Stores the autosplit choice on the sector. In selection mode, if this panel is one of the
    ''' ticked ones, the same choice goes to every ticked panel.
    ''' </summary>
    Private Sub cbxAsplit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim race As RaceProperty
        Dim pnl As PanelWatch
        Dim cbx As CheckBox = CType(sender, CheckBox)
        pnl = CType(cbx.Parent, PanelWatch)
        race = CType(pnl.Tag, RaceProperty)
        Dim chkSelect As CheckBox = pnl.cbxSelect
        If cbx.Checked Then
            race.Autosplit = AutoStartSplit.AutoSplitChecked
        Else
            race.Autosplit = AutoStartSplit.AutoSplitUnchecked
        End If
        If pnlCancelSelektModus.Visible And chkSelect.Checked Then
            UpdateAllAutoSplit(pnl, cbx.Checked)
        End If
        IsListCronoTimerChanged = True
    End Sub

    Private Sub UpdateAllAutoSplit(ByVal pnl As PanelWatch, ByVal Checked As Boolean)
        Dim race As RaceProperty
        For i As Integer = 0 To clvRaces.items.Count - 1
            pnl = CType(clvRaces.items(i), PanelWatch)
            race = CType(pnl.Tag, RaceProperty)
            If pnl.cbxSelect.Checked Then
                pnl.cbxAsplit.Checked = Checked
                If Checked Then
                    race.Autosplit = AutoStartSplit.AutoSplitChecked
                Else
                    race.Autosplit = AutoStartSplit.AutoSplitUnchecked
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores the autostart choice. In MoR files a later sector with the box ticked starts
    ''' synchronously, so its start time label and button are hidden; in every other case the start
    ''' time stays visible and editable.
    ''' </summary>
    Private Sub cbxAstart_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim race As RaceProperty
        Dim pnl As PanelWatch
        Dim cbx As CheckBox = CType(sender, CheckBox)
        pnl = CType(cbx.Parent, PanelWatch)
        race = CType(pnl.Tag, RaceProperty)
        If cbx.Checked Then
            race.Autostart = AutoStartSplit.AutoStartChecked
        Else
            race.Autostart = AutoStartSplit.AutoStartVisible
        End If
        If IsMoRFile And Not race.IsFirstSektor Then
            pnl.lblStartTime.Visible = Not cbx.Checked
            pnl.btnStartTime.Visible = Not cbx.Checked
        Else
            pnl.lblStartTime.Visible = True
            pnl.btnStartTime.Visible = True
            pnl.btnStartTime.Enabled = True
            cbx.Text = mLanguage.getStr("strEnableAutostart")
        End If
        IsListCronoTimerChanged = True
    End Sub

    ''' <summary>
    ''' Recolors one panel when its selection box changes, using the same parity rule as
    ''' ColorAllPanel: odd race numbers give white, even ones light gray.
    ''' </summary>
    Private Sub cbxSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cbx As CheckBox = CType(sender, CheckBox)
        Dim pnl As PanelWatch = CType(cbx.Parent, PanelWatch)
        If cbx.Checked Then
            pnl.BackColor = SelectedColor
            Exit Sub
        End If
        If CType(pnl.Tag, RaceProperty).RaceNumber Mod 2 = 1 Then
            pnl.BackColor = Color.White
            Exit Sub
        End If
        pnl.BackColor = Color.LightGray
    End Sub

    ''' <summary>
    ''' Leaves selection mode; ColorAllPanel hides and unticks every selection box and restores the
    ''' normal colors.
    ''' </summary>
    Private Sub btnCancelSelektModus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelSelektModus.Click
        pnlCancelSelektModus.Visible = False
        ColorAllPanel()
    End Sub

    ''' <summary>
    ''' Recomputes the start times of one race from its first panel onward, so each later sector of
    ''' that race starts where the previous one ends. For example, a first sector starting at 0 with
    ''' time field 600000, followed by a second with 300000, gives the second a start of 600000 and
    ''' a third a start of 900000. If the number is not found, the first loop ends with i equal to
    ''' the item count and nothing changes.
    ''' </summary>
    Public Sub UpdateAllStartTime(ByVal RaceNumber As Integer)
        Dim pnl As PanelWatch
        Dim race As RaceProperty
        Dim btn As LockButton
        Dim NextStart As Long
        Dim i As Integer
        For i = 0 To clvRaces.items.Count - 1
            race = CType(clvRaces.items(i).Tag, RaceProperty)
            If RaceNumber = race.RaceNumber Then
                NextStart = race.Starttime + race.Timefield
                ' Moves past the first sector, whose start time is kept as entered.
                i += 1
                Exit For
            End If
        Next
        For j As Integer = i To clvRaces.items.Count - 1
            pnl = CType(clvRaces.items(j), PanelWatch)
            race = CType(pnl.Tag, RaceProperty)
            btn = pnl.btnStartTime
            If RaceNumber = race.RaceNumber Then
                race.Starttime = NextStart
                btn.Text = mBBL.getConvertTickToHHmmsszs(race.Starttime)
                pnl.Tag = race
                NextStart = race.Starttime + race.Timefield
            End If
        Next
    End Sub

    ''' <summary>
    ''' The radio buttons sit inside a container of the panel, hence Parent.Parent.
    ''' </summary>
    Private Sub rbtnCrono_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(CType(CType(sender, RadioButton).Parent.Parent, PanelWatch).Tag, RaceProperty).IsCountdown = True
        IsListCronoTimerChanged = True
    End Sub

    Private Sub rbtnTimer_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(CType(CType(sender, RadioButton).Parent.Parent, PanelWatch).Tag, RaceProperty).IsCountdown = False
        IsListCronoTimerChanged = True
    End Sub

    ''' <summary>
    ''' Keeps at most one lock closed per panel: all three locks are opened and the sender's lock is
    ''' closed. The setters leave a locked value unchanged when they derive the others.
    ''' </summary>
    Private Sub RaceButton_Lock(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As LockButton = CType(sender, LockButton)
        Dim pnl As PanelWatch = CType(btn.Parent, PanelWatch)
        pnl.btnTime.LockClose = False
        pnl.btnKm.LockClose = False
        pnl.btnKmh.LockClose = False
        btn.LockClose = True
    End Sub

    ''' <summary>
    ''' The start time, time field, distance and speed buttons all open the keyboard dialog.
    ''' </summary>
    Private Sub RaceButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowKeyboard(CType(sender, Control))
    End Sub

    ''' <summary>
    ''' Maps the button's Tag to a keyboard mode and routes the result to the matching setter. In
    ''' selection mode the time field uses mode 1 instead of 4, and distance uses mode 2 instead of
    ''' 5; the setter is the same either way, and only the value passed to ShowDialog differs. An
    ''' empty Tag gives mode 0, for which no setter runs.
    ''' </summary>
    Private Sub ShowKeyboard(ByVal btn As Control)
        Dim iModus As Integer
        Dim sTag As String = CStr(btn.Tag)
        ' Remembered for the setters, which locate the edited panel through it.
        btnTemp = CType(btn, LockButton)
        CYSARIAKeyboard = New frmKeyboard
        Select Case sTag
            Case ""
                iModus = 0
            Case "btnStartTime"
                iModus = 1
            Case "btnTime"
                iModus = 4
                If pnlCancelSelektModus.Visible Then iModus = 1
            Case "btnKm"
                iModus = 5
                If pnlCancelSelektModus.Visible Then iModus = 2
            Case "btnKmh"
                iModus = 3
        End Select
        If CYSARIAKeyboard.ShowDialog(btn.Text, iModus) = DialogResult.OK Then
            Select Case iModus
                Case 1, 4
                    SetTimer(CYSARIAKeyboard.result)
                Case 2, 5
                    SetKm(CYSARIAKeyboard.result)
                Case 3
                    SetKmh(CYSARIAKeyboard.result)
            End Select
        End If
        CYSARIAKeyboard.Dispose()
    End Sub

    ''' <summary>
    ''' Applies a keyboard time to the start time or the time field of btnTemp's panel, then marks
    ''' the plan changed and re-chains the race's start times. And binds tighter than Or: a positive
    ''' value is always accepted, while zero or less is accepted only for a start time on a sector
    ''' whose autostart is enabled.
    ''' </summary>
    Private Sub SetTimer(ByVal time As Long)
        Dim race As RaceProperty
        Dim pnl As PanelWatch
        Dim lgTime As Long = time
        pnl = CType(btnTemp.Parent, PanelWatch)
        race = CType(pnl.Tag, RaceProperty)
        Dim chkSelect As CheckBox = pnl.cbxSelect
        If lgTime > 0 Or btnTemp.Tag = "btnStartTime" And race.Autostart <> AutoStartSplit.AutoStartDisabled Then
            If btnTemp.Tag = "btnStartTime" Then
                race.Starttime = lgTime
                btnTemp.Text = mBBL.getConvertTickToHHmmsszs(lgTime)
            Else
                ' With the 'timer from start' box ticked, the entry is counted from the race's
                ' first start. Example: the race starts at 1000, this sector starts at 5000 and
                ' the entry is 9000, giving a time field of 9000 - 4000 = 5000. A result of 0 or
                ' less is refused.
                If CYSARIAKeyboard.cbxTimerfromStart.Checked Then
                    lgTime = lgTime - (race.Starttime - getRaceStartTime(race.RaceNumber))
                    If lgTime <= 0 Then
                        MsgBox(mLanguage.getStr("InputErrors"), MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                    race.Timefield = lgTime
                Else
                    race.Timefield = lgTime
                End If
                ' Derives speed from distance and time unless the speed is locked, then distance
                ' from speed unless the distance is locked. Example: km 10 and a time field of
                ' 1800000 give kmh 20. If speed was just derived, the second step reproduces the
                ' same distance.
                If race.km > 0 Then
                    Dim btnKmh As LockButton = pnl.btnKmh
                    If Not btnKmh.IsLockClosed() Then
                        race.kmh = 3600000 * race.km / race.Timefield
                        btnKmh.Text = race.kmh.ToString("0.00")
                    End If
                End If
                If race.kmh > 0 Then
                    Dim btnKm As LockButton = pnl.btnKm
                    If Not btnKm.IsLockClosed() Then
                        race.km = race.kmh * race.Timefield / 3600000
                        btnKm.Text = race.km.ToString("0.000")
                    End If
                End If
                ' In selection mode, a ticked panel passes its time field on to all ticked panels.
                If pnlCancelSelektModus.Visible And chkSelect.Checked Then
                    UpdateAllSektorTimer(pnl, race.Timefield)
                End If
                btnTemp.Text = mBBL.getConvertTickToHHmmsszs(race.Timefield)
            End If
        End If
        IsListCronoTimerChanged = True
        UpdateAllStartTime(race.RaceNumber)
    End Sub

    ''' <summary>
    ''' Start time of the first panel, in list order, with this race number; 0 when there is none.
    ''' </summary>
    Private Function getRaceStartTime(ByVal RaceNumber As Integer) As Long
        Dim race As RaceProperty
        Dim lgStart As Long
        For i As Integer = 0 To clvRaces.items.Count - 1
            race = CType(CType(clvRaces.items(i), PanelWatch).Tag, RaceProperty)
            If race.RaceNumber = RaceNumber Then
                lgStart = race.Starttime
                Exit For
            End If
        Next
        Return lgStart
    End Function

    ''' <summary>
    ''' Sets the same time field on every ticked panel. Distance wins when both are present: with km
    ''' above 0 the speed is recomputed, otherwise a positive speed gives a new distance. Locks are
    ''' not consulted.
    ''' </summary>
    Public Sub UpdateAllSektorTimer(ByVal pnl As PanelWatch, ByVal lgTime As Long)
        Dim race As RaceProperty
        For i As Integer = 0 To clvRaces.items.Count - 1
            pnl = CType(clvRaces.items(i), PanelWatch)
            race = CType(pnl.Tag, RaceProperty)
            If pnl.cbxSelect.Checked Then
                Dim btnTime As LockButton = pnl.btnTime
                race.Timefield = lgTime
                btnTime.Text = mBBL.getConvertTickToHHmmsszs(lgTime)
                If race.km > 0 Then
                    race.kmh = 3600000 * race.km / race.Timefield
                    pnl.btnKmh.Text = race.kmh.ToString("0.00")
                ElseIf race.kmh > 0 Then
                    race.km = race.kmh * race.Timefield / 3600000
                    pnl.btnKm.Text = race.km.ToString("0.000")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The keyboard returns distance in thousandths, so 12345 becomes 12.345. With 'timer from
    ''' start' ticked, the entry is the total race distance and the distance of the earlier sectors
    ''' is taken off: earlier sectors of 2.5 and 1.25 give 3750, so an entry of 5000 leaves 1.25 for
    ''' this sector.
    ''' </summary>
    Public Sub SetKm(ByVal km As Long)
        Dim btnKm As LockButton = btnTemp
        Dim btnTime As LockButton
        Dim race As RaceProperty
        Dim pnl As PanelWatch = CType(btnKm.Parent, PanelWatch)
        race = CType(pnl.Tag, RaceProperty)
        Dim btnKmh As LockButton = pnl.btnKmh
        btnTime = pnl.btnTime
        Dim chkSelect As CheckBox = pnl.cbxSelect
        If CYSARIAKeyboard.cbxTimerfromStart.Checked Then
            Dim lgKm As Long = km - getTotalRaceDistance(race.RaceNumber, race.index)
            If lgKm <= 0 Then
                MsgBox(mLanguage.getStr("KmInputErrors"), MsgBoxStyle.Critical)
                Exit Sub
            End If
            race.km = lgKm / 1000
        Else
            race.km = km / 1000
        End If
        btnKm.Text = race.km.ToString("0.000")
        ' Speed is recomputed when distance and time are known and speed is unlocked; then time is
        ' recomputed from distance and speed unless time is locked. With speed locked at 50 and km
        ' 25, the time field becomes 1800000.
        If Not btnKmh.IsLockClosed() AndAlso (race.km > 0 And race.Timefield > 0) Then
            race.kmh = 3600000 * race.km / race.Timefield
            btnKmh.Text = race.kmh.ToString("0.00")
        End If
        If Not btnTime.IsLockClosed() AndAlso (race.km > 0 And race.kmh > 0) Then
            race.Timefield = CLng(3600000 * race.km / race.kmh)
            btnTime.Text = mBBL.getConvertTickToHHmmsszs(race.Timefield)
        End If
        If pnlCancelSelektModus.Visible And chkSelect.Checked Then
            UpdateAllSektorKm(pnl, race.km)
        End If
        IsListCronoTimerChanged = True
        UpdateAllStartTime(race.RaceNumber)
    End Sub

    ''' <summary>
    ''' Sums km over the sectors of this race whose index is below Index, giving the distance
    ''' covered before that sector. The sum is returned in thousandths to match the keyboard input.
    ''' It depends on index being current, which ColorAllPanel sets.
    ''' </summary>
    Public Function getTotalRaceDistance(ByVal RaceNumber As Integer, ByVal Index As Integer) As Long
        Dim race As RaceProperty
        Dim dDistance As Double
        For i As Integer = 0 To clvRaces.items.Count - 1
            race = CType(CType(clvRaces.items(i), PanelWatch).Tag, RaceProperty)
            If race.RaceNumber = RaceNumber And race.index < Index Then
                dDistance += race.km
            End If
        Next
        Return CLng(dDistance * 1000)
    End Function

    ''' <summary>
    ''' Sets one distance on every ticked panel. With a speed known, the time field follows; with
    ''' only a time field, the speed is derived; otherwise the speed is reset to 0, which also
    ''' happens for a distance of 0.
    ''' </summary>
    Public Sub UpdateAllSektorKm(ByVal pnl As PanelWatch, ByVal km As Double)
        Dim race As RaceProperty
        Dim btnKmh, btnTime As LockButton
        For i As Integer = 0 To clvRaces.items.Count - 1
            pnl = CType(clvRaces.items(i), PanelWatch)
            race = CType(pnl.Tag, RaceProperty)
            If pnl.cbxSelect.Checked Then
                Dim btnKm As LockButton = pnl.btnKm
                btnKmh = pnl.btnKmh
                btnTime = pnl.btnTime
                race.km = km
                btnKm.Text = km.ToString("0.000")
                If race.km > 0 And race.kmh > 0 Then
                    race.Timefield = CLng(3600000 * race.km / race.kmh)
                    btnTime.Text = mBBL.getConvertTickToHHmmsszs(race.Timefield)
                ElseIf race.km > 0 And race.Timefield > 0 And race.kmh = 0 Then
                    race.kmh = 3600000 * race.km / race.Timefield
                    btnKmh.Text = race.kmh.ToString("0.00")
                Else
                    race.kmh = 0
                    btnKmh.Text = race.kmh.ToString("0.00")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The keyboard returns speed in hundredths, so 5050 becomes 50.50. Distance follows from speed
    ''' and time unless distance is locked, then time follows from distance and speed unless time is
    ''' locked.
    ''' </summary>
    Public Sub SetKmh(ByVal kmh As Long)
        Dim btnKmh As LockButton = btnTemp
        Dim btnTime As LockButton
        Dim race As RaceProperty
        Dim pnl As PanelWatch = CType(btnKmh.Parent, PanelWatch)
        race = CType(pnl.Tag, RaceProperty)
        btnTime = pnl.btnTime
        Dim btnKm As LockButton = pnl.btnKm
        Dim chkSelect As CheckBox = pnl.cbxSelect
        race.kmh = kmh / 100
        btnKmh.Text = race.kmh.ToString("0.00")
        If Not btnKm.IsLockClosed() AndAlso (race.kmh > 0 And race.Timefield > 0) Then
            race.km = race.kmh * race.Timefield / 3600000
            btnKm.Text = race.km.ToString("0.000")
        End If
        If Not btnTime.IsLockClosed() AndAlso (race.km > 0 And race.kmh > 0) Then
            race.Timefield = CLng(3600000 * race.km / race.kmh)
            btnTime.Text = mBBL.getConvertTickToHHmmsszs(race.Timefield)
        End If
        If pnlCancelSelektModus.Visible And chkSelect.Checked Then
            UpdateAllSektorKmh(pnl, race.kmh)
        End If
        IsListCronoTimerChanged = True
        UpdateAllStartTime(race.RaceNumber)
    End Sub

    ''' <summary>
    ''' Mirror of UpdateAllSektorKm for speed: a known distance sets the time field, a known time
    ''' field with no distance sets the distance, and otherwise the distance is reset to 0.
    ''' </summary>
    Public Sub UpdateAllSektorKmh(ByVal pnl As PanelWatch, ByVal kmh As Double)
        Dim race As RaceProperty
        Dim btnKm, btnTime As LockButton
        For i As Integer = 0 To clvRaces.items.Count - 1
            pnl = CType(clvRaces.items(i), PanelWatch)
            race = CType(pnl.Tag, RaceProperty)
            If pnl.cbxSelect.Checked Then
                btnKm = pnl.btnKm
                Dim btnKmh As LockButton = pnl.btnKmh
                btnTime = pnl.btnTime
                race.kmh = kmh
                btnKmh.Text = kmh.ToString("0.00")
                If race.km > 0 And race.kmh > 0 Then
                    race.Timefield = CLng(3600000 * race.km / race.kmh)
                    btnTime.Text = mBBL.getConvertTickToHHmmsszs(race.Timefield)
                ElseIf race.kmh > 0 And race.Timefield > 0 And race.km = 0 Then
                    race.km = race.kmh * race.Timefield / 3600000
                    btnKm.Text = race.km.ToString("0.000")
                Else
                    race.km = 0
                    btnKm.Text = race.km.ToString("0.000")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False only for Cancel. Yes runs the save and then proceeds; No proceeds without
    ''' saving.
    ''' </summary>
    Private Function IsNewOrOpenFileAllowed() As Boolean
        If IsListCronoTimerChanged Then
            Select Case MsgBox(mLanguage.getStr("strFileChange1") & vbCrLf & vbCrLf & mLanguage.getStr("strFileChange2"), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.Yes
                    mnuSave_Click(Me, Nothing)
                    Return True
                Case Else
                    Return True
            End Select
        End If
        Return True
    End Function

    ''' <summary>
    ''' IsMoRFile is set before NewFile and the first btnAddRace_Click, because panel creation and
    ''' ColorAllPanel both read it. The icon is set last because NewFile clears it. lstCronoTimer is
    ''' emptied so no records of the previous plan remain.
    ''' </summary>
    Private Sub mnuNewCYSARIA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewCYSARIA.Click
        If IsNewOrOpenFileAllowed() Then
            IsMoRFile = False
            NewFile("Crono-Mille-Miglia")
            lstCronoTimer.Clear()
            CurrentFileName = ""
            lblFilename.Text = ""
            btnAddRace_Click(Me, Nothing)
            Icon = My.Resources.SeldeRa
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as mnuNewCYSARIA_Click, for the MoR variant.
    ''' </summary>
    Private Sub mnuNewMoR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewMoR.Click
        If IsNewOrOpenFileAllowed() Then
            IsMoRFile = True
            NewFile("Master-Of-Regularity")
            lstCronoTimer.Clear()
            CurrentFileName = ""
            lblFilename.Text = ""
            btnAddRace_Click(Me, Nothing)
            Icon = My.Resources.MoR
        End If
    End Sub

    ''' <summary>
    ''' Also used to rebuild the list, not only for a new document. It clears the changed flag,
    ''' the file-type label and the icon; RestoreScrollView puts the label and the icon back.
    ''' </summary>
    Private Sub NewFile(Optional ByVal FileType As String = "?")
        IsListCronoTimerChanged = False
        clvRaces.Clear()
        btnAddTimer.Enabled = False
        UpdateItemCount(0, 0)
        SetFileType(FileType)
        btnAddRace.Enabled = True
        Icon = Nothing
    End Sub

    Private Sub SetFileType(ByVal FileType As String)
        lblFileType.Text = mLanguage.getStr("strFileType") & " " & FileType
    End Sub

    ''' <summary>
    ''' Reads the whole file, then decides the variant from the second line alone: a first record
    ''' containing IsFirstSektor means MoR. IsMoRFile is settled before AddListCronoTimer builds
    ''' panels, since AddCronoTimer and ColorAllPanel read it. NewFile, run during the load, resets
    ''' the type label and the icon, so both are set afterwards.
    ''' </summary>
    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        If IsNewOrOpenFileAllowed() Then
            OpenFileDialog1.Filter = "File-Race (*.cysaria)| *.cysaria"
            OpenFileDialog1.FileName = ""
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim sFile As String = OpenFileDialog1.FileName
                CurrentFileName = sFile
                lblFilename.Text = CurrentFileName
                lblFilename.Tag = sFile
                Dim sFileType As String = ""
                Dim arrLines As String() = File.ReadAllLines(sFile)
                Dim lstLines As New List(Of String)
                For i As Integer = 0 To arrLines.Length - 1
                    lstLines.Add(arrLines(i))
                    If i = 1 Then
                        If arrLines(1).Contains("IsFirstSektor") Then
                            sFileType = "Master-Of-Regularity"
                            IsMoRFile = True
                        Else
                            sFileType = "Crono-Mille-Miglia"
                            IsMoRFile = False
                        End If
                    End If
                Next
                AddListCronoTimer(lstLines)
                SetFileType(sFileType)
                If IsMoRFile Then
                    Icon = My.Resources.MoR
                Else
                    Icon = My.Resources.SeldeRa
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves straight to the current file, or asks for a name when there is none yet.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        If CurrentFileName <> "" Then
            SaveFile(CurrentFileName)
            Exit Sub
        End If
        mnuSaveAs_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Does nothing while the list is empty. The current name is split into folder and file
    ''' for the dialog.
    ''' </summary>
    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        Dim sFileName As String = ""
        Dim sPath As String = ""
        If clvRaces.items.Count > 0 Then
            If CurrentFileName <> "" Then
                sFileName = Path.GetFileName(CurrentFileName)
                sPath = Path.GetDirectoryName(CurrentFileName)
            End If
            SaveFileDialog1.Filter = "File-Race (*.cysaria)| *.cysaria"
            SaveFileDialog1.InitialDirectory = sPath
            SaveFileDialog1.FileName = sFileName
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                SaveFile(SaveFileDialog1.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The extension is forced to .cysaria. The changed flag is cleared only after the write
    ''' succeeded.
    ''' </summary>
    Private Sub SaveFile(ByVal FileName As String)
        CurrentFileName = FileName
        If Not CurrentFileName.ToLower().EndsWith(".cysaria") Then
            CurrentFileName &= ".cysaria"
        End If
        ' lstCronoTimer must be refreshed first, because CreateListToFile writes that list and not
        ' the panels.
        SavCronoTimer()
        Try
            File.WriteAllLines(CurrentFileName, CreateListToFile(CurrentFileName))
            lblFilename.Text = CurrentFileName
            IsListCronoTimerChanged = False
            MsgBox(mLanguage.getStr("strFileSaved"), MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the panels' RaceProperty objects into lstCronoTimer, skipping sectors with a time
    ''' field of 0. When nothing has changed, the list from the last load or save is kept.
    ''' </summary>
    Private Sub SavCronoTimer()
        If IsListCronoTimerChanged Then
            lstCronoTimer.Clear()
            Dim race As RaceProperty
            For i As Integer = 0 To clvRaces.items.Count - 1
                race = CType(CType(clvRaces.items(i), PanelWatch).Tag, RaceProperty)
                If race.Timefield > 0 Then
                    lstCronoTimer.Add(race)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the text lines of a file: a header with a version tag and the bare file name, then
    ''' one {key=value, ...} line per record of lstCronoTimer. km and kmh have any comma replaced by
    ''' a dot, and booleans are written in lower case. IsFirstSektor is written only for MoR files,
    ''' and mnuOpen relies on its presence to detect that variant.
    ''' </summary>
    Private Function CreateListToFile(ByVal Filename As String) As String()
        Dim race As RaceProperty
        Dim lstFile As New List(Of String)
        lstFile.Add("[v3.06]|" & Path.GetFileName(Filename))
        Dim arrFile As String()
        Dim sb As StringBuilder
        For i As Integer = 0 To lstCronoTimer.Count - 1
            race = lstCronoTimer(i)
            sb = New StringBuilder
            sb.Append("{")
            sb.Append("starttime=").Append(race.Starttime).Append(", ")
            sb.Append("Timefield=").Append(race.Timefield).Append(", ")
            sb.Append("RaceNumber=").Append(race.RaceNumber).Append(", ")
            sb.Append("Autostart=").Append(race.Autostart).Append(", ")
            sb.Append("Autosplit=").Append(race.Autosplit).Append(", ")
            sb.Append("km=").Append(race.km.ToString().Replace(",", ".")).Append(", ")
            sb.Append("kmh=").Append(race.kmh.ToString().Replace(",", ".")).Append(", ")
            sb.Append("RaceName=").Append(race.RaceName).Append(", ")
            sb.Append("color=").Append(race.color).Append(", ")
            sb.Append("index=").Append(race.index).Append(", ")
            sb.Append("Checked=").Append(race.Checked.ToString().ToLower()).Append(", ")
            sb.Append("Visible=").Append(race.Visible.ToString().ToLower()).Append(", ")
            sb.Append("IsCountdown=").Append(race.IsCountdown.ToString().ToLower())
            If IsMoRFile Then
                sb.Append(", ").Append("IsFirstSektor=").Append(race.IsFirstSektor.ToString().ToLower())
            End If
            sb.Append("}")
            lstFile.Add(sb.ToString())
        Next
        ' The header line is always added, so the array has at least one entry.
        ReDim arrFile(lstFile.Count - 1)
        For i As Integer = 0 To lstFile.Count - 1
            arrFile(i) = lstFile(i)
        Next
        Return arrFile
    End Function

    ''' <summary>
    ''' Close raises FormClosing, which asks about unsaved changes.
    ''' </summary>
    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Parses every line after the header with mBBL.ConvertStringToMap into a new RaceProperty.
    ''' Keys not listed are ignored, and missing keys leave the defaults. Dots in km and kmh are
    ''' replaced by the local separator before CDbl, so 12.345 reads correctly under a comma
    ''' culture. The panels are built only when at least one record was read.
    ''' </summary>
    Private Sub AddListCronoTimer(ByVal Timerlist As List(Of String))
        Dim map As clsMap
        Me.Cursor = Cursors.WaitCursor
        lstCronoTimer.Clear()
        Dim race As RaceProperty
        For i As Integer = 1 To Timerlist.Count - 1
            race = New RaceProperty
            map = mBBL.ConvertStringToMap(Timerlist(i))
            For Each key As Object In map.Keys()
                Select Case key
                    Case "starttime"
                        race.Starttime = CLng(map.GetValue(key))
                    Case "Timefield"
                        race.Timefield = CLng(map.GetValue(key))
                    Case "RaceNumber"
                        race.RaceNumber = CInt(map.GetValue(key))
                    Case "Autostart"
                        race.Autostart = CInt(map.GetValue(key))
                    Case "Autosplit"
                        race.Autosplit = CInt(map.GetValue(key))
                    Case "km"
                        race.km = CDbl(map.GetValue(key).ToString().Replace(".", sDecimalzeichen))
                    Case "kmh"
                        race.kmh = CDbl(map.GetValue(key).ToString().Replace(".", sDecimalzeichen))
                    Case "RaceName"
                        race.RaceName = CStr(map.GetValue(key))
                    Case "color"
                        race.color = CInt(map.GetValue(key))
                    Case "index"
                        race.index = CInt(map.GetValue(key))
                    Case "Checked"
                        race.Checked = CBool(map.GetValue(key))
                    Case "Visible"
                        race.Visible = CBool(map.GetValue(key))
                    Case "IsCountdown"
                        race.IsCountdown = CBool(map.GetValue(key))
                    Case "IsFirstSektor"
                        race.IsFirstSektor = CBool(map.GetValue(key))
                End Select
            Next
            lstCronoTimer.Add(race)
        Next
        If lstCronoTimer.Count > 0 Then
            FillCronoTimer(lstCronoTimer)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the panels from copies of the loaded records. index and color are not copied
    ''' because ColorAllPanel recalculates them. The collapse toggles are set last: by then
    ''' ColorAllPanel has stored in Visible whether a panel shows a toggle, and setting Checked
    ''' fires tbtn_CheckedChanged, which hides the race's later sectors.
    ''' </summary>
    Private Sub FillCronoTimer(ByVal Timerlist As List(Of RaceProperty))
        NewFile()
        Dim race As RaceProperty
        Dim pnl As PanelWatch
        For i As Integer = 0 To Timerlist.Count - 1
            race = Timerlist(i)
            Dim newRace As New RaceProperty
            newRace.Autostart = race.Autostart
            newRace.RaceNumber = race.RaceNumber
            newRace.Starttime = race.Starttime
            newRace.Timefield = race.Timefield
            newRace.Autosplit = race.Autosplit
            newRace.km = race.km
            newRace.kmh = race.kmh
            newRace.RaceName = race.RaceName
            newRace.Checked = race.Checked
            newRace.Visible = race.Visible
            newRace.IsCountdown = race.IsCountdown
            newRace.IsFirstSektor = race.IsFirstSektor
            AddCronoTimer(newRace, False)
        Next
        ColorAllPanel()
        For i As Integer = 0 To clvRaces.items.Count - 1
            pnl = CType(clvRaces.items(i), PanelWatch)
            Dim panelRace As RaceProperty = CType(pnl.Tag, RaceProperty)
            If panelRace.Visible Then
                pnl.tbtn.Checked = panelRace.Checked
            End If
        Next
    End Sub

    ''' <summary>
    ''' Central refresh after every change to the list. Walking in list order, it renumbers races 1,
    ''' 2, 3 and so on, counts sectors within each race (shown as 'race/sector'), and stores index,
    ''' color and the new number in each RaceProperty. It also unticks and hides all selection
    ''' boxes, normalizes autostart, and refreshes the collapse toggles and counters. Adjacent
    ''' panels with the same old number form one race, so a race's sectors must be contiguous.
    ''' </summary>
    Private Sub ColorAllPanel()
        btnAddTimer.Enabled = False
        If clvRaces.items.Count = 0 Then
            UpdateItemCount(0, 0)
            Exit Sub
        End If
        btnAddTimer.Enabled = True
        Dim iRace As Integer = 1
        Dim iSector As Integer = 1
        Dim pnlColor As Color = Color.White
        Dim CurrentRaceNumber As Integer
        Dim LastRaceNumber As Integer = CType(clvRaces.GetValue(0), RaceProperty).RaceNumber
        For i As Integer = 0 To clvRaces.items.Count - 1
            Dim pnl As PanelWatch = CType(clvRaces.items(i), PanelWatch)
            Dim race As RaceProperty = CType(pnl.Tag, RaceProperty)
            pnl.cbxSelect.Visible = False
            pnl.cbxSelect.Checked = False
            CurrentRaceNumber = race.RaceNumber
            If LastRaceNumber <> CurrentRaceNumber Then
                iSector = 1
                iRace += 1
                LastRaceNumber = CurrentRaceNumber
            End If
            ' The color comes from the parity of the race number as stored before this loop
            ' renumbers it.
            If race.RaceNumber Mod 2 = 1 Then
                pnlColor = Color.White
            Else
                pnlColor = Color.LightGray
            End If
            race.color = pnlColor.ToArgb()
            ' The first sector of each race keeps at least a visible autostart box.
            If (i = 0 Or iSector = 1) AndAlso race.Autostart = AutoStartSplit.AutoStartDisabled Then
                race.Autostart = AutoStartSplit.AutoStartVisible
            End If
            If race.Autostart <> AutoStartSplit.AutoStartDisabled And iSector = 1 Then
                pnl.cbxAstart.Visible = True
                If race.Autostart = AutoStartSplit.AutoStartChecked Then
                    pnl.cbxAstart.Checked = True
                Else
                    pnl.cbxAstart.Checked = False
                End If
                pnl.btnStartTime.Enabled = True
            ElseIf IsMoRFile Then
                pnl.btnStartTime.Enabled = False
                pnl.lblStartTime.Visible = Not pnl.cbxAstart.Checked
                pnl.btnStartTime.Visible = Not pnl.cbxAstart.Checked
            Else
                race.Autostart = AutoStartSplit.AutoStartDisabled
                pnl.cbxAstart.Visible = False
                pnl.btnStartTime.Enabled = False
            End If
            If race.Autosplit = AutoStartSplit.AutoSplitChecked Then
                pnl.cbxAsplit.Checked = True
            Else
                pnl.cbxAsplit.Checked = False
            End If
            pnl.BackColor = pnlColor
            race.index = i
            race.RaceNumber = iRace
            pnl.lblNumber.Text = CStr(iRace) & "/" & CStr(iSector)
            pnl.Tag = race
            iSector += 1
        Next
        ShowPlusMinusView()
        UpdateItemCount(iRace, clvRaces.values.Count)
    End Sub

    Private Sub UpdateItemCount(ByVal race As Integer, ByVal sector As Integer)
        lblRace.Text = mLanguage.getStr("strRace") & " " & CStr(race)
        lblSector.Text = mLanguage.getStr("strSector") & " " & CStr(sector)
    End Sub

    ''' <summary>
    ''' Shows the collapse toggle only on a panel whose autostart box is visible (in MoR files only
    ''' if it is also the first sector), and only when the race has more than one sector. The result
    ''' is stored in race.Visible, which FillCronoTimer and RestoreScrollView read when they restore
    ''' Checked.
    ''' </summary>
    Private Sub ShowPlusMinusView()
        Dim pnl As PanelWatch
        Dim race As RaceProperty
        For i As Integer = 0 To clvRaces.items.Count - 1
            pnl = CType(clvRaces.items(i), PanelWatch)
            race = CType(pnl.Tag, RaceProperty)
            If IsMoRFile Then
                If pnl.cbxAstart.Visible And race.IsFirstSektor Then
                    pnl.tbtn.Visible = IsMoreSector(pnl.tbtn, race.RaceNumber)
                Else
                    pnl.tbtn.Visible = False
                End If
            ElseIf pnl.cbxAstart.Visible Then
                pnl.tbtn.Visible = IsMoreSector(pnl.tbtn, race.RaceNumber)
            Else
                pnl.tbtn.Visible = False
            End If
            race.Visible = pnl.tbtn.Visible
        Next
    End Sub

    ''' <summary>
    ''' Counts the panels with this race number and returns whether there is more than one. As a
    ''' side effect, it unticks the toggle when a later sector of the race is visible, so the toggle
    ''' does not show collapsed over an expanded race.
    ''' </summary>
    Private Function IsMoreSector(ByVal tbtn As CheckBox, ByVal RaceNumber As Integer) As Boolean
        Dim pnl As PanelWatch
        Dim iCount As Integer = 0
        For i As Integer = 0 To clvRaces.items.Count - 1
            pnl = CType(clvRaces.items(i), PanelWatch)
            If CType(pnl.Tag, RaceProperty).RaceNumber = RaceNumber Then
                iCount += 1
                If iCount > 1 And pnl.Visible Then
                    tbtn.Checked = False
                End If
            End If
        Next
        Return iCount > 1
    End Function

    ''' <summary>
    ''' Collapses or expands a race, with the image following the state. The changed flag is set
    ''' only on a real change, so restoring toggles after a rebuild does not mark the plan. While
    ''' the race is collapsed, lblCount shows '(n)', n being the race's sector count;
    ''' btnDelete_Click reads that prefix to delete the whole race.
    ''' </summary>
    Private Sub tbtn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tbtn As CheckBox = CType(sender, CheckBox)
        Dim iHidden As Integer
        Dim pnl As PanelWatch = CType(tbtn.Parent, PanelWatch)
        Dim race As RaceProperty = CType(pnl.Tag, RaceProperty)
        If tbtn.Checked Then
            tbtn.ImageIndex = 1
        Else
            tbtn.ImageIndex = 0
        End If
        If race.Checked <> tbtn.Checked Then
            IsListCronoTimerChanged = True
        End If
        pnl.lblCount.Text = ""
        race.Checked = tbtn.Checked
        iHidden = ResizeScrollview(race.RaceNumber, race.Checked)
        If iHidden > 1 Then
            pnl.lblCount.Text = "(" & CStr(iHidden) & ")"
        End If
    End Sub

    ''' <summary>
    ''' Hides sectors 2 and up of the race when Checked and shows them otherwise. It returns the
    ''' position within the race of the last hidden panel, which for a collapsed race equals its
    ''' sector count and is 0 when nothing is hidden. Visible is refreshed for every panel, not only
    ''' this race, before the view is told to show only visible items.
    ''' </summary>
    Private Function ResizeScrollview(ByVal RaceNumber As Integer, ByVal Checked As Boolean) As Integer
        Dim iCount, iHidden As Integer
        For Each pnl As PanelWatch In clvRaces.items
            Dim race As RaceProperty = CType(pnl.Tag, RaceProperty)
            If race.RaceNumber = RaceNumber Then
                iCount += 1
                If iCount > 1 Then
                    If Checked Then
                        pnl.Visible = False
                    Else
                        pnl.Visible = True
                    End If
                End If
                If Not pnl.Visible Then
                    iHidden = iCount
                End If
            End If
            race.Visible = pnl.Visible
        Next
        UpdateScrollview()
        Return iHidden
    End Function

    Private Sub UpdateScrollview()
        clvRaces.ShowOnlyVisible()
    End Sub

    ''' <summary>
    ''' Works only outside selection mode. It snapshots the panels into lst, where index is 1-based:
    ''' lst(index - 1) is the clicked panel and lst(index) is the one below. A panel with a zero
    ''' time field is refused before any action.
    ''' </summary>
    Private Sub ContextMenu_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles raceContextMenu.ItemClicked
        Dim race2, race As RaceProperty
        Dim pnl2, pnl As PanelWatch
        Dim index As Integer
        Dim lst As New List(Of PanelWatch)
        pnl = CType(CType(sender, ContextMenuStrip).SourceControl, PanelWatch)
        Dim ScrollPosition As Double
        If Not pnlCancelSelektModus.Visible Then
            race = CType(pnl.Tag, RaceProperty)
            index = race.index + 1
            ScrollPosition = clvRaces.VerticalScrollValue
            If race.Timefield = 0 Then
                MsgBox(mLanguage.getStr("msgTimeFieldNotSet"), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim pnlTemp As PanelWatch
            For Each pnlTemp In clvRaces.items
                lst.Add(pnlTemp)
            Next
            Select Case e.ClickedItem.Name
                Case cxtAddtimer.Name, cxtDuplicateTimer.Name
                    Dim Duplicate As Boolean = False
                    If e.ClickedItem.Name = cxtDuplicateTimer.Name Then
                        Duplicate = True
                    End If
                    ' A collapsed race is expanded first, so the new sector is not inserted among
                    ' hidden panels.
                    If pnl.tbtn.Visible And pnl.tbtn.Checked Then
                        pnl.tbtn.Checked = False
                    End If
                    ' AddPanelForTimer appends the new panel at the end; it is then placed right
                    ' after the clicked panel in the snapshot, and the list is rebuilt in that
                    ' order. A duplicate copies the time field, so the start times after it are
                    ' chained again.
                    If AddPanelForTimer(race, Duplicate) Then
                        pnl2 = CType(clvRaces.items(clvRaces.items.Count - 1), PanelWatch)
                        lst.Insert(index, pnl2)
                        RestoreScrollView(lst)
                        clvRaces.ScrollToItem(index + 1)
                        IsListCronoTimerChanged = True
                        If Duplicate Then
                            UpdateAllStartTime(race.RaceNumber)
                        End If
                    End If

                Case cxtUp.Name
                    ' A collapsed first sector moves the whole race before the previous race;
                    ' otherwise the sector swaps with the one above when index exceeds the bound
                    ' from mBBL.getIndexRaceMin.
                    If race.RaceNumber > 1 And race.Autostart > AutoStartSplit.AutoStartDisabled And pnl.tbtn.Checked Then
                        SchwichRace(False, lst, race, ScrollPosition)
                    ElseIf index > mBBL.getIndexRaceMin(lst, race.RaceNumber) Then
                        pnl2 = lst(index - 2)
                        race2 = CType(pnl2.Tag, RaceProperty)
                        ' In MoR files, start time, first-sector flag and collapse state belong to
                        ' the first position, so they move to the panel that rises and are cleared
                        ' on the one that drops.
                        If IsMoRFile Then
                            race.Starttime = race2.Starttime
                            race.IsFirstSektor = race2.IsFirstSektor
                            race2.Starttime = 0
                            race2.IsFirstSektor = False
                            race2.Checked = race.Checked
                            race.Checked = False
                        End If
                        mBBL.MoveItem(lst, index - 2, index - 1)
                        RestoreScrollView(lst)
                        UpdateAllStartTime(race.RaceNumber)
                        IsListCronoTimerChanged = True
                    Else
                        MsgBox(mLanguage.getStr("strNotAllowed"), MsgBoxStyle.Exclamation)
                    End If

                Case cxtDown.Name
                    Dim MaxRaceNumber As Integer = mBBL.getMaxRaceNumber(lst)
                    ' Down mirrors Up: a collapsed race with a visible toggle trades places with
                    ' the next race; otherwise an expanded sector swaps with the one below, within
                    ' the bound from mBBL.getIndexRaceMax.
                    If race.RaceNumber < MaxRaceNumber And pnl.tbtn.Visible And pnl.tbtn.Checked Then
                        SchwichRace(True, lst, race, ScrollPosition)
                    ElseIf index < mBBL.getIndexRaceMax(lst, race.RaceNumber) And Not pnl.tbtn.Checked Then
                        pnl2 = lst(index)
                        race2 = CType(pnl2.Tag, RaceProperty)
                        ' The panel moving up (race2) takes over the MoR start data of the one
                        ' moving down.
                        If IsMoRFile Then
                            race2.Starttime = race.Starttime
                            race2.IsFirstSektor = race.IsFirstSektor
                            race2.Checked = race.Checked
                            race.Starttime = 0
                            race.IsFirstSektor = False
                            race.Checked = False
                        End If
                        mBBL.MoveItem(lst, index - 1, index)
                        RestoreScrollView(lst)
                        UpdateAllStartTime(race.RaceNumber)
                        IsListCronoTimerChanged = True
                    Else
                        MsgBox(mLanguage.getStr("strNotAllowed"), MsgBoxStyle.Exclamation)
                    End If

                ' Enters selection mode: the clicked panel is ticked and colored, and selection
                ' boxes appear on all sectors of its race, so later edits on a ticked panel are
                ' copied to the other ticked panels.
                Case cxtSelect.Name
                    pnl2 = lst(index - 1)
                    Dim chkSelect As CheckBox = pnl2.cbxSelect
                    chkSelect.Checked = True
                    chkSelect.Visible = True
                    pnl2.BackColor = SelectedColor
                    For i As Integer = 0 To clvRaces.items.Count - 1
                        pnl2 = CType(clvRaces.items(i), PanelWatch)
                        race2 = CType(pnl2.Tag, RaceProperty)
                        If race2.RaceNumber = race.RaceNumber Then
                            pnl2.cbxSelect.Visible = True
                        End If
                    Next
                    pnlCancelSelektModus.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Swaps the numbers of the selected race and its neighbour, using 0 as a temporary value, then
    ''' rebuilds the list grouped by number from 0 to the maximum, keeping sector order within each
    ''' race. Example with races 1, 2, 3, moving 2 down: 2 becomes 0, 3 becomes 2, then 0 becomes 3,
    ''' so the new order is old 1, old 3, old 2. It relies on no race having number 0, which
    ''' ColorAllPanel's numbering from 1 ensures.
    ''' </summary>
    Private Sub SchwichRace(ByVal IsDown As Boolean, ByVal lst As List(Of PanelWatch), ByVal selectedRace As RaceProperty, ByVal ScrollPosition As Double)
        Dim race As RaceProperty
        Dim iRaceNumber As Integer = selectedRace.RaceNumber
        Dim NewRaceNumber As Integer
        Dim MaxRaceNumber As Integer = mBBL.getMaxRaceNumber(lst)
        If IsDown Then
            NewRaceNumber = iRaceNumber + 1
        Else
            NewRaceNumber = iRaceNumber - 1
        End If
        Dim lstNew As List(Of PanelWatch)
        For i As Integer = 0 To lst.Count - 1
            race = CType(lst(i).Tag, RaceProperty)
            If race.RaceNumber = iRaceNumber Then
                race.RaceNumber = 0
            End If
            If race.RaceNumber = NewRaceNumber Then
                race.RaceNumber = iRaceNumber
            End If
        Next
        For i As Integer = 0 To lst.Count - 1
            race = CType(lst(i).Tag, RaceProperty)
            If race.RaceNumber = 0 Then
                race.RaceNumber = NewRaceNumber
            End If
        Next
        lstNew = New List(Of PanelWatch)
        For k As Integer = 0 To MaxRaceNumber
            For j As Integer = 0 To lst.Count - 1
                race = CType(lst(j).Tag, RaceProperty)
                If race.RaceNumber = k Then
                    lstNew.Add(lst(j))
                End If
            Next
        Next
        RestoreScrollView(lstNew)
        ColorAllPanel()
        RefreshVerticalScroll(ScrollPosition)
        IsListCronoTimerChanged = True
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list in the given order, making new panels from each panel's Tag.
    ''' NewFile inside clears the changed flag, so callers set it again; the file-type label and
    ''' the icon are kept.
    ''' </summary>
    Private Sub RestoreScrollView(ByVal lst As List(Of PanelWatch))
        Dim sFileType As String = lblFileType.Text
        Dim icoFile As System.Drawing.Icon = Icon
        NewFile()
        lblFileType.Text = sFileType
        Icon = icoFile
        Dim pnl As PanelWatch
        For i As Integer = 0 To lst.Count - 1
            pnl = lst(i)
            ' The same RaceProperty objects are handed to the new panels, so changes made through
            ' the old panels, such as the MoR start handover, carry over.
            AddCronoTimer(CType(pnl.Tag, RaceProperty), False)
        Next
        ColorAllPanel()
        ' Toggles are restored after ColorAllPanel, which has stored in Visible whether each panel
        ' shows one; setting Checked collapses races again through tbtn_CheckedChanged.
        For Each pnlItem As PanelWatch In clvRaces.items
            Dim race As RaceProperty = CType(pnlItem.Tag, RaceProperty)
            If race.Visible Then
                pnlItem.tbtn.Checked = race.Checked
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces every item from index onward with lst's panels from the same positions, keeping the
    ''' scroll offset. RemoveAt is called at the same index each time, because every removal moves
    ''' the following items up.
    ''' </summary>
    Private Sub ResizeScrollview(ByVal lst As List(Of PanelWatch), ByVal index As Integer)
        Dim pnl As PanelWatch
        Dim ScrollPosition As Integer = clvRaces.VerticalScrollValue
        clvRaces.VerticalScrollValue = 0
        For i As Integer = index To lst.Count - 1
            clvRaces.RemoveAt(index)
        Next
        For i As Integer = index To lst.Count - 1
            pnl = lst(i)
            clvRaces.Add(pnl, pnl.Height, pnl.Tag)
        Next
        ColorAllPanel()
        For Each pnlItem As PanelWatch In clvRaces.items
            Dim race As RaceProperty = CType(pnlItem.Tag, RaceProperty)
            If race.Visible Then
                pnlItem.tbtn.Checked = race.Checked
            End If
        Next
        clvRaces.VerticalScrollValue = ScrollPosition
    End Sub

    ''' <summary>
    ''' Scrolls down to Position when the view is above it; a view already further down is left
    ''' where it is.
    ''' </summary>
    Private Sub RefreshVerticalScroll(ByVal Position As Double)
        If clvRaces.VerticalScrollValue < Position Then
            clvRaces.VerticalScrollValue = CInt(Position)
        End If
    End Sub
End Class
