''' <summary>
''' The editor (frmSET) as オプション > 設定 shows it, driven through its controls and handlers.
''' </summary>
Public Class EditorTests
    Private strMOV As String

    ''' <summary>
    ''' Each test starts from fresh default forms and a 30-second movie in a new folder. The editor
    ''' is reached through frmLD's 設定 menu item, so the returned Forms.frmSET is the same instance
    ''' the player uses.
    ''' </summary>
    Private Function Editor() As LdGamer.frmSET
        Fresh()
        strMOV = Path.Combine(NewFolder(), "movie.avi")
        WriteAvi(strMOV, 30000)
        Forms.frmLD.Show()
        Forms.frmLD.tsm設定.PerformClick()
        Return Forms.frmSET
    End Function

    ''' <summary>
    ''' Pressing Enter in the file box loads the typed path directly, without the dialog that
    ''' btnFLE_Click opens.
    ''' </summary>
    Private Sub OpenMovie(ByVal frm As LdGamer.frmSET, ByVal strFLE As String)
        frm.txtFLE.Text = strFLE
        Invoke(frm, "txtFLE_KeyDown", frm, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' The slider position becomes the scene's start. An empty name lets the editor choose one,
    ''' which appears as シーン2 in ScenesAreAddedChangedAndDeletedInStartOrder.
    ''' </summary>
    Private Sub AddScene(ByVal frm As LdGamer.frmSET, ByVal strNAM As String, ByVal intPOS As Integer)
        frm.txtNAM.Text = strNAM
        frm.trkMOV.Value = intPOS
        Handle(frm, "btnADD_Click")
    End Sub

    ''' <summary>
    ''' Renders each row as name@start-end from columns 1, 2 and 4. Column 0 holds the zero-padded
    ''' sort key and is left out.
    ''' </summary>
    Private Function Rows(ByVal frm As LdGamer.frmSET) As String()
        Return frm.lstSAV.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(1).Text & "@" & r.SubItems(2).Text & "-" & r.SubItems(4).Text).ToArray()
    End Function

    ''' <summary>
    ''' Selecting a row does not load it into the inputs by itself, so the click handler has to run
    ''' as well.
    ''' </summary>
    Private Sub SelectRow(ByVal frm As LdGamer.frmSET, ByVal intROW As Integer)
        frm.lstSAV.Items(intROW).Selected = True
        Handle(frm, "lstSAV_Click")
    End Sub

    ''' <summary>
    ''' The mouse handlers get zero coordinates, yet an area results, so they must read
    ''' Cursor.Position. That is why the cursor is moved to screen points before down and before
    ''' move, in that order.
    ''' </summary>
    Private Sub Drag(ByVal frm As LdGamer.frmSET, ByVal pntFR As Point, ByVal pntTO As Point)
        Cursor.Position = frm.PointToScreen(pntFR)
        Invoke(frm, "picEVT_MouseDown", frm, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Cursor.Position = frm.PointToScreen(pntTO)
        Invoke(frm, "picEVT_MouseMove", frm, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
        Invoke(frm, "picEVT_MouseUp", frm, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    <Fact>
    Public Sub MovieOpensInBothPreviewsWithItsLength_MissingSaysSo()
        Dim frm = Editor()
        AnswerDialog(strMOV, Sub() Handle(frm, "btnFLE_Click"))
        ' A 30000 ms movie shows as 30秒 and sets both sliders' range to its length in
        ' milliseconds.
        Assert.Equal("30秒", frm.lblALL.Text)
        Assert.Equal(30000, frm.trkMOV.Maximum)
        Assert.Equal(30000, frm.trkEVT.Maximum)
        ' Loading a missing path shows exactly one message and resets the shown length to 0秒.
        Assert.Equal({"動画が見つかりません。"}, Messages(Sub() OpenMovie(frm, strMOV & ".gone")))
        Assert.Equal("0秒", frm.lblALL.Text)
    End Sub

    <Fact>
    Public Sub ScrubbingSeeksThePreviewAndShowsThePosition()
        Dim frm = Editor()
        OpenMovie(frm, strMOV)
        ' 1500 ms shows as 1.5秒, and the first preview's MCI object is moved to the same position.
        frm.trkMOV.Value = 1500
        Assert.Equal("1.5秒", frm.lblNOW.Text)
        Assert.Equal(1500D, CType(GetField(frm, "objMCI"), LdGamer.clsMCI())(0).POSITION)
        Handle(frm, "btnMOV4_Click")
        Handle(frm, "btnMOV3_Click")
        Handle(frm, "btnMOV2_Click")
        Handle(frm, "btnMOV2_Click")
        Handle(frm, "btnMOV1_Click")
        ' Starting from 1500, the five step clicks end at 1499, so together their steps net minus
        ' one millisecond.
        Assert.Equal(1499, frm.trkMOV.Value)
        ' Near the end, btnMOV4 must not move the slider at all.
        frm.trkMOV.Value = 29980
        Handle(frm, "btnMOV4_Click")
        Assert.Equal(29980, frm.trkMOV.Value)
    End Sub

    <Fact>
    Public Sub ScenesAreAddedChangedAndDeletedInStartOrder()
        Dim frm = Editor()
        OpenMovie(frm, strMOV)
        ' The scenes are added out of order, yet the list stays sorted by start. Each row ends one
        ' millisecond before the next start, and the last row ends at the movie's 30000.
        AddScene(frm, "b", 5000)
        AddScene(frm, "", 0)
        Assert.Equal({"シーン2@0-4999", "b@5000-30000"}, Rows(frm))
        ' A taken name at a new position, or a new name at a taken position, is refused with the
        ' same message, and the list keeps its two rows.
        Assert.Equal({"シーン名もしくは位置が重複しています。"}, Messages(Sub() AddScene(frm, "b", 7000)))
        Assert.Equal({"シーン名もしくは位置が重複しています。"}, Messages(Sub() AddScene(frm, "c", 5000)))
        Assert.Equal(2, frm.lstSAV.Items.Count)

        ' A row's events go with it when it is renamed and moved.
        GetField(frm, "colSCN").Add("b", New Hashtable From {{"6000", "1,0,False,0,シーン2,,0|0|0|0,"}})
        ' colSCN holds each scene's events in a Hashtable keyed by time. One is seeded under "b"
        ' to follow it through the rename and move.
        SelectRow(frm, 1)
        Assert.Equal("b", frm.txtNAM.Text)
        Assert.Equal(5000, frm.trkMOV.Value)
        frm.txtNAM.Text = "c"
        frm.trkMOV.Value = 8000
        Handle(frm, "btnMOD_Click")
        ' After the move the first row ends at 7999, and the seeded events now sit under "c" in
        ' SCENE.
        Assert.Equal({"シーン2@0-7999", "c@8000-30000"}, Rows(frm))
        Assert.True(frm.SCENE.ContainsKey("c"))

        SelectRow(frm, 1)
        ' Deleting extends the remaining row to 30000 and removes the name from the lstOK choices,
        ' together with its events.
        Handle(frm, "btnDEL_Click")
        Assert.Equal({"シーン2@0-30000"}, Rows(frm))
        Assert.Equal({"シーン2"}, frm.lstOK.Items.Cast(Of String))
        Assert.False(frm.SCENE.ContainsKey("c"))
        frm.lstSAV.Items(0).Selected = False
        Assert.Equal({"一覧が選択されていません"}, Messages(Sub() Handle(frm, "btnMOD_Click")))
    End Sub

    <Fact>
    Public Sub EventsAreRegisteredLoadedBackAndRemoved()
        Dim frm = Editor()
        OpenMovie(frm, strMOV)
        AddScene(frm, "start", 0)
        AddScene(frm, "win", 10000)
        SelectRow(frm, 0)
        ' btnEVT switches to the second tab for the selected scene, whose slider spans that scene:
        ' 0 to 9999 for start.
        Handle(frm, "btnEVT_Click")
        Assert.Equal(1, frm.tabSET.SelectedIndex)
        Assert.Equal("start", frm.lblSCN.Text)
        Assert.Equal(9999, frm.trkEVT.Maximum)

        frm.trkEVT.Value = 1000
        frm.rdoEVT1.Checked = True
        ' A jump event needs a target chosen in lstSCN, and index 1 there is win.
        Assert.Equal({"一覧が選択されていません"}, Messages(Sub() Handle(frm, "btnUPD_Click")))
        frm.lstSCN.SetSelected(1, True)
        Handle(frm, "btnUPD_Click")

        frm.trkEVT.Value = 2000
        frm.rdoEVT2.Checked = True
        ' The stored event string is: kind, cmbCMD index, chkCMD, timing index, lstOK choice,
        ' chkNG choice (empty when unchecked), area as left|top|width|height, then the picture
        ' path.
        frm.cmbCMD.SelectedIndex = 11
        frm.chkCMD.Checked = True
        frm.cmbTIM1.SelectedIndex = 4
        frm.chkOK.Checked = True
        frm.lstOK.SetSelected(1, True)
        frm.chkNG.Checked = False
        Dim pntEVT = frm.picEVT.Location
        ' Dragging from (60,40) to (10,20) inside picEVT gives the area 10|20|50|20. Left and top
        ' come from the smaller corner, width is 60−10 and height is 40−20.
        Drag(frm, pntEVT + New Size(60, 40), pntEVT + New Size(10, 20))
        Handle(frm, "btnUPD_Click")

        Dim strPIC = Path.Combine(Path.GetDirectoryName(strMOV), "p.png")
        Using bmp As New Bitmap(4, 4)
            bmp.Save(strPIC)
        End Using
        frm.trkEVT.Value = 3000
        frm.rdoEVT3.Checked = True
        ' A picture event reuses the area of the last drag and takes its display time from
        ' cmbTIM2.
        frm.txtPIC.Text = strPIC
        Invoke(frm, "txtPIC_KeyDown", frm, New KeyEventArgs(Keys.Enter))
        frm.cmbTIM2.SelectedIndex = 5
        Handle(frm, "btnUPD_Click")

        Dim colACT As Hashtable = frm.SCENE("start")
        ' Only the first 17 characters are compared, so the jump event's area part is not checked.
        Assert.Equal("1,0,False,0,win,,", Left(colACT("1000"), 17))
        Assert.Equal("2,11,True,4,win,,10|20|50|20,", colACT("2000"))
        Assert.Equal("3,0,False,5,,,10|20|50|20," & strPIC, colACT("3000"))

        ' Choosing an event loads it back, the picture's display time included.
        frm.cmbEVT.Text = "3000"
        Assert.Equal(5, frm.cmbTIM2.SelectedIndex)
        frm.cmbEVT.Text = "2000"
        Assert.True(frm.rdoEVT2.Checked)
        Assert.Equal(11, frm.cmbCMD.SelectedIndex)
        Assert.Equal(4, frm.cmbTIM1.SelectedIndex)
        Assert.Equal(2000, frm.trkEVT.Value)

        frm.trkEVT.Value = 1000
        ' btnDEL2 removes the event at the slider's time and keeps the other two.
        Handle(frm, "btnDEL2_Click")
        Assert.Equal(2, colACT.Count)
        Assert.False(colACT.ContainsKey("1000"))
    End Sub

    <Fact>
    Public Sub PictureShowsInTheArea_MissingSaysSo()
        Dim frm = Editor()
        Dim strPIC = Path.Combine(Path.GetDirectoryName(strMOV), "p.png")
        Using bmp As New Bitmap(4, 4)
            bmp.Save(strPIC)
        End Using
        frm.txtPIC.Text = strPIC
        Invoke(frm, "txtPIC_KeyDown", frm, New KeyEventArgs(Keys.Enter))
        ' Enter in txtPIC loads the picture into picPOS by its path.
        Assert.Equal(strPIC, frm.picPOS.ImageLocation)
        frm.txtPIC.Text = strPIC & ".gone"
        Assert.Equal({"画像が見つかりません。"}, Messages(Sub() Invoke(frm, "txtPIC_KeyDown", frm, New KeyEventArgs(Keys.Enter))))
    End Sub

    <Fact>
    Public Sub SavedSettingReopensWithEverySceneEventAndOption()
        Dim frm = Editor()
        Dim strDIR = Path.GetDirectoryName(strMOV)
        ' The events use several targets, both target lists and a picture, so every field has to
        ' survive the round trip.
        Dim strEVT = {"start@100@1,0,False,0,win|lose,,0|0|0|0,", "start@200@2,4,True,20,win,lose,1|2|3|4,", _
                      "win@10500@3,0,False,7,,,5|6|7|8," & Path.Combine(strDIR, "p.png")}
        ' The game-over scene has no events of its own.
        WriteSetting(Path.Combine(strDIR, "in.dat"), strMOV, "True@4@False@2", {"start@0", "win@10000", "lose@20000"}, strEVT)
        ' The options True@4@False@2 come back as chkMOS checked, cmbZAN "05" (index 4), chkVIW
        ' cleared and cmbOVR "lose", the third scene.
        AnswerDialog(Path.Combine(strDIR, "in.dat"), Sub() Handle(frm, "tsm開く_Click"))
        Assert.Equal({"start@0-9999", "win@10000-19999", "lose@20000-30000"}, Rows(frm))
        Assert.Equal("lose", frm.cmbOVR.Text)
        Assert.Equal("05", frm.cmbZAN.Text)
        Assert.True(frm.chkMOS.Checked)
        Assert.False(frm.chkVIW.Checked)

        AnswerDialog(Path.Combine(strDIR, "out.dat"), Sub() Handle(frm, "tsm新規保存_Click"))
        Dim enc = Text.Encoding.GetEncoding("Shift_JIS")
        ' The lines are compared after sorting, so only the set of lines must survive the save,
        ' not their order.
        Assert.Equal(File.ReadAllLines(Path.Combine(strDIR, "in.dat"), enc).OrderBy(Function(x) x), _
                     File.ReadAllLines(Path.Combine(strDIR, "out.dat"), enc).OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub TheCloseBoxHidesTheEditorAndKeepsItsData()
        Dim frm = Editor()
        OpenMovie(frm, strMOV)
        AddScene(frm, "start", 0)
        GetField(frm, "colSCN").Add("start", New Hashtable From {{"500", "1,0,False,0,start,,0|0|0|0,"}})
        ' Closing through the form hides the editor without disposing it, so the same instance
        ' comes back with its scenes and events.
        frm.Close()
        Assert.False(frm.Visible)
        Forms.frmLD.tsm設定.PerformClick()
        Assert.Same(frm, Forms.frmSET)
        Assert.True(frm.SCENE("start").ContainsKey("500"))
        SelectRow(frm, 0)
        Handle(frm, "btnEVT_Click")
        Assert.Equal({"500"}, frm.cmbEVT.Items.Cast(Of String))
        ' The menu's close item hides the editor in the same way.
        Handle(frm, "tsm閉じる_Click")
        Assert.False(frm.Visible)
    End Sub
End Class
