''' <summary>One short test a job of the program, through frmMain as the program joins it.</summary>
Public Class JobTests

    <Fact>
    Sub Start_ShowsTextsStatusBarAndKeepsAddStageOff()
        Using f As frmMain = OpenMain()
            Assert.Equal("Add Stage", f.btnAddRace.Text)
            Assert.Equal("File", f.mnuFile.Text)
            Assert.False(f.btnAddRace.Enabled)
            Assert.Equal("Stage 0", f.lblRace.Text)
            Assert.Equal("Sectors 0", f.lblSector.Text)
            Assert.Equal("File for: ?", f.lblFileType.Text)
            Assert.Equal("Version 1.0.0.0", f.lblVersion.Text)
            Assert.Contains("Copyright", f.lblCopyright.Text)
        End Using
    End Sub

End Class
