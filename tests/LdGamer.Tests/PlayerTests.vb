''' <summary>
''' The player (frmLD) on setting files that the tests write: scenes start@0, win@10000,
''' lose@20000 and over@25000 of a 30-second movie; events are "scene@time@event".
''' </summary>
Public Class PlayerTests
    ''' <summary>
    ''' This folder is kept across Start calls within one test, so a test can place files in it
    ''' first or start twice in the same folder.
    ''' </summary>
    Private strDIR As String

    ''' <summary>Options are "mouse@lives index@hints@game-over index"; index 1 is two lives, 3 is "over".</summary>
    Private Function Start(ByVal strOPT As String, ParamArray strEVT As String()) As LdGamer.frmLD
        Fresh()
        If strDIR Is Nothing Then strDIR = NewFolder()
        WriteAvi(Path.Combine(strDIR, "movie.avi"), 30000)
        WriteSetting(Path.Combine(strDIR, "game.dat"), Path.Combine(strDIR, "movie.avi"), strOPT, _
                     {"start@0", "win@10000", "lose@20000", "over@25000"}, strEVT)
        Dim frm = Forms.frmLD
        frm.Show()
        AnswerDialog(Path.Combine(strDIR, "game.dat"), Sub() frm.tsm開始.PerformClick())
        Return frm
    End Function

    Private Function Position(ByVal frm As LdGamer.frmLD) As Decimal
        ' Reads the player's private MCI object, whose position is in milliseconds.
        Return CType(GetField(frm, "objMCI"), LdGamer.clsMCI).POSITION
    End Function

    Private Function Scene(ByVal frm As LdGamer.frmLD) As String
        Dim decPOS = Position(frm)
        ' Maps a position to its scene using the starts written by Start; for example, 12000 falls
        ' in win.
        Return If(decPOS < 10000, "start", If(decPOS < 20000, "win", If(decPOS < 25000, "lose", "over")))
    End Function

    Private Sub Press(ByVal frm As LdGamer.frmLD, ByVal intMS As Integer, ParamArray keyWRK As Keys())
        ' All keys go down before the pause and come up after it, so they are held together, as a
        ' diagonal needs.
        For Each k In keyWRK
            frm.frmLD_KeyDown(frm, New KeyEventArgs(k))
        Next
        Pump(intMS)
        For Each k In keyWRK
            frm.frmLD_KeyUp(frm, New KeyEventArgs(k))
        Next
    End Sub

    ''' <summary>
    ''' A command-0 event at 100 ms in start, with timing index 1, success target win, failure
    ''' target lose and an area. Command 0 is answered by Left.
    ''' </summary>
    Private Const LEFT_1S = "start@100@2,0,False,1,win,lose,10|20|30|40,"

    <Fact>
    Public Sub OpenPlaysTheFirstScene_CancelChangesNothing()
        Fresh()
        Dim frm = Forms.frmLD
        frm.Show()
        ' Cancel leaves the timer off and the MCI object in its failed state.
        AnswerDialog(Nothing, Sub() frm.tsm開始.PerformClick())
        Assert.False(frm.timCHK.Enabled)
        Assert.True(CType(GetField(frm, "objMCI"), LdGamer.clsMCI).IsNG)

        frm = Start("False@0@True@3", LEFT_1S)
        Assert.True(frm.timCHK.Enabled)
        Assert.Equal(30000, CType(GetField(frm, "objMCI"), LdGamer.clsMCI).MAX)
        ' colEVT holds one event list per scene, and start's list holds the single event given.
        Assert.Single(CType(GetField(frm, "colEVT"), ArrayList())(0))
        Pump(300)
        ' After 300 ms the movie has passed 200 but is still inside start.
        Assert.InRange(Position(frm), 200D, 9999D)
    End Sub

    <Fact>
    Public Sub MovieIsFoundBesideTheSettingFileThenInTheProgramFolder()
        Fresh()
        Dim strSET = NewFolder()
        Dim strNAM = Guid.NewGuid().ToString("N") & ".avi"
        WriteAvi(Path.Combine(strSET, strNAM), 12000)
        ' The setting names a path that does not exist, so the movie has to be found by its name
        ' beside a.dat.
        WriteSetting(Path.Combine(strSET, "a.dat"), "C:\gone\" & strNAM, "False@0@True@0", {"start@0"}, {})
        Dim frm = Forms.frmLD
        frm.Show()
        AnswerDialog(Path.Combine(strSET, "a.dat"), Sub() frm.tsm開始.PerformClick())
        Assert.Equal(12000, CType(GetField(frm, "objMCI"), LdGamer.clsMCI).MAX)

        Dim strEXE = Path.GetDirectoryName(GetType(LdGamer.frmLD).Assembly.Location)
        ' Once the movie is moved out of the setting's folder, only the program folder can supply
        ' it. The editor's file box then shows the path that was found.
        File.Move(Path.Combine(strSET, strNAM), Path.Combine(strEXE, strNAM))
        Try
            AnswerDialog(Path.Combine(strSET, "a.dat"), Sub() frm.tsm開始.PerformClick())
            Assert.Equal(12000, CType(GetField(frm, "objMCI"), LdGamer.clsMCI).MAX)
            Assert.Equal(strEXE & "\" & strNAM, Forms.frmSET.txtFLE.Text)
        Finally
            File.Delete(Path.Combine(strEXE, strNAM))
        End Try
    End Sub

    <Fact>
    Public Sub JumpMovesToOneOfItsScenesAtItsTime()
        ' A jump at 300 ms with the targets win|lose must land on one of them.
        Dim frm = Start("False@0@True@3", "start@300@1,0,False,0,win|lose,,0|0|0|0,")
        Pump(100)
        Assert.Equal("start", Scene(frm))
        Pump(600)
        Assert.Contains(Scene(frm), {"win", "lose"})
    End Sub

    <Fact>
    Public Sub HintsAndPicturesShowAtTheirAreaUntilTheirTimeRunsOut()
        ' The picture's path is gone, so it is found in the program's folder.
        Dim strNAM = Guid.NewGuid().ToString("N") & ".png"
        Dim strEXE = Path.GetDirectoryName(GetType(LdGamer.frmLD).Assembly.Location)
        Using bmp As New Bitmap(7, 8)
            bmp.Save(Path.Combine(strEXE, strNAM))
        End Using
        ' Another is found beside the setting file, though the movie's path is good as written.
        strDIR = NewFolder()
        Using bmp As New Bitmap(3, 3)
            bmp.Save(Path.Combine(strDIR, "beside.png"))
        End Using
        Try
            Dim frm = Start("False@0@True@3", "start@100@2,2,False,20,win,,50|60|70|80,", _
                            "start@101@3,0,False,0,,,5|6|7|8,C:\elsewhere\" & strNAM, _
                            "start@102@3,0,False,0,,,9|9|3|3,C:\elsewhere\beside.png")
            Pump(300)
            Dim colPIC = CType(GetField(frm, "colPIC"), ArrayList)
            ' Each shown item reports its left, top and width. The hint placed at 50|60 gets width
            ' 32, not its area's 70.
            Dim colPOS = colPIC.Cast(Of Object).Select(Function(p) GetField(p, "intLFT") & "," & GetField(p, "intTOP") & "," & GetField(p, "intWID")).ToList()
            Assert.Equal(3, colPOS.Count)
            Assert.Contains("50,60,32", colPOS)
            Assert.Contains("5,6,7", colPOS)
            Assert.Contains("9,9,3", colPOS)
            ' The picture's 0.5 seconds run out; the hint with ∞ stays.
            Pump(700)
            Assert.Single(CType(GetField(frm, "colPIC"), ArrayList))
        Finally
            Fresh()
            File.Delete(Path.Combine(strEXE, strNAM))
        End Try
    End Sub

    <Fact>
    Public Sub WithHintsOffLaterEventsAndTheClosingJumpStillLoad()
        Dim frm = Start("False@0@False@3", "start@100@2,0,False,20,win,,0|0|0|0,", _
                        "start@150@2,11,False,20,win,,0|0|0|0,", "start@400@1,0,False,0,lose,,0|0|0|0,")
        ' Both kind-2 events load as inputs even with hints off, but nothing goes into colPIC.
        Assert.Equal(2, CType(GetField(frm, "colINP"), ArrayList).Count)
        Assert.Empty(CType(GetField(frm, "colPIC"), ArrayList))
        Pump(800)
        ' The jump at 400 ms still runs, so by 800 ms the movie is in lose.
        Assert.Equal("lose", Scene(frm))
    End Sub

    <Fact>
    Public Sub RightKeyAloneGoesToSuccess()
        Dim frm = Start("False@0@True@3", LEFT_1S)
        Pump(200)
        ' Left is held for 300 ms inside the window that opened at 100 ms.
        Press(frm, 300, Keys.Left)
        Assert.Equal("win", Scene(frm))
    End Sub

    <Fact>
    Public Sub WrongKeyOrRunningOutOfTimeIsAMissGoingToFailure()
        Dim frm = Start("False@2@True@3", LEFT_1S)
        Pump(200)
        ' Z is not the command. With lives left, the miss goes to the failure target lose, not to
        ' over.
        Press(frm, 300, Keys.Z)
        Assert.Equal("lose", Scene(frm))

        frm = Start("False@2@True@3", LEFT_1S)
        ' With no key pressed, the timing-1 window is still open at 900 ms and has run out by 1400
        ' ms.
        Pump(900)
        Assert.Equal("start", Scene(frm))
        Pump(500)
        Assert.Equal("lose", Scene(frm))
    End Sub

    <Fact>
    Public Sub TheLastLifeGoesToTheGameOverScene()
        ' Two lives; a miss goes back to start, the second to "over".
        Dim frm = Start("False@1@True@3", "start@100@2,0,False,0,win,start,0|0|0|0,")
        Pump(900)
        Assert.Equal("start", Scene(frm))
        Pump(900)
        Assert.Equal("over", Scene(frm))
    End Sub

    <Fact>
    Public Sub AnInfiniteCommandNeverMisses()
        ' Timing index 20 never runs out, so the wrong key and 1.6 seconds of waiting both leave
        ' the movie in start.
        Dim frm = Start("False@0@True@3", "start@100@2,0,False,20,win,lose,0|0|0|0,")
        Pump(200)
        Press(frm, 300, Keys.Right)
        Pump(1300)
        Assert.Equal("start", Scene(frm))
        Press(frm, 300, Keys.Left)
        Assert.Equal("win", Scene(frm))
    End Sub

    <Fact>
    Public Sub TwoArrowsMakeADiagonal()
        ' Command 4 is answered by Left and Up held together.
        Dim frm = Start("False@0@True@3", "start@100@2,4,False,1,win,lose,0|0|0|0,")
        Pump(200)
        Press(frm, 300, Keys.Left, Keys.Up)
        Assert.Equal("win", Scene(frm))
    End Sub

    <Fact>
    Public Sub AGamePadAnswersAsTheKeysDo()
        Dim strPAD = Path.Combine(NewFolder(), "pad.txt")
        ' WINMM_JOYSTICK names a file read as x, y and a button mask. "32767 32767 0" is a centred
        ' stick with no button pressed.
        File.WriteAllText(strPAD, "32767 32767 0")
        Environment.SetEnvironmentVariable("WINMM_JOYSTICK", strPAD)
        Try
            Dim frm = Start("False@0@True@3", "start@100@2,9,False,1,win,lose,0|0|0|0,")
            Pump(200)
            ' Button mask 2 answers command 9 as a key would.
            File.WriteAllText(strPAD, "32767 32767 2")
            Pump(300)
            Assert.Equal("win", Scene(frm))
        Finally
            Environment.SetEnvironmentVariable("WINMM_JOYSTICK", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub AClickInsideAPendingTargetAnswersItInMouseMode()
        ' With the mouse off a click does nothing, and the target not hit in time is a miss.
        Dim frm = Start("False@2@True@3", "start@100@2,11,False,0,win,lose,100|100|50|50,")
        Pump(200)
        frm.frmLD_MouseClick(frm, New MouseEventArgs(MouseButtons.Left, 1, 120, 120, 0))
        Pump(200)
        Assert.Equal("start", Scene(frm))
        Pump(600)
        Assert.Equal("lose", Scene(frm))

        frm = Start("True@0@True@3", "start@100@2,11,False,20,win,,100|100|50|50,")
        Pump(200)
        ' The click at (10,10) is outside the area and does nothing, and with timing 20 no miss
        ' follows.
        frm.frmLD_MouseClick(frm, New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Pump(300)
        Assert.Equal("start", Scene(frm))
        ' (120,120) lies between 100 and 150 on both axes, so it answers the command and goes to
        ' win.
        frm.frmLD_MouseClick(frm, New MouseEventArgs(MouseButtons.Left, 1, 120, 120, 0))
        Pump(300)
        Assert.Equal("win", Scene(frm))
    End Sub

    <Fact>
    Public Sub PausePausesMovieAndTimerThenResumes()
        Dim frm = Start("False@0@True@3", LEFT_1S)
        ' tsm中断 toggles: the first click stops timCHK and holds the position, and the second
        ' resumes both.
        frm.tsm中断.PerformClick()
        Assert.False(frm.timCHK.Enabled)
        Dim decPOS = Position(frm)
        Pump(300)
        Assert.Equal(decPOS, Position(frm))
        frm.tsm中断.PerformClick()
        Assert.True(frm.timCHK.Enabled)
        Pump(300)
        Assert.True(Position(frm) > decPOS)
    End Sub

    <Fact>
    Public Sub SettingsOpensTheEditor_HelpOpensTheHelpPage()
        Fresh()
        Dim frm = Forms.frmLD
        frm.Show()
        frm.tsm設定.PerformClick()
        Assert.True(Forms.frmSET.Visible)
        ' tsm目次 opens the help window, which expects help.htm beside the program.
        frm.tsm目次.PerformClick()
        Assert.True(Forms.frmHLP.Visible)
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(LdGamer.frmLD).Assembly.Location), "help.htm")))
    End Sub

    <Fact>
    Public Sub ExitClosesTheEditorAndTheMovieWindowToo()
        Fresh()
        Dim frm = Forms.frmLD
        frm.Show()
        frm.tsm設定.PerformClick()
        Dim frmSET = Forms.frmSET
        Dim frmMV = Forms.frmMV
        ' Exit disposes the editor, even though the editor's own close only hides it, and disposes
        ' the movie window too.
        frm.tsm閉じる.PerformClick()
        Assert.True(frmSET.IsDisposed)
        Assert.True(frmMV.IsDisposed)
    End Sub
End Class
