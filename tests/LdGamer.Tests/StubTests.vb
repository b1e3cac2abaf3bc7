''' <summary>
''' clsMCI and clsPAD as frmLD and frmSET use them, on the winmm stand-in.
''' </summary>
Public Class StubTests
    <Fact>
    Public Sub MovieOpensWithItsLengthAndSize()
        Dim strFLE = Path.Combine(NewFolder(), "m.avi")
        ' The header gives 5000 ms at 320x240.
        WriteAvi(strFLE, 5000, 320, 240)
        Dim picWRK As New PictureBox With {.Width = 800, .Height = 480}
        Dim objMCI As New LdGamer.clsMCI
        objMCI.MOVIE = strFLE
        objMCI.OpenFile(picWRK, "T1", "B1")
        Assert.Equal(5000, objMCI.MAX)
        ' 320x240 in 800x480 stretches by 2 to 640x480, centred.
        Assert.Equal(2D, objMCI.STRETCH)
        Assert.Equal(80, objMCI.LEFT)
        Assert.Equal(0, objMCI.TOP)
        ' A movie wider than the control for its height fits its width: 320x180 in 400x300 gives
        ' 400x225, centred down.
        WriteAvi(strFLE, 5000, 320, 180)
        picWRK.Size = New Size(400, 300)
        objMCI.OpenFile(picWRK, "T1", "B1")
        Assert.Equal(1.25D, objMCI.STRETCH)
        Assert.Equal(0, objMCI.LEFT)
        ' The space left below the fitted height is 300−225 = 75, and half of it, 37.5, is
        ' reported as 38.
        Assert.Equal(38, objMCI.TOP)
        objMCI.CloseFile()
    End Sub

    <Fact>
    Public Sub PositionMovesWhilePlayingHoldsWhilePausedAndIgnoresSeeksPastTheEnd()
        Dim strFLE = Path.Combine(NewFolder(), "m.avi")
        WriteAvi(strFLE, 5000)
        Dim objMCI As New LdGamer.clsMCI
        objMCI.MOVIE = strFLE
        objMCI.OpenFile(New PictureBox, "T2", "B2")
        ' A seek made before playing is kept exactly.
        objMCI.POSITION = 1000
        Assert.Equal(1000D, objMCI.POSITION)
        objMCI.PLAY()
        Threading.Thread.Sleep(300)
        Dim decNOW = objMCI.POSITION
        ' Starting from 1000, about 300 ms of play should land near 1300; the range allows for
        ' timer slack.
        Assert.InRange(decNOW, 1200D, 2000D)
        objMCI.PAUSE = True
        decNOW = objMCI.POSITION
        Threading.Thread.Sleep(200)
        Assert.Equal(decNOW, objMCI.POSITION)
        ' 6000 lies past the 5000 ms end, so the seek is dropped and the paused position stays.
        objMCI.POSITION = 6000
        Assert.Equal(decNOW, objMCI.POSITION)
        ' A play stops at its "to".
        objMCI.PLAY(100, 200)
        Threading.Thread.Sleep(300)
        ' Although 300 ms pass, the position stops at the play's end of 200.
        Assert.Equal(200D, objMCI.POSITION)
        objMCI.CloseFile()
    End Sub

    <Fact>
    Public Sub MissingMovieGivesNoLength()
        Dim objMCI As New LdGamer.clsMCI
        objMCI.MOVIE = Path.Combine(NewFolder(), "none.avi")
        objMCI.OpenFile(New PictureBox, "T3", "B3")
        ' A missing file leaves MAX at 0, which the editor shows as 0秒.
        Assert.Equal(0, objMCI.MAX)
    End Sub

    <Fact>
    Public Sub PadFileGivesDirectionsDiagonalsAndButtons_NoFileNoPad()
        Dim strPAD = Path.Combine(NewFolder(), "pad.txt")
        Try
            Environment.SetEnvironmentVariable("WINMM_JOYSTICK", strPAD)
            ' "0 65535 5" means x at its minimum (left), y at its maximum (down), and button mask
            ' 5, which is buttons 1 and 3.
            File.WriteAllText(strPAD, "0 65535 5")
            Dim objPAD As New LdGamer.clsPAD
            Assert.True(objPAD.GetINFO())
            Assert.True(objPAD(LdGamer.clsPAD.enmPAD.左))
            Assert.True(objPAD(LdGamer.clsPAD.enmPAD.下))
            Assert.True(objPAD(LdGamer.clsPAD.enmPAD.左下))
            ' Only the diagonal made from the two pressed directions is true.
            Assert.False(objPAD(LdGamer.clsPAD.enmPAD.右下))
            Assert.True(objPAD(LdGamer.clsPAD.enmPAD.ボタン1))
            Assert.False(objPAD(LdGamer.clsPAD.enmPAD.ボタン2))
            Assert.True(objPAD(LdGamer.clsPAD.enmPAD.ボタン3))
            ' A partly moved stick is neutral.
            File.WriteAllText(strPAD, "30000 65535 0")
            ' x at 30000 is too close to the centre to count as left, while y stays down.
            Assert.True(objPAD.GetINFO())
            Assert.False(objPAD(LdGamer.clsPAD.enmPAD.左))
            Assert.True(objPAD(LdGamer.clsPAD.enmPAD.下))
        Finally
            Environment.SetEnvironmentVariable("WINMM_JOYSTICK", Nothing)
        End Try
        ' With the variable cleared there is no pad file, so reading fails.
        Assert.False(New LdGamer.clsPAD().GetINFO())
    End Sub
End Class
