''' <summary>One short test a job of the program, through frmMain as the program joins it.</summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit disposes each test's instance after the test, so every main window the test left is
    ''' closed here, with No to any save prompt, before the next test opens its own.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ''' <summary>
    ''' Joins the panels' sector times in list order, so one assertion checks the values and their
    ''' order together.
    ''' </summary>
    Private Function Times(f As frmMain) As String
        Return String.Join(" ", Panels(f).Select(Function(p) p.btnTime.Text))
    End Function

    ''' <summary>
    ''' Start times in the same form; each start is the previous start plus the previous sector's
    ''' time, as the tests below show.
    ''' </summary>
    Private Function Starts(f As frmMain) As String
        Return String.Join(" ", Panels(f).Select(Function(p) p.btnStartTime.Text))
    End Function

    ''' <summary>
    ''' Before any New command, Add Stage stays off and the status bar counts zero stages and zero
    ''' sectors.
    ''' </summary>
    <Fact>
    Sub Start_ShowsTextsStatusBarAndKeepsAddStageOff()
        Dim f As frmMain = OpenMain()
        Assert.Equal("Add Stage", f.btnAddRace.Text)
        Assert.Equal("File", f.mnuFile.Text)
        Assert.False(f.btnAddRace.Enabled)
        Assert.Equal("Stage 0", f.lblRace.Text)
        Assert.Equal("Sectors 0", f.lblSector.Text)
        Assert.Equal("File for: ?", f.lblFileType.Text)
        Assert.Equal("Version 1.0.0.0", f.lblVersion.Text)
        Assert.Contains("Copyright", f.lblCopyright.Text)
    End Sub

    <Fact>
    Sub NewCronoMilleMiglia_ShowsStageOneWithTypeAndIcon()
        Dim f As frmMain = OpenMain()
        f.mnuNewCYSARIA.PerformClick()
        Assert.Equal("1/1", Numbers(f))
        Assert.Equal("Stage 1", f.lblRace.Text)
        Assert.Equal("File for: Crono-Mille-Miglia", f.lblFileType.Text)
        Assert.Equal(16, f.Icon.Width)
        Assert.True(f.btnAddRace.Enabled)
        Assert.Equal("Autostart", Panels(f)(0).cbxAstart.Text)
    End Sub

    <Fact>
    Sub NewMasterOfRegularity_LaterSectorsOfferSynchronousStart()
        Dim f As frmMain = OpenMain()
        f.mnuNewMoR.PerformClick()
        Assert.Equal("File for: Master-Of-Regularity", f.lblFileType.Text)
        Assert.Equal(16, f.Icon.Width)
        ' A time is entered first, since adding a sector is refused while any time is zero.
        Enter(Panels(f)(0).btnTime, "1", "0")
        f.btnAddTimer.PerformClick()
        Assert.Equal("1/1 1/2", Numbers(f))
        Assert.Equal("Autostart", Panels(f)(0).cbxAstart.Text)
        ' The head offers Autostart, while the second sector offers Synchronous start in its
        ' place.
        Assert.Equal("Synchronous start", Panels(f)(1).cbxAstart.Text)
        Enter(Panels(f)(1).btnTime, "2", "0")
        ' Duplicating the head and then deleting the sector at index 1 must leave index 0 as the
        ' first sector, with its zero start and collapse toggle.
        Menu(f, Panels(f)(0), f.cxtDuplicateTimer)
        Answering(Sub() Panels(f)(1).btnDelete.PerformClick(), "Yes")
        Assert.Equal("00:00:00.00", Panels(f)(0).btnStartTime.Text)
        Assert.True(Race(Panels(f)(0)).IsFirstSektor)
        Assert.True(Panels(f)(0).tbtn.Visible)
    End Sub

    ''' <summary>
    ''' Both adds are refused while a time is zero. With 20 s set, the new sector starts at 0 + 20
    ''' s, and once it has 30 s stage 2 opens, giving 3 sectors over two stages.
    ''' </summary>
    <Fact>
    Sub AddStageAndSector_AreRefusedWhileATimeIsZero()
        Dim f As frmMain = NewPlan()
        Answering(Sub() f.btnAddTimer.PerformClick(), "OK")
        Assert.Equal({"Please set the sector time of every sector first."}, Messages)
        Assert.Equal("1/1", Numbers(f))
        Enter(Panels(f)(0).btnTime, "2", "0")
        f.btnAddTimer.PerformClick()
        Assert.Equal("1/1 1/2", Numbers(f))
        Assert.Equal("00:00:20.00", Panels(f)(1).btnStartTime.Text)
        Answering(Sub() f.btnAddRace.PerformClick(), "OK")
        Assert.Equal("1/1 1/2", Numbers(f))
        Enter(Panels(f)(1).btnTime, "3", "0")
        f.btnAddRace.PerformClick()
        Assert.Equal("1/1 1/2 2/1", Numbers(f))
        Assert.Equal("Stage 2", f.lblRace.Text)
        Assert.Equal("Sectors 3", f.lblSector.Text)
    End Sub

    <Fact>
    Sub Keypad_OkAppliesWithFieldMaximumAndCancelKeepsTheValue()
        Dim f As frmMain = NewPlan(15)
        Dim btn As LockButton = Panels(f)(0).btnTime
        ' Typing 7 then 5 would make 75 minutes, over 59, so only the last digit stays: 5 min,
        ' with NewPlan's 15 s kept.
        Enter(btn, Field("txtMinute"), "7", "5")
        Assert.Equal("00:05:15.00", btn.Text)
        Answering(Sub() Click(btn.lblLockButton), "9", "Cancel")
        Assert.Equal("00:05:15.00", btn.Text)
    End Sub

    <Fact>
    Sub TimeDistanceSpeed_TwoGiveTheThirdAndTheLockHoldsItsValue()
        Dim f As frmMain = NewPlan()
        Dim pnl As PanelWatch = Panels(f)(0)
        Enter(pnl.btnKm, "1", "2", Field("txtm"), "5", "0", "0")
        Assert.Equal("12.500", pnl.btnKm.Text)
        ' 12.5 km in 15 min gives 12.5 / 0.25 h = 50 km/h.
        Enter(pnl.btnTime, Field("txtMinute"), "1", "5", Field("txtSecunde"), "0")
        Assert.Equal("50.00", pnl.btnKmh.Text)
        ' Closing the distance lock opens the time lock, and the other way round.
        Click(pnl.btnTime.lblLock)
        Click(pnl.btnKm.lblLock)
        Assert.False(pnl.btnTime.IsLockClosed())
        Click(pnl.btnTime.lblLock)
        Assert.False(pnl.btnKm.IsLockClosed())
        ' With time locked, 60 km/h changes the distance instead: 60 × 0.25 h = 15 km.
        Enter(pnl.btnKmh, "6", "0")
        Assert.Equal("15.000", pnl.btnKm.Text)
        Assert.Equal("00:15:00.00", pnl.btnTime.Text)
    End Sub

    ''' <summary>
    ''' Hour 10 on the head shifts the chain to 10:00:00, then +10 s, then +20 s. Setting 50 s on
    ''' sector 2 moves only the third start, to 10:00:10 + 50 s = 10:01:00.
    ''' </summary>
    <Fact>
    Sub StartTimes_ChainThroughTheStage()
        Dim f As frmMain = NewPlan(10, 20, 30)
        Enter(Panels(f)(0).btnStartTime, Field("txtStunde"), "1", "0")
        Assert.Equal("10:00:00.00 10:00:10.00 10:00:30.00", Starts(f))
        Enter(Panels(f)(1).btnTime, "5", "0")
        Assert.Equal("10:00:00.00 10:00:10.00 10:01:00.00", Starts(f))
    End Sub

    ''' <summary>
    ''' The controls write into the sector's RaceProperty at once: the box clicks move Autostart
    ''' from 1 to 2 and Autosplit from 0 to 4.
    ''' </summary>
    <Fact>
    Sub SectorBoxesAndNote_AreKeptInTheSector()
        Dim f As frmMain = NewPlan(10)
        Dim pnl As PanelWatch = Panels(f)(0)
        Click(pnl.cbxAstart)
        Click(pnl.cbxAsplit)
        pnl.rbtnTimer.PerformClick()
        pnl.txtRaceName.Text = "Bridge"
        Assert.Equal(2, Race(pnl).Autostart)
        Assert.Equal(4, Race(pnl).Autosplit)
        Assert.False(Race(pnl).IsCountdown)
        Assert.Equal("Bridge", Race(pnl).RaceName)
        pnl.rbtnCrono.PerformClick()
        Assert.True(Race(pnl).IsCountdown)
    End Sub

    ''' <summary>
    ''' The count in the head's label includes the head itself; only the later sectors are hidden.
    ''' </summary>
    <Fact>
    Sub CollapseAndExpand_HideTheLaterSectorsAndCountThem()
        Dim f As frmMain = NewPlan(10, 20, 30)
        Dim head As PanelWatch = Panels(f)(0)
        Assert.True(head.tbtn.Visible)
        head.tbtn.Checked = True
        Assert.Equal("(3)", head.lblCount.Text)
        Assert.Equal({True, False, False}, Panels(f).Select(Function(p) p.Visible).ToArray())
        head.tbtn.Checked = False
        Assert.Equal("", head.lblCount.Text)
        Assert.True(Panels(f).All(Function(p) p.Visible))
    End Sub

    <Fact>
    Sub Delete_AsksThenRemovesASectorOrACollapsedStage()
        Dim f As frmMain = NewPlan(10, 20, 30)
        Answering(Sub() Panels(f)(1).btnDelete.PerformClick(), "No")
        Assert.Equal("1/1 1/2 1/3", Numbers(f))
        ' After No left three sectors, Yes removes sector 2, and sector 3 then starts right after
        ' the head's 10 s.
        Answering(Sub() Panels(f)(1).btnDelete.PerformClick(), "Yes")
        Assert.Equal({"Delete this sector?"}, Messages)
        Assert.Equal("1/1 1/2", Numbers(f))
        Assert.Equal("00:00:00.00 00:00:10.00", Starts(f))
        ' On a collapsed head the delete asks about the whole stage and removes all its sectors.
        Panels(f)(0).tbtn.Checked = True
        Answering(Sub() Panels(f)(0).btnDelete.PerformClick(), "Yes")
        Assert.Equal({"Delete the whole stage?"}, Messages)
        Assert.Empty(Panels(f))
    End Sub

    <Fact>
    Sub ContextMenu_AddsDuplicatesAndMovesSectorsAndStages()
        Dim f As frmMain = NewPlan(10, 20, 30)
        Dim iconShown As Icon = f.Icon
        ' Up swaps the third and second sectors and rechains the starts as 0, 10 and 10 + 30 = 40
        ' s, keeping the file type and the very same Icon object.
        Menu(f, Panels(f)(2), f.cxtUp)
        Assert.Equal("00:00:10.00 00:00:30.00 00:00:20.00", Times(f))
        Assert.Equal("00:00:00.00 00:00:10.00 00:00:40.00", Starts(f))
        Assert.Equal("File for: Crono-Mille-Miglia", f.lblFileType.Text)
        Assert.Same(iconShown, f.Icon)
        Menu(f, Panels(f)(0), f.cxtDown)
        Assert.Equal("00:00:30.00 00:00:10.00 00:00:20.00", Times(f))
        Menu(f, Panels(f)(0), f.cxtUp, "OK")
        Assert.Equal({"This move is not allowed."}, Messages)
        ' The head now starts at 10 s, and each start adds the time before it: 10 + 30 = 40, 40 +
        ' 30 = 70, 70 + 10 = 80 s.
        Menu(f, Panels(f)(0), f.cxtDuplicateTimer)
        Assert.Equal("00:00:30.00 00:00:30.00 00:00:10.00 00:00:20.00", Times(f))
        Assert.Equal("00:00:10.00 00:00:40.00 00:01:10.00 00:01:20.00", Starts(f))
        ' The inserted sector lands at index 2 with zero time and starts at 40 + 30 = 70 s.
        Menu(f, Panels(f)(1), f.cxtAddtimer)
        Assert.Equal("1/1 1/2 1/3 1/4 1/5", Numbers(f))
        Assert.Equal("00:00:00.00", Panels(f)(2).btnTime.Text)
        Assert.Equal("00:01:10.00", Panels(f)(2).btnStartTime.Text)
    End Sub

    <Fact>
    Sub ContextMenu_MovesACollapsedStagePastItsNeighbour()
        Dim f As frmMain = NewPlan(10, 20)
        f.btnAddRace.PerformClick()
        Enter(Panels(f)(2).btnTime, "3", "0")
        ' Down on a collapsed head moves the whole stage past stage 2, whose 30 s sector becomes
        ' 1/1; the moved stage keeps its count "(2)".
        Panels(f)(0).tbtn.Checked = True
        Menu(f, Panels(f)(0), f.cxtDown)
        Assert.Equal("1/1 2/1 2/2", Numbers(f))
        Assert.Equal("00:00:30.00 00:00:10.00 00:00:20.00", Times(f))
        Assert.Equal("(2)", Panels(f)(1).lblCount.Text)
    End Sub

    <Fact>
    Sub SelectMode_GivesTheTickedSectorsOneTimeAndAutosplit()
        Dim f As frmMain = NewPlan(10, 20, 30)
        Menu(f, Panels(f)(0), f.cxtSelect)
        Assert.True(f.pnlCancelSelektModus.Visible)
        Assert.True(Panels(f).All(Function(p) p.cbxSelect.Visible))
        ' With only panel 2 ticked, the 45 s entered on panel 0 reach panel 2 but not panel 1, and
        ' the autosplit click spreads the same way.
        Click(Panels(f)(2).cbxSelect)
        Enter(Panels(f)(0).btnTime, "4", "5")
        Assert.Equal("00:00:45.00 00:00:20.00 00:00:45.00", Times(f))
        Click(Panels(f)(0).cbxAsplit)
        Assert.Equal({4, 0, 4}, Panels(f).Select(Function(p) Race(p).Autosplit).ToArray())
        f.btnCancelSelektModus.PerformClick()
        Assert.False(f.pnlCancelSelektModus.Visible)
        Assert.False(Panels(f).Any(Function(p) p.cbxSelect.Checked))
    End Sub

    ''' <summary>
    ''' A fresh GUID folder per call keeps the files of different tests and runs apart; the file
    ''' itself is not created here.
    ''' </summary>
    Private Function TempFile(name As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "seldera-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return Path.Combine(dir, name)
    End Function

    <Fact>
    Sub SaveThenOpenCronoMilleMiglia_WritesTheSectorsAndRebuildsTheCollapsedStage()
        Dim f As frmMain = NewPlan(10, 20)
        Panels(f)(0).txtRaceName.Text = "Bridge"
        Panels(f)(0).tbtn.Checked = True
        Dim file As String = TempFile("plan")
        ' The plan has no name yet, so Save opens the dialog; "plan" gets the ".cysaria"
        ' extension, and "OK" answers the saved message.
        Answering(Sub() f.mnuSave.PerformClick(), file, "OK")
        Assert.Equal({"The file has been saved."}, Messages)
        ' After the header holding a version tag and the name, each sector is one brace line.
        ' Times are in milliseconds (10 s = 10000), and the collapse is kept as Checked on the
        ' head and Visible=false on the hidden sector.
        Assert.Equal({"[v3.06]|plan.cysaria",
                      "{starttime=0, Timefield=10000, RaceNumber=1, Autostart=1, Autosplit=0, km=0, kmh=0, RaceName=Bridge, color=-1, index=0, Checked=true, Visible=true, IsCountdown=true}",
                      "{starttime=10000, Timefield=20000, RaceNumber=1, Autostart=0, Autosplit=0, km=0, kmh=0, RaceName=, color=-1, index=1, Checked=false, Visible=false, IsCountdown=true}"},
                     IO.File.ReadAllLines(file & ".cysaria"))
        ' A second window rebuilds the collapsed stage from the file and rechains sector 2's start
        ' to 10 s.
        Dim g As frmMain = OpenMain()
        Answering(Sub() g.mnuOpen.PerformClick(), file & ".cysaria")
        Assert.Equal("File for: Crono-Mille-Miglia", g.lblFileType.Text)
        Assert.Equal(file & ".cysaria", g.lblFilename.Text)
        Assert.Equal("1/1 1/2", Numbers(g))
        Assert.Equal("Bridge", Panels(g)(0).txtRaceName.Text)
        Assert.Equal("(2)", Panels(g)(0).lblCount.Text)
        Assert.False(Panels(g)(1).Visible)
        Assert.Equal("00:00:10.00", Panels(g)(1).btnStartTime.Text)
    End Sub

    <Fact>
    Sub SaveThenOpenMasterOfRegularity_KeepsFirstSectorsAndSynchronousStart()
        Dim f As frmMain = OpenMain()
        f.mnuNewMoR.PerformClick()
        Enter(Panels(f)(0).btnTime, "1", "0")
        f.btnAddTimer.PerformClick()
        Enter(Panels(f)(1).btnTime, "2", "0")
        ' Synchronous start is stored as 2 and hides that sector's start time button.
        Click(Panels(f)(1).cbxAstart)
        Assert.False(Panels(f)(1).btnStartTime.Visible)
        Dim file As String = TempFile("mor.cysaria")
        Answering(Sub() f.mnuSaveAs.PerformClick(), file, "OK")
        ' lines(0) is the header; in this format each sector line ends with IsFirstSektor, which
        ' is true only for the head.
        Dim lines As String() = IO.File.ReadAllLines(file)
        Assert.EndsWith(", IsFirstSektor=true}", lines(1))
        Assert.EndsWith(", IsFirstSektor=false}", lines(2))
        Assert.Contains("Autostart=2,", lines(2))
        Dim g As frmMain = OpenMain()
        Answering(Sub() g.mnuOpen.PerformClick(), file)
        Assert.Equal("File for: Master-Of-Regularity", g.lblFileType.Text)
        Assert.Equal(16, g.Icon.Width)
        Assert.Equal("1/1 1/2", Numbers(g))
        Assert.Equal("Synchronous start", Panels(g)(1).cbxAstart.Text)
        Assert.Equal(2, Race(Panels(g)(1)).Autostart)
    End Sub

    ''' <summary>
    ''' Save As on a named plan writes the new path, names that file in the header and moves the
    ''' file label to it.
    ''' </summary>
    <Fact>
    Sub SaveAs_AfterThePlanHasANameWritesTheNewFileUnderItsOwnName()
        Dim f As frmMain = NewPlan(10)
        Dim file As String = TempFile("first.cysaria")
        Answering(Sub() f.mnuSave.PerformClick(), file, "OK")
        Dim copy As String = Path.Combine(Path.GetDirectoryName(file), "copy.cysaria")
        Answering(Sub() f.mnuSaveAs.PerformClick(), copy, "OK")
        Assert.Equal("[v3.06]|copy.cysaria", IO.File.ReadAllLines(copy)(0))
        Assert.Equal(copy, f.lblFilename.Text)
    End Sub

    <Fact>
    Sub NoteEditedAfterOpen_IsSavedAndAskedForOnClose()
        Dim f As frmMain = NewPlan(10)
        Dim file As String = TempFile("note.cysaria")
        Answering(Sub() f.mnuSave.PerformClick(), file, "OK")
        Dim g As frmMain = OpenMain()
        Answering(Sub() g.mnuOpen.PerformClick(), file)
        Panels(g)(0).txtRaceName.Text = "Tunnel"
        ' The edited note counts as a change, so Close asks to save. After Cancel, Save writes to
        ' the opened file with no dialog, its one step answering the saved message.
        Answering(Sub() g.Close(), "Cancel")
        Assert.Equal({"The plan has been changed." & vbCrLf & vbCrLf & "Do you want to save the changes?"}, Messages)
        Answering(Sub() g.mnuSave.PerformClick(), "OK")
        Assert.Contains("RaceName=Tunnel,", IO.File.ReadAllLines(file)(1))
    End Sub

    <Fact>
    Sub UnsavedChanges_NewAndCloseAskCancelStaysYesSavesNoDiscards()
        Dim f As frmMain = NewPlan(10)
        Answering(Sub() f.mnuNewMoR.PerformClick(), "Cancel")
        Assert.Equal("File for: Crono-Mille-Miglia", f.lblFileType.Text)
        Dim file As String = TempFile("kept.cysaria")
        ' Yes saves first: the unnamed plan needs a path, then the saved message is answered, and
        ' only then does the new plan replace it.
        Answering(Sub() f.mnuNewMoR.PerformClick(), "Yes", file, "OK")
        Assert.True(IO.File.Exists(file))
        Assert.Equal("File for: Master-Of-Regularity", f.lblFileType.Text)
        ' The fresh plan asks too, since Answering fails on an unused step; No discards it.
        Answering(Sub() f.mnuNewCYSARIA.PerformClick(), "No")
        Assert.Equal("File for: Crono-Mille-Miglia", f.lblFileType.Text)
        Answering(Sub() f.Close(), "Cancel")
        Assert.True(f.Visible)
        Answering(Sub() f.Close(), "No")
        Assert.True(f.IsDisposed)
    End Sub

End Class
