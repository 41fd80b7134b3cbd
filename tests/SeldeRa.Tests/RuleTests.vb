''' <summary>The rules, branches and error paths that the jobs rest on, related cases grouped.</summary>
Public Class RuleTests
    Implements IDisposable

    ''' <summary>
    ''' Several tests switch the culture, so after each one it goes back to en-US and the language
    ''' texts are emptied.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
        UseCulture("en-US")
    End Sub

    ''' <summary>
    ''' Bare panels carrying only a stage number in Tag let the list helpers of mBBL be tested
    ''' without a form.
    ''' </summary>
    Private Function PanelsOfStages(ParamArray numbers As Integer()) As List(Of PanelWatch)
        Return numbers.Select(Function(n) New PanelWatch With {.Tag = New RaceProperty With {.RaceNumber = n}}).ToList()
    End Function

    <Fact>
    Sub TimeText_HasSignHundredthsAndWrapsAt24Hours()
        ' 3723450 ms = 3600000 + 120000 + 3000 + 450, that is 1 h 2 min 3 s and 45 hundredths; 25
        ' h wraps to 01.
        Assert.Equal("01:02:03.45", mBBL.getConvertTickToHHmmsszs(3723450))
        Assert.Equal("-01:02:03.45", mBBL.getConvertTickToHHmmsszs(-3723450))
        Assert.Equal("01:00:00.00", mBBL.getConvertTickToHHmmsszs(25 * 3600000L))
    End Sub

    <Fact>
    Sub FileLine_ReadsPairsAndGivesAPartWithoutOneEqualsAnEmptyValue()
        ' "C" lacks an equals sign and "D=x=y" has two, and both give an empty value; the keys
        ' keep their order.
        Dim map As clsMap = mBBL.ConvertStringToMap("{A=2BT, B=Test, C, D=x=y}")
        Assert.Equal({"A", "B", "C", "D"}, map.Keys().Cast(Of String)().ToArray())
        Assert.Equal("Test", map.GetValue("B"))
        Assert.Equal("", map.GetValue("C"))
        Assert.Equal("", map.GetValue("D"))
        Assert.Equal(0, mBBL.ConvertStringToMap("").Size)
    End Sub

    <Fact>
    Sub StagePositions_FirstLastAndCountFollowTheRaceNumbers()
        ' Stage 1 sits at indexes 0 and 1, and the helpers answer 1 and 2, one more than each
        ' index; a missing stage gives -1 and 0.
        Dim lst As List(Of PanelWatch) = PanelsOfStages(1, 1, 2, 3)
        Assert.Equal(1, mBBL.getIndexRaceMin(lst, 1))
        Assert.Equal(2, mBBL.getIndexRaceMax(lst, 1))
        Assert.Equal(-1, mBBL.getIndexRaceMin(lst, 4))
        Assert.Equal(0, mBBL.getIndexRaceMax(lst, 4))
        Assert.Equal(3, mBBL.getMaxRaceNumber(lst))
        Dim first As PanelWatch = lst(0)
        ' Moving index 0 to 3 puts the first panel last; a source index of -1 changes nothing.
        mBBL.MoveItem(lst, 0, 3)
        Assert.Same(first, lst(3))
        mBBL.MoveItem(lst, -1, 0)
        Assert.Same(first, lst(3))
    End Sub

    <Fact>
    Sub Map_KeepsDuplicateKeysTrimsStoredKeysAndRemovesTheFirstMatch()
        Dim map As New clsMap
        ' Put trims the stored key and keeps both entries. ContainsKey does not trim its argument,
        ' GetValue gives the first match, Remove drops only that one, and a missing key reads as
        ' "".
        map.Put(" a ", "1")
        map.Put("a", "2")
        Assert.True(map.ContainsKey("a"))
        Assert.False(map.ContainsKey(" a"))
        Assert.Equal("1", map.GetValue("a"))
        map.Remove("a")
        Assert.Equal(1, map.Size)
        Assert.Equal("2", map.GetValue("a"))
        Assert.Equal("", map.GetValue("b"))
    End Sub

    <Fact>
    Sub ListView_StacksTopsAndHeightsThroughAddRemoveAndShowOnlyVisible()
        Using host As New Form
            Dim clv As New CustomListView
            host.Controls.Add(clv)
            ' Showing the host lets the panels' Visible read True, since WinForms reports False
            ' for controls on a hidden form.
            host.Show()
            clv.Clear()
            Dim items As New List(Of Panel)
            For i As Integer = 0 To 2
                items.Add(New Panel)
                clv.Add(items(i), 40, i)
            Next
            ' Each 40-pixel panel sits 2 pixels below the last: 2, 2 + 42 = 44, 44 + 42 = 86, and
            ' the height is 86 + 40 + 2 = 128.
            Assert.Equal({2, 44, 86}, items.Select(Function(p) p.Top).ToArray())
            Assert.Equal(128, clv.sv.Height)
            ' Removing the first restacks the rest at 2 and 44, with height 44 + 40 + 2 = 86. With
            ' items(1) hidden, ShowOnlyVisible puts items(2) at 0 and the height at 42.
            clv.RemoveAt(0)
            Assert.Equal({2, 44}, {items(1).Top, items(2).Top})
            Assert.Equal(86, clv.sv.Height)
            items(1).Visible = False
            clv.ShowOnlyVisible()
            Assert.Equal(0, items(2).Top)
            Assert.Equal(42, clv.sv.Height)
        End Using
    End Sub

    <Fact>
    Sub LockButton_LockClickTogglesTheStateAndRaisesLockWithIt()
        Dim btn As New LockButton
        Dim seen As New List(Of Boolean)
        ' The handler reads the state after the toggle, so two clicks see closed, then open.
        AddHandler btn.Lock, Sub(sender, e) seen.Add(CType(sender, LockButton).IsLockClosed())
        Click(btn.lblLock)
        Click(btn.lblLock)
        Assert.Equal({True, False}, seen)
    End Sub

    <Fact>
    Sub Language_SplitsOnCrKeepsEqualsInAValueAndBreaksLinesAtBackslash()
        UseCulture("en-US")
        mLanguage.Initialize()
        Assert.Equal("en_", mLanguage.Language)
        Assert.Equal("Add Stage", mLanguage.getStr("strAddRace"))
        Assert.Equal("Up", mLanguage.getStr("strUp"))
        Assert.Equal("The distance entered is not longer than the sectors before it." & vbCrLf &
                     "Sector distance = distance from stage start - the sectors before it.", mLanguage.getStr("KmInputErrors"))
        ' A missing key gives an empty string rather than failing.
        Assert.Equal("", mLanguage.getStr("noSuchKey"))
    End Sub

    ''' <summary>
    ''' Only an exact culture name picks a language, so de-AT falls back to English texts while its
    ''' decimal separator stays the culture's comma.
    ''' </summary>
    <Theory>
    <InlineData("de-DE", "de_", "Neu", ",")>
    <InlineData("it-IT", "it_", "Nuovo", ",")>
    <InlineData("de-AT", "en_", "New", ",")>
    Sub Language_FollowsTheCultureByItsExactName(culture As String, prefix As String, text As String, separator As String)
        UseCulture(culture)
        mLanguage.Initialize()
        Assert.Equal(prefix, mLanguage.Language)
        Assert.Equal(text, mLanguage.getStr("strNew"))
        Assert.Equal(separator, mLanguage.DecimalSeparator)
    End Sub

    ''' <summary>
    ''' Resets culture and texts so the keypad shows English captions, then opens it modally and
    ''' answers the keys; the closed keypad is returned for its fields and result.
    ''' </summary>
    Private Function Keypad(value As String, mode As Integer, ParamArray keys As Object()) As frmKeyboard
        UseCulture("en-US")
        mLanguage.Initialize()
        Dim k As New frmKeyboard
        Answering(Sub() k.ShowDialog(value, mode), keys)
        Return k
    End Function

    <Fact>
    Sub Keypad_ShiftsDigitsInClearsAndHoldsTheFieldMaximum()
        ' Keys shift in from the right: 4, 2 give seconds 42. 6, 7 would make 67 minutes, over 59,
        ' so 07 stays; 2, 5 would make 25 hours, over 23, so 05 stays; C clears the typed 9. The
        ' result is 5 × 3600000 + 7 × 60000 + 42000 = 18462000 ms.
        Dim k As frmKeyboard = Keypad("00:00:00.00", 1, "4", "2", Field("txtMinute"), "6", "7", Field("txtStunde"), "2", "5", Field("txtHundredths"), "9", "C", "OK")
        Assert.Equal({"05", "07", "42", "00"}, {k.txtStunde.Text, k.txtMinute.Text, k.txtSecunde.Text, k.txtHundredths.Text})
        Assert.Equal(5 * 3600000 + 7 * 60000 + 42000, k.result)
    End Sub

    <Fact>
    Sub Keypad_OkGivesTheResultOfEachMode()
        ' Mode 4 returns milliseconds, modes 5 and 3 the digits without the separator (12345,
        ' 8850), and mode 0 today's ticks plus the time of day.
        Assert.Equal(3723450, Keypad("01:02:03.45", 4, "OK").result)
        Assert.Equal(12345, Keypad("12.345", 5, "OK").result)
        Assert.Equal(8850, Keypad("88.50", 3, "OK").result)
        Assert.Equal(Date.Today.Ticks + New TimeSpan(10, 20, 30).Ticks, Keypad("10:20:30", 0, "OK").result)
        Dim k As frmKeyboard = Keypad("00:00:00.00", 4, "Cancel")
        Assert.Equal("Time from stage start", k.cbxTimerfromStart.Text)
        Assert.Equal("Distance from stage start", Keypad("1.000", 5, "Cancel").cbxTimerfromStart.Text)
    End Sub

    <Fact>
    Sub Keypad_ValueWithoutTheSeparatorShowsTheFormatErrorAndTheKeysStillWork()
        ' "12" has no separator, so the first OK shows the format error; 5 then OK still gives
        ' 5000.
        Dim k As frmKeyboard = Keypad("12", 2, "OK", "5", "OK")
        Assert.Equal({"Incorrect input format!"}, Messages)
        Assert.Equal(5000, k.result)
    End Sub

    <Fact>
    Sub FromStageStart_SubtractsEarlierSectorsAndRefusesWhatLeavesNothing()
        Dim f As frmMain = NewPlan(10, 0)
        Dim fromStart As Action(Of Form) = Sub(k) CType(k, frmKeyboard).cbxTimerfromStart.Checked = True
        Dim second As PanelWatch = Panels(f)(1)
        ' 25 s from the start minus the head's 10 s leaves 15 s. Entering 5 s would leave less
        ' than nothing, so it is refused with a message and 15 s stays.
        Enter(second.btnTime, fromStart, "2", "5")
        Assert.Equal("00:00:15.00", second.btnTime.Text)
        Answering(Sub() Click(second.btnTime.lblLockButton), fromStart, "5", "OK", "OK")
        Assert.StartsWith("The time entered is not longer", Messages.Single())
        Assert.Equal("00:00:15.00", second.btnTime.Text)
        Enter(Panels(f)(0).btnKm, "5", Field("txtm"), "2", "0", "0")
        ' 12.500 km from the start minus the head's 5.200 km leaves 7.300 km; 3 km is refused the
        ' same way.
        Enter(second.btnKm, fromStart, "1", "2", Field("txtm"), "5", "0", "0")
        Assert.Equal("7.300", second.btnKm.Text)
        Answering(Sub() Click(second.btnKm.lblLockButton), fromStart, "3", "OK", "OK")
        Assert.StartsWith("The distance entered is not longer", Messages.Single())
        Assert.Equal("7.300", second.btnKm.Text)
        ' Clearing with C and pressing OK keeps 15 s, with no message box.
        Enter(second.btnTime, "C")
        Assert.Equal("00:00:15.00", second.btnTime.Text)
    End Sub

    <Fact>
    Sub SelectMode_BulkDistanceAndSpeedFollowWhatEachSectorHasSet()
        Dim f As frmMain = NewPlan(36, 45)
        ' 40 km/h over 45 s gives 40 × 45 / 3600 = 0.5 km.
        Enter(Panels(f)(1).btnKmh, "4", "0")
        Assert.Equal("0.500", Panels(f)(1).btnKm.Text)
        Menu(f, Panels(f)(0), f.cxtSelect)
        Click(Panels(f)(1).cbxSelect)
        ' Panel 0 has only its time set, so 2 km in 36 s gives 200 km/h. Ticked panel 1 keeps its
        ' set speed, so its time becomes 2 / 40 h = 180 s.
        Enter(Panels(f)(0).btnKm, "2", Field("txtm"), "0", "0", "0")
        Assert.Equal("200.00", Panels(f)(0).btnKmh.Text)
        Assert.Equal("00:03:00.00", Panels(f)(1).btnTime.Text)
        ' 100 km/h reaches panel 0, which keeps its distance: 2 / 100 h = 72 s. Panel 1 keeps its
        ' 180 s: 100 × 180 / 3600 = 5 km.
        Enter(Panels(f)(1).btnKmh, "1", "0", "0")
        Assert.Equal("00:01:12.00", Panels(f)(0).btnTime.Text)
        Assert.Equal("5.000", Panels(f)(1).btnKm.Text)
    End Sub

    <Fact>
    Sub Delete_RenumbersTheStagesAndPassesTheStartToTheNextSector()
        Dim f As frmMain = NewPlan(10, 20)
        f.btnAddRace.PerformClick()
        Enter(Panels(f)(2).btnTime, "3", "0")
        Enter(Panels(f)(0).btnStartTime, Field("txtStunde"), "0", "9")
        ' Deleting the head of stage 1 makes its second sector the head, which takes over the
        ' 09:00 start and an enabled start button; the stage numbers stay 1 and 2.
        Answering(Sub() Panels(f)(0).btnDelete.PerformClick(), "Yes")
        Assert.Equal("1/1 2/1", Numbers(f))
        Assert.Equal("09:00:00.00", Panels(f)(0).btnStartTime.Text)
        Assert.True(Panels(f)(0).btnStartTime.Enabled)
        Assert.Equal({1, 2}, Panels(f).Select(Function(p) Race(p).RaceNumber).ToArray())
        Assert.Equal("Sectors 2", f.lblSector.Text)
    End Sub

    <Fact>
    Sub OpenUnderACommaCulture_ReadsThePointInKmAndSavesItBack()
        Dim file As String = Path.Combine(Path.GetTempPath(), "seldera-" & Guid.NewGuid().ToString("N") & ".cysaria")
        IO.File.WriteAllLines(file, {"[v3.06]|x.cysaria", "{starttime=0, Timefield=900000, RaceNumber=1, Autostart=1, km=12.5, kmh=50.25, RaceName=Hill}"})
        ' Under de-DE the point in the file is still read as a decimal point: 12.5, shown as
        ' "12,500". The save then writes points back.
        Dim f As frmMain = OpenMain("de-DE")
        Answering(Sub() f.mnuOpen.PerformClick(), file)
        Assert.Equal(12.5, Race(Panels(f)(0)).km)
        Assert.Equal("12,500", Panels(f)(0).btnKm.Text)
        Panels(f)(0).txtRaceName.Text = "Hill 2"
        Answering(Sub() f.mnuSave.PerformClick(), "OK")
        Assert.Contains("km=12.5, kmh=50.25,", IO.File.ReadAllLines(file)(1))
    End Sub

End Class
