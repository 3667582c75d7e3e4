''' <summary>
''' Starting the program, and its help.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub TheMainWindowLoadsWithTheGameFolderAndItsGraphics()
        UI.Run(Sub()
                   ' The program starts once per test run; later tests get this same window back.
                   Dim main As FMapMakerMain = UI.StartProgram()
                   Assert.True(main.Visible)
                   Assert.Equal(UI.StubRoot, Globals.Options.RootCiv3Path)
                   Assert.NotNull(sharedGFX.getGridGfx())
                   Assert.NotNull(sharedGFX.getCurrentTileGfx(Map.terrainTypePlus.PineForestOnTundra))
                   ' the mouse map's corners
                   Assert.Equal(Color.Red.ToArgb(), sharedGFX.getPixelColorInMousemap(0, 0).ToArgb())
                   ' Read together with the previous assertion, (0, 0) and (31, 15) are opposite
                   ' corners of a 32 by 16 mouse map, expected red and blue.
                   Assert.Equal(Color.Blue.ToArgb(), sharedGFX.getPixelColorInMousemap(31, 15).ToArgb())
               End Sub)
    End Sub

    <Fact>
    Public Sub TheSwitchSetsTheLogLevelOfDebugLog()
        Dim dir As String = Path.GetDirectoryName(UI.TempFile("run"))
        ' Runs the built program under mono as a separate process with the /2 switch, working in
        ' the temp folder so debugLog.txt is written there.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FenreTor.exe") & """ /2")
        start.WorkingDirectory = dir
        start.UseShellExecute = False
        Dim log As String = Path.Combine(dir, "debugLog.txt")
        ' A log left by an earlier run would end the wait below at once, so it is removed first.
        IO.File.Delete(log)
        Using program As Process = Process.Start(start)
            Dim waited As Integer = 0
            ' Polls every 200 ms for up to 30 seconds until the log shows that Main has started; a
            ' timeout still reaches the assertion.
            Do Until waited > 30000 OrElse (IO.File.Exists(log) AndAlso IO.File.ReadAllText(log).Contains("Starting Main"))
                Threading.Thread.Sleep(200)
                waited += 200
            Loop
            ' The program does not exit by itself, so it is killed once the log line appears.
            program.Kill()
        End Using
        Assert.Contains("DebugLogLevel=Warning", IO.File.ReadAllText(log))
    End Sub

    <Fact>
    Public Sub SettingsWrittenAreReadBack()
        UI.Run(Sub()
                   UI.StartProgram()
                   ' Each value is changed, written, reset or left, then read back; only values
                   ' restored by ReadOptionsXML pass.
                   Globals.Options.ShowContDesc = True
                   Globals.Options.AddFilePath(UI.Sample("bic"))
                   Globals.Options.PrefsMiniMap.Location = New Point(12, 34)
                   Globals.WriteOptionsXML()
                   Globals.Options.ShowContDesc = False
                   Globals.ReadOptionsXML()
                   Assert.True(Globals.Options.ShowContDesc)
                   Assert.Equal("sample.bic", Path.GetFileName(Globals.Options.msPrevFilePathList(0)))
                   Assert.Equal(New Point(12, 34), Globals.Options.PrefsMiniMap.Location)
                   Assert.Equal(UI.StubRoot, Globals.Options.RootCiv3Path)
                   ' The options belong to the one shared program instance, so the value is reset
                   ' for the tests that follow.
                   Globals.Options.ShowContDesc = False
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpShowsTheReadme()
        UI.Run(Sub()
                   Dim main As FMapMakerMain = UI.StartProgram()
                   Dim shown As String = Nothing
                   ' The help dialog is modal, so its text is read inside the handler before it is
                   ' closed.
                   UI.WhileModal(Sub(f)
                                     shown = f.Controls.Find("TextReadMe", True)(0).Text
                                     f.DialogResult = DialogResult.OK
                                 End Sub,
                                 Sub() CType(UI.FieldOf(main, "MenuItemHelp"), MenuItem).PerformClick())
                   Assert.Contains("map editor", shown)
               End Sub)
    End Sub

End Class
