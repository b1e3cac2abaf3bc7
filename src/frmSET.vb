''' <summary>
''' Edits a movie's scene list and the timed events inside each scene, and saves and loads both as
''' tab-separated Shift_JIS text. Scenes are rows of lstSAV, sorted by a zero-padded start position;
''' リスト更新 derives each scene's end from the next row's start and refills the scene-name lists.
''' Events are held in colSCN: one Hashtable per scene name, mapping an event position string to the
''' comma-joined record built by イベント設定. The second tab edits the events of the selected scene, with
''' trkEVT bounded to that scene's range and a drag rectangle (picPOS) drawn over picEVT. Two clsMCI
''' objects open the same movie, one for each preview. Code that changes cmbEVT must set bol更新
''' first, and 設定読込 sets bol読込 so that the next activation opens the movie and recomputes the list.
''' </summary>
Public Class frmSET
    ''' <summary>
    ''' Index 0 drives the scene preview in picMOV with trkMOV; index 1 drives the event preview in
    ''' picEVT with trkEVT. Both are given the same movie file in MOV_OPEN.
    ''' </summary>
    Private objMCI(1) As clsMCI
    ''' <summary>
    ''' The form-client point where a left-button drag began on picEVT; (-1, -1) means no drag is in
    ''' progress, and picEVT_MouseMove ignores moves until MouseDown sets it.
    ''' </summary>
    Private pntMUS As Point
    ''' <summary>
    ''' Set by 設定読込 and cleared by MOV_OPEN, so the Activated handler opens the movie and recomputes
    ''' the list exactly once after each load.
    ''' </summary>
    Private bol読込 As Boolean
    ''' <summary>
    ''' While True, cmbEVT_SelectedIndexChanged returns at once, so programmatic edits of cmbEVT's
    ''' items or text don't reload the event controls mid-update.
    ''' </summary>
    Private bol更新 As Boolean
    ''' <summary>
    ''' Scene name → Hashtable of (event position text → event record string). A scene's entry is
    ''' removed when its last event goes, so an entry present here holds at least one event.
    ''' </summary>
    Private colSCN As Hashtable
    ''' <summary>
    ''' Thirteen-digit zero padding for the sort column, e.g. 1500 → "0000000001500", so text order
    ''' of non-negative whole positions matches numeric order.
    ''' </summary>
    Private strFMT As String = "0000000000000"
    ''' <summary>
    ''' Hands out the live colSCN reference, so callers see later edits, and Nothing once the form
    ''' has really closed.
    ''' </summary>
    Public ReadOnly Property SCENE() As Hashtable
        Get
            Return colSCN
        End Get
    End Property
#Region "アクティブ化時"
    Private Sub tabSET_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSET.SelectedIndexChanged
        ' The drag rectangle overlays the form itself (see frmSET_Load), so it is shown only while
        ' the event tab is active.
        picPOS.Visible = (tabSET.SelectedIndex = 1)
        If Not (picPOS.Visible) Then Exit Sub
        ' Entering the event tab loads the selected scene; with no row selected, btnEVT_Click
        ' switches back to tab 0, which re-enters this handler and hides picPOS again.
        Me.btnEVT_Click(sender, e)
    End Sub
    Private Sub lstSAV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSAV.DoubleClick
        Me.btnEVT_Click(sender, e)
    End Sub
    Private Sub btnEVT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEVT.Click
        Dim colACT As New Hashtable
        ' Passing True makes 選択行 show a message when nothing is selected.
        Dim intROW As Integer = Me.選択行(True)
        Dim strKEY As String
        If intROW = -1 Then
            tabSET.SelectedIndex = 0
            Exit Sub
        End If
        tabSET.SelectedIndex = 1
        Dim lstWRK As ListViewItem
        lstWRK = lstSAV.Items(intROW)
        lblSCN.Text = lstWRK.SubItems(enm項目.シーン).Text
        ' The range is widened to the whole movie first so the Value assignment below lies inside
        ' it before it is narrowed to this scene's start and end.
        trkEVT.Minimum = 0
        trkEVT.Maximum = objMCI(0).MAX
        trkEVT.Value = Val(lstWRK.SubItems(enm項目.開始).Text)
        trkEVT.Minimum = Val(lstWRK.SubItems(enm項目.開始).Text)
        trkEVT.Maximum = Val(lstWRK.SubItems(enm項目.終了).Text)
        lstWRK = Nothing
        ' colACT is the same Hashtable stored in colSCN, so the removal loop below deletes
        ' out-of-range events from the stored scene data, not only from the combo box.
        If colSCN.Contains(lblSCN.Text) Then colACT = colSCN.Item(lblSCN.Text)
        ' Suppresses cmbEVT_SelectedIndexChanged while the combo box is cleared and refilled.
        bol更新 = True
        cmbEVT.Items.Clear()
        ' Keys are read by position on each pass; the walk runs from the last position down to 0
        ' while entries are removed.
        For intROW = colACT.Count - 1 To 0 Step -1
            strKEY = colACT.Keys.Cast(Of Object)().ElementAtOrDefault(intROW)
            If (trkEVT.Minimum > Val(strKEY)) Or (trkEVT.Maximum < Val(strKEY)) Then
                colACT.Remove(strKEY)
            End If
        Next
        ' cmbEVT_ADD keeps the items in ascending numeric order whatever order the Hashtable
        ' yields them in.
        For intROW = 0 To colACT.Count - 1
            cmbEVT_ADD(Val(colACT.Keys.Cast(Of Object)().ElementAtOrDefault(intROW)))
        Next
        bol更新 = False
        ' Selecting the first event runs after bol更新 is cleared, so that event's settings load
        ' into the controls.
        If cmbEVT.Items.Count > 0 Then cmbEVT.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Inserts before the first item with a larger numeric value. Example: items 100, 300 and value
    ''' 200 → inserted at index 1, giving 100, 200, 300. A value equal to an existing item, or
    ''' larger than every item, is appended after it. Every item must parse with CDec.
    ''' </summary>
    Private Sub cmbEVT_ADD(ByVal decVAL As Decimal)
        Dim strVAL As String = decVAL
        For intWRK As Integer = 0 To cmbEVT.Items.Count - 1
            If CDec(cmbEVT.Items.Item(intWRK).ToString) > decVAL Then
                cmbEVT.Items.Insert(intWRK, strVAL)
                Exit Sub
            End If
        Next
        cmbEVT.Items.Add(strVAL)
    End Sub

    Private Sub btnFLE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFLE.Click
        Dim strFLE As String = ""
        ' FILE_DLG returns False when no file was chosen; the chosen path is returned through
        ' strFLE.
        If Not (FILE_DLG(enmファイル.動画, True, strFLE)) Then Exit Sub
        Me.txtFLE.Text = strFLE
        Me.MOV_OPEN()
    End Sub

    Public Sub New()
        Me.InitializeComponent()
        objMCI(0) = New clsMCI
        objMCI(1) = New clsMCI
        ' The (-1, -1) sentinel marks that no drag has started.
        pntMUS.X = -1
        pntMUS.Y = -1
        colSCN = New Hashtable
    End Sub
    Private Sub frmSET_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs only after a settings load, because the movie length from MOV_OPEN is needed for
        ' the last scene's end in リスト更新.
        If Me.bol読込 Then
            Me.MOV_OPEN()
            リスト更新()
        End If
    End Sub
    Private Sub frmSET_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The close box only hides the editor, which keeps its data for the next 設定.
        If Me.Visible Then
            Me.Hide()
            e.Cancel = True
            Exit Sub
        End If
        ' Reached only when the form is already hidden; after this, SCENE returns Nothing.
        colSCN = Nothing
    End Sub
    Private Sub frmSET_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reparenting to the form lets the rectangle lie on top of picEVT and any other control;
        ' its Left and Top are therefore form-client coordinates.
        picPOS.Parent = Me
        picPOS.BringToFront()
        cmbCMD.SelectedIndex = 0
        cmbTIM1.SelectedIndex = 1
        cmbTIM2.SelectedIndex = 1
        cmbTYP.SelectedIndex = 0
        cmbZAN.SelectedIndex = 0
    End Sub
    Private Sub trkMOV_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkMOV.ValueChanged
        If objMCI(0) Is Nothing Then Exit Sub
        objMCI(0).POSITION = trkMOV.Value
        ' The value is divided by 1000 for the label, e.g. 12500 → "12.5秒".
        lblNOW.Text = (trkMOV.Value / 1000.0#) & "秒"
    End Sub
    Private Sub trkEVT_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkEVT.ValueChanged
        If objMCI(1) Is Nothing Then Exit Sub
        objMCI(1).POSITION = trkEVT.Value
        ' Setting the text fires cmbEVT_TextChanged, so moving the slider onto a position that
        ' already holds an event loads that event.
        cmbEVT.Text = trkEVT.Value
    End Sub
    Private Sub txtFLE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFLE.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Me.MOV_OPEN()
    End Sub
#End Region
#Region "未設定時"
    Private Sub MOV_OPEN(Optional ByVal strFLE As String = "")
        bol読込 = False
        ' The same path goes to both players, each opened with its own picture box and its own
        ' pair of name strings.
        objMCI(0).MOVIE = txtFLE.Text
        objMCI(0).OpenFile(picMOV, "MOV2", "BGM2")
        trkMOV.Maximum = objMCI(0).MAX
        trkMOV.Minimum = 0
        trkMOV.Value = 0
        lblALL.Text = (objMCI(0).MAX / 1000.0#) & "秒"
        objMCI(1).MOVIE = txtFLE.Text
        ' trkEVT gets the whole movie range here; btnEVT_Click narrows it later to a single scene.
        objMCI(1).OpenFile(picEVT, "MOV3", "BGM3")
        trkEVT.Maximum = objMCI(1).MAX
        trkEVT.Minimum = 0
        trkEVT.Value = 0
        ' The existence check comes after both players have been opened and the sliders reset, so
        ' a missing file still leaves the sliders at 0.
        If Not (CHK_PATH(txtFLE.Text)) Then MessageBox.Show("動画が見つかりません。")
    End Sub
#End Region
#Region "シーン追加・変更・削除"
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        Dim lstWRK As ListViewItem
        ' Five values in column order: padded sort key, scene name, start, type and end; 項目確認
        ' fills them and the end stays empty until リスト更新.
        Dim strVAL() As String = {"", "", "", "", ""}
        If Not (項目確認(strVAL)) Then Exit Sub
        lstWRK = New ListViewItem
        With lstWRK
            ' A new ListViewItem has one subitem; the loop adds the other four in the same column
            ' order.
            .SubItems(enm項目.ソート).Text = strVAL(0)
            For intROW As Integer = 1 To 4
                .SubItems.Add(strVAL(intROW))
            Next
        End With
        lstSAV.Items.Add(lstWRK)
        リスト更新()
    End Sub
    Private Sub btnMOD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOD.Click
        Dim strVAL() As String = {"", "", "", "", ""}
        Dim colWRK As New Hashtable
        Dim intROW As Integer = Me.選択行(True)
        Dim strKEY As String
        If intROW = -1 Then Exit Sub
        If Not (項目確認(strVAL, intROW)) Then Exit Sub
        strKEY = lstSAV.Items(intROW).SubItems(enm項目.シーン).Text
        ' A renamed scene keeps its events by moving its Hashtable under the new name; a table
        ' with no events is dropped instead of re-added.
        If colSCN.Contains(strKEY) Then
            colWRK = colSCN.Item(strKEY)
            colSCN.Remove(strKEY)
            If colWRK.Count > 0 Then colSCN.Add(strVAL(1), colWRK)
        End If
        ' strVAL(i) goes to column i; the empty end value is replaced by リスト更新.
        With lstSAV.Items(intROW)
            For intROW = 0 To 4
                .SubItems(intROW).Text = strVAL(intROW)
            Next
        End With
        リスト更新()
    End Sub
    Private Sub btnDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDEL.Click
        Dim intROW As Integer = Me.選択行(True)
        Dim strKEY As String
        If intROW = -1 Then Exit Sub
        strKEY = lstSAV.Items(intROW).SubItems(enm項目.シーン).Text
        ' A scene's events go with its row.
        If colSCN.Contains(strKEY) Then colSCN.Remove(strKEY)
        lstSAV.Items.RemoveAt(intROW)
        リスト更新()
    End Sub
    ''' <summary>
    ''' Re-sorts lstSAV, rebuilds cmbOVR, lstSCN, lstOK and lstNG from the scene names, and
    ''' recomputes every end column. Selections in the three list boxes are lost; cmbOVR's index is
    ''' put back while it still exists.
    ''' </summary>
    Private Sub リスト更新()
        Dim strVAL As String
        Dim intFOC As Integer
        Dim intROW As Integer
        lstSAV.BeginUpdate()
        ' Assigning a new sorter makes the ListView sort right away, so the end calculation below
        ' sees the rows in start order.
        lstSAV.ListViewItemSorter = New ItemComparer(SortOrder.Ascending)
        intFOC = cmbOVR.SelectedIndex
        cmbOVR.Items.Clear()
        lstSCN.Items.Clear()
        lstOK.Items.Clear()
        lstNG.Items.Clear()
        intROW = lstSAV.Items.Count - 1
        With lstSAV
            For intWRK As Integer = 0 To intROW
                strVAL = .Items(intWRK).SubItems(enm項目.シーン).Text
                cmbOVR.Items.Add(strVAL)
                lstSCN.Items.Add(strVAL)
                lstOK.Items.Add(strVAL)
                lstNG.Items.Add(strVAL)
                ' Each end is the next row's start minus one, and the last row ends at the movie's
                ' length. Example: starts 0, 5000 and 12000 with MAX 20000 → ends 4999, 11999 and
                ' 20000.
                With .Items(intWRK).SubItems(enm項目.終了)
                    If intWRK = intROW Then
                        .Text = objMCI(0).MAX
                    Else
                        .Text = Val(lstSAV.Items(intWRK + 1).SubItems(enm項目.開始).Text) - 1
                    End If
                End With
            Next
        End With
        lstSAV.EndUpdate()
        ' The previous cmbOVR index is restored only if the rebuilt list still has that many
        ' items.
        If (Not intFOC = -1) And (cmbOVR.Items.Count > intFOC) Then cmbOVR.SelectedIndex = intFOC
    End Sub
    ''' <summary>
    ''' Fills the caller's array in place (an array argument shares its elements even ByVal) and
    ''' returns False when the name or the start position already belongs to another row. intROW is
    ''' the row being modified, skipped in the check; -1 checks every row.
    ''' </summary>
    Private Function 項目確認(ByVal strVAL() As String, Optional ByVal intROW As Integer = -1) As Boolean
        Dim bolCHK As Boolean
        strVAL(0) = Format(trkMOV.Value, strFMT)
        ' An empty name becomes a default built from the row count plus one, e.g. three rows → a
        ' suffix of 4.
        If txtNAM.Text = "" Then
            strVAL(1) = "シーン" & (lstSAV.Items.Count + 1)
        Else
            ' Commas are removed because scene names end up inside the comma-separated event
            ' records built by イベント設定.
            strVAL(1) = Replace(txtNAM.Text, ",", "")
        End If
        strVAL(2) = trkMOV.Value
        strVAL(3) = cmbTYP.SelectedIndex()
        For intWRK As Integer = 0 To lstSAV.Items.Count - 1
            With lstSAV.Items(intWRK)
                If Not (intWRK = intROW) Then
                    ' The check compares against the unpadded start column (strVAL(2)), not the
                    ' sort key.
                    bolCHK = (.SubItems(enm項目.シーン).Text = strVAL(1)) Or (.SubItems(enm項目.開始).Text = trkMOV.Value)
                End If
            End With
            If bolCHK Then
                MessageBox.Show("シーン名もしくは位置が重複しています。")
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Returns the index of the first selected row, or -1; with bolCHK True a message is shown for
    ''' -1.
    ''' </summary>
    Private Function 選択行(ByVal bolCHK As Boolean) As Integer
        For intWRK As Integer = 0 To lstSAV.Items.Count - 1
            If lstSAV.Items(intWRK).Selected Then
                Return intWRK
            End If
        Next
        If bolCHK Then MessageBox.Show("一覧が選択されていません")
        Return -1
    End Function
#End Region
#Region "マウス操作"
    Private Sub picMOV_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMOV.Resize
        If objMCI(0) Is Nothing Then Exit Sub
        objMCI(0).Resize()
    End Sub
    Private Sub picEVT_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picEVT.Resize
        If objMCI(1) Is Nothing Then Exit Sub
        objMCI(1).Resize()
    End Sub
    Private Sub btnMOV1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV1.Click
        ' The step buttons move the sliders by 30 or 1 and do nothing when the step would leave
        ' the slider's range, since an out-of-range Value is not accepted.
        If trkMOV.Minimum > (trkMOV.Value - 30) Then Exit Sub
        trkMOV.Value -= 30
    End Sub
    Private Sub btnMOV2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV2.Click
        If trkMOV.Minimum > (trkMOV.Value - 1) Then Exit Sub
        trkMOV.Value -= 1
    End Sub
    Private Sub btnMOV3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV3.Click
        If trkMOV.Maximum < (trkMOV.Value + 1) Then Exit Sub
        trkMOV.Value += 1
    End Sub
    Private Sub btnMOV4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV4.Click
        If trkMOV.Maximum < (trkMOV.Value + 30) Then Exit Sub
        trkMOV.Value += 30
    End Sub
    Private Sub btnMOV5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV5.Click
        If trkEVT.Minimum > (trkEVT.Value - 30) Then Exit Sub
        trkEVT.Value -= 30
    End Sub
    Private Sub btnMOV6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV6.Click
        If trkEVT.Minimum > (trkEVT.Value - 1) Then Exit Sub
        trkEVT.Value -= 1
    End Sub
    Private Sub btnMOV7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV7.Click
        If trkEVT.Maximum < (trkEVT.Value + 1) Then Exit Sub
        trkEVT.Value += 1
    End Sub
    Private Sub btnMOV8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV8.Click
        If trkEVT.Maximum < (trkEVT.Value + 30) Then Exit Sub
        trkEVT.Value += 30
    End Sub
    ''' <summary>
    ''' The cursor is converted to form-client coordinates to match picPOS, which is parented to the
    ''' form.
    ''' </summary>
    Private Sub picEVT_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picEVT.MouseDown
        If Not Me.ChkCLICK(e) Then Exit Sub
        pntMUS.X = Me.PointToClient(System.Windows.Forms.Cursor.Position).X
        pntMUS.Y = Me.PointToClient(System.Windows.Forms.Cursor.Position).Y
        picPOS.Width = 1
        picPOS.Height = 1
    End Sub
    ''' <summary>
    ''' Keeps picPOS as the box between the anchor and the cursor in any drag direction. Example:
    ''' anchor (100, 80) and cursor (60, 120) → Left 60, Top 80, Width 40, Height 40.
    ''' </summary>
    Private Sub picEVT_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picEVT.MouseMove
        If Not Me.ChkCLICK(e) Then Exit Sub
        ' A move with no button also passes ChkCLICK, so this sentinel check is what stops plain
        ' hovering from resizing the box.
        If (pntMUS.X = -1) Or (pntMUS.Y = -1) Then Exit Sub
        Dim pntWRK As New Point
        Dim intHIG As Integer
        Dim intWID As Integer
        pntWRK.X = Me.PointToClient(System.Windows.Forms.Cursor.Position).X
        pntWRK.Y = Me.PointToClient(System.Windows.Forms.Cursor.Position).Y
        If pntWRK.X > pntMUS.X Then
            intWID = (pntWRK.X - pntMUS.X)
            picPOS.Left = pntMUS.X
        Else
            intWID = (pntMUS.X - pntWRK.X)
            picPOS.Left = pntWRK.X
        End If
        If pntWRK.Y > pntMUS.Y Then
            intHIG = (pntWRK.Y - pntMUS.Y)
            picPOS.Top = pntMUS.Y
        Else
            intHIG = (pntMUS.Y - pntWRK.Y)
            picPOS.Top = pntWRK.Y
        End If
        picPOS.Width = intWID
        picPOS.Height = intHIG
        picPOS.Visible = True
    End Sub
    Private Sub picEVT_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picEVT.MouseUp
        ' Clearing the anchor ends the drag; the box keeps its last size for イベント設定.
        If Not Me.ChkCLICK(e) Then Exit Sub
        pntMUS.X = -1
        pntMUS.Y = -1
    End Sub
    ''' <summary>
    ''' True when the button is Left or no button at all, because None Or Left equals Left; Right or
    ''' Middle gives False.
    ''' </summary>
    Private Function ChkCLICK(ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
        Const cstLFT As System.Windows.Forms.MouseButtons = System.Windows.Forms.MouseButtons.Left
        Return ((e.Button Or cstLFT) = cstLFT)
    End Function
#End Region
#Region "イベント登録"
    Private Sub btnUPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUPD.Click
        Me.イベント登録(True)
    End Sub
    Private Sub btnDEL2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDEL2.Click
        Me.イベント登録(False)
    End Sub
    ''' <summary>
    ''' Stores or deletes the event at the current trkEVT position in the displayed scene. bolUPD
    ''' False deletes; True replaces any event at that position with a record built from the
    ''' controls.
    ''' </summary>
    Private Sub イベント登録(ByVal bolUPD As Boolean)
        If cmbEVT.Text = "" Then Exit Sub
        Dim intROW As Integer = -1
        Dim colACT As New Hashtable
        Dim strSCN(1) As String : strSCN(0) = "" : strSCN(1) = ""
        Dim bolCHK As Boolean
        ' With rdoEVT1 the scene list must have a selection; with rdoEVT2 each checked list must
        ' have one; rdoEVT3 needs no list.
        If rdoEVT1.Checked Then
            strSCN(0) = GetList(lstSCN)
            bolCHK = (strSCN(0) = "")
        ElseIf rdoEVT2.Checked Then
            If chkOK.Checked Then
                strSCN(0) = GetList(lstOK)
                bolCHK = (strSCN(0) = "")
            End If
            If chkNG.Checked Then
                strSCN(1) = GetList(lstNG)
                bolCHK = (bolCHK Or (strSCN(1) = ""))
            End If
        End If
        If bolCHK Then
            MessageBox.Show("一覧が選択されていません")
            Exit Sub
        End If
        ' The combo box item whose text matches is removed here; cmbEVT_ADD adds the new position
        ' back when storing.
        For intWRK As Integer = 0 To cmbEVT.Items.Count - 1
            If cmbEVT.Items(intWRK).ToString = cmbEVT.Text Then
                intROW = intWRK
                Exit For
            End If
        Next
        bol更新 = True
        If intROW <> -1 Then cmbEVT.Items.RemoveAt(intROW)
        ' The event key is always the trkEVT position, whatever text was typed into the combo box.
        cmbEVT.Text = trkEVT.Value
        ' The scene's table is taken out of colSCN and put back below, so an emptied table can be
        ' left out.
        If colSCN.Contains(lblSCN.Text) Then
            colACT = colSCN(lblSCN.Text)
            colSCN.Remove(lblSCN.Text)
            If colACT.Contains(cmbEVT.Text) Then colACT.Remove(cmbEVT.Text)
        End If
        ' Delete path: the table is put back only when other events remain, which keeps the rule
        ' that stored tables are never empty.
        If Not (bolUPD) Then
            If colACT.Count > 0 Then colSCN.Add(lblSCN.Text, colACT)
            bol更新 = False
            Exit Sub
        End If
        ' Inserts the position into the combo box in numeric order before the record is stored
        ' under the same text.
        cmbEVT_ADD(trkEVT.Value)
        If rdoEVT1.Checked Then
            colACT.Add(cmbEVT.Text, イベント設定(1, 0, False, 0, strSCN(0), "", ""))
        ElseIf rdoEVT2.Checked Then
            colACT.Add(cmbEVT.Text, イベント設定(2, cmbCMD.SelectedIndex, chkCMD.Checked, cmbTIM1.SelectedIndex, strSCN(0), strSCN(1), ""))
        ElseIf rdoEVT3.Checked Then
            colACT.Add(cmbEVT.Text, イベント設定(3, 0, False, cmbTIM2.SelectedIndex, strSCN(0), "", picPOS.ImageLocation))
        End If
        colSCN.Add(lblSCN.Text, colACT)
        bol更新 = False
    End Sub
    ''' <summary>
    ''' Joins the fields with commas, and the rectangle's four numbers with "|". Example: (1, 0,
    ''' False, 0, "A|B", "", "") with the box at offset 10, 20 and size 30×40 →
    ''' "1,0,False,0,A|B,,10|20|30|40,".
    ''' </summary>
    Private Function イベント設定(ByVal intTYP As Integer, ByVal intCMD As Integer, ByVal bolCMD As Boolean, ByVal intTIM As Integer, ByVal strSCN1 As String, ByVal strSCN2 As String, ByVal strPIC As String) As String
        Dim strVAL(20) As String
        strVAL(0) = intTYP : strVAL(1) = ","
        strVAL(2) = intCMD : strVAL(3) = ","
        strVAL(4) = bolCMD : strVAL(5) = ","
        strVAL(6) = intTIM : strVAL(7) = ","
        strVAL(8) = strSCN1 : strVAL(9) = ","
        strVAL(10) = strSCN2 : strVAL(11) = ","
        ' The rectangle is stored relative to picEVT's Left and Top; cmbEVT_SelectedIndexChanged
        ' adds them back.
        strVAL(12) = (picPOS.Left - picEVT.Left) : strVAL(13) = "|"
        strVAL(14) = (picPOS.Top - picEVT.Top) : strVAL(15) = "|"
        strVAL(16) = picPOS.Width : strVAL(17) = "|"
        strVAL(18) = picPOS.Height : strVAL(19) = ","
        strVAL(20) = strPIC
        Return Join(strVAL, "")
    End Function
    ''' <summary>
    ''' Loads the stored event named by cmbEVT's text into the controls, then moves trkEVT there if
    ''' the position lies inside the scene's range.
    ''' </summary>
    Private Sub cmbEVT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEVT.SelectedIndexChanged
        If bol更新 Then Exit Sub
        If Not colSCN.Contains(lblSCN.Text) Then Exit Sub
        Dim colACT As Hashtable = colSCN.Item(lblSCN.Text)
        If Not colACT.Contains(cmbEVT.Text) Then Exit Sub
        Dim typEVT As EVTINF = イベント取得(colACT, cmbEVT.Text)
        ' A type 1 record restores only the scene selection; the rectangle is restored for types 2
        ' and 3.
        If typEVT.intTYP = 1 Then
            rdoEVT1.Checked = True
            SetList(lstSCN, typEVT.colSCN1)
        ElseIf typEVT.intTYP = 2 Then
            rdoEVT2.Checked = True
            cmbCMD.SelectedIndex = typEVT.intCMD
            chkCMD.Checked = typEVT.bolCMD
            cmbTIM1.SelectedIndex = typEVT.intTIM
            chkOK.Checked = (typEVT.colSCN1.Count > 0)
            chkNG.Checked = (typEVT.colSCN2.Count > 0)
            SetList(lstOK, typEVT.colSCN1)
            SetList(lstNG, typEVT.colSCN2)
            picPOS.Left = (typEVT.intLFT + picEVT.Left)
            picPOS.Top = (typEVT.intTOP + picEVT.Top)
            picPOS.Width = typEVT.intWID
            picPOS.Height = typEVT.intHIG
        ElseIf typEVT.intTYP = 3 Then
            rdoEVT3.Checked = True
            txtPIC.Text = typEVT.strPIC
            cmbTIM2.SelectedIndex = typEVT.intTIM
            picPOS.ImageLocation = txtPIC.Text
            picPOS.Left = (typEVT.intLFT + picEVT.Left)
            picPOS.Top = (typEVT.intTOP + picEVT.Top)
            picPOS.Width = typEVT.intWID
            picPOS.Height = typEVT.intHIG
        End If
        ' The range check keeps an event position outside the current scene from being given to
        ' the slider.
        If (Val(cmbEVT.Text) >= trkEVT.Minimum) And (Val(cmbEVT.Text) <= trkEVT.Maximum) Then
            trkEVT.Value = Val(cmbEVT.Text)
        End If
    End Sub
    ''' <summary>
    ''' Typing a position that holds a stored event loads it the same way choosing it from the list
    ''' does.
    ''' </summary>
    Private Sub cmbEVT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEVT.TextChanged
        cmbEVT_SelectedIndexChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Joins the selected items with "|". Example: A and C → "|A|C", and Mid drops the leading bar
    ''' → "A|C". No selection gives "".
    ''' </summary>
    Private Function GetList(ByVal lstWRK As ListBox) As String
        Dim strWRK As String
        Dim strVAL As String = ""
        Dim objROW As Object
        For Each objROW In lstWRK.SelectedItems
            strWRK = objROW.ToString
            strVAL = strVAL & "|" & strWRK
        Next
        Return Mid(strVAL, 2)
    End Function
    ''' <summary>
    ''' Selects each item whose text appears in colVAL and clears every other item.
    ''' </summary>
    Private Sub SetList(ByVal lstWRK As ListBox, ByVal colVAL As ArrayList)
        Dim objROW As Object
        Dim bolWRK As Boolean
        For intROW As Integer = 0 To lstWRK.Items.Count - 1
            bolWRK = False
            For Each objROW In colVAL
                If lstWRK.Items(intROW).ToString = objROW Then
                    bolWRK = True
                    Exit For
                End If
            Next
            lstWRK.SetSelected(intROW, bolWRK)
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Copies the clicked scene's name, start and type into the editing controls so btnMOD can
    ''' change them; no message is shown when nothing is selected.
    ''' </summary>
    Private Sub lstSAV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSAV.Click
        Dim intROW As Integer = Me.選択行(False)
        Dim lstWRK As ListViewItem
        If intROW = -1 Then Exit Sub
        lstWRK = lstSAV.Items(intROW)
        txtNAM.Text = lstWRK.SubItems(enm項目.シーン).Text
        trkMOV.Value = CDec(lstWRK.SubItems(enm項目.開始).Text)
        cmbTYP.SelectedIndex = Val(lstWRK.SubItems(enm項目.種類).Text)
        lstWRK = Nothing
    End Sub
#Region "復元・保存"
    Private Sub tsm閉じる_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsm閉じる.Click
        Me.Hide()
    End Sub
    Private Sub tsm開く_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsm開く.Click
        Dim strFLE As String = ""
        If Not (FILE_DLG(enmファイル.設定, True, strFLE)) Then Exit Sub
        If Not (Me.設定読込(strFLE)) Then Exit Sub
        ' The list is computed again once the movie's length is known, for the last scene's end.
        Me.MOV_OPEN(strFLE)
        リスト更新()
    End Sub
    Private Sub tsm新規保存_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsm保存.Click
        Dim strFLE As String = ""
        If Not (FILE_DLG(enmファイル.設定, False, strFLE)) Then Exit Sub
        Me.設定保存(strFLE)
    End Sub
    ''' <summary>
    ''' Writes one line per record; the first field is the record type: 1 for the movie path and
    ''' options, 2 for each scene (name, start, type), and 3 for each event (scene, position,
    ''' record). End columns aren't written because リスト更新 derives them.
    ''' </summary>
    Private Sub 設定保存(ByVal strFLE As String)
        If strFLE = "" Then Exit Sub
        Dim strVAL As String
        Dim strSCN As String
        Dim strKEY As String
        Dim colACT As Hashtable
        ' Booleans are written as True/False text and converted back when 設定読込 assigns them to the
        ' check boxes.
        strVAL = "1" & vbTab
        strVAL = strVAL & txtFLE.Text & vbTab
        strVAL = strVAL & chkMOS.Checked & vbTab
        strVAL = strVAL & cmbZAN.SelectedIndex & vbTab
        strVAL = strVAL & chkVIW.Checked & vbTab
        strVAL = strVAL & cmbOVR.SelectedIndex & vbCrLf
        For intWRK As Integer = 0 To lstSAV.Items.Count - 1
            With lstSAV.Items(intWRK)
                strVAL = strVAL & "2" & vbTab
                strVAL = strVAL & .SubItems(enm項目.シーン).Text & vbTab
                strVAL = strVAL & .SubItems(enm項目.開始).Text & vbTab
                strVAL = strVAL & .SubItems(enm項目.種類).Text & vbCrLf
            End With
        Next
        ' Events are written in Hashtable key order, which need not match position order.
        For intWRK As Integer = 0 To colSCN.Count - 1
            strSCN = colSCN.Keys.Cast(Of Object)().ElementAtOrDefault(intWRK)
            colACT = colSCN(strSCN)
            For intACT As Integer = 0 To colACT.Count - 1
                strKEY = colACT.Keys.Cast(Of Object)().ElementAtOrDefault(intACT)
                strVAL = strVAL & "3" & vbTab
                strVAL = strVAL & strSCN & vbTab
                strVAL = strVAL & strKEY & vbTab
                strVAL = strVAL & colACT.Item(strKEY) & vbCrLf
            Next
        Next
        テキスト書込(strFLE, strVAL, "Shift_JIS")
    End Sub
    ''' <summary>
    ''' Rebuilds the scene rows and colSCN from a file written by 設定保存. An empty path returns False
    ''' and changes nothing.
    ''' </summary>
    Public Function 設定読込(ByVal strFLE As String) As Boolean
        Dim colACT As Hashtable
        Dim strVAL() As String
        Dim strROW As String
        Dim strTBL As String = ""
        Dim intTYP As Double
        Dim intROW As Integer
        Dim intOVR As Integer
        If strFLE = "" Then Return False
        テキスト読込(strFLE, strTBL, "Shift_JIS")
        ' Earlier scenes and events are dropped before reading.
        colSCN = New Hashtable
        lstSAV.Items.Clear()
        cmbOVR.Items.Clear()
        ' A blank line splits to a single empty field, Val gives 0, and no branch runs, so blank
        ' lines and the final line break are skipped.
        For Each strROW In Split(strTBL, vbCrLf)
            strVAL = Split(strROW, vbTab)
            intTYP = Val(strVAL(0))
            If intTYP = 1 Then
                txtFLE.Text = strVAL(1)
                chkMOS.Checked = strVAL(2)
                cmbZAN.SelectedIndex = Val(strVAL(3))
                chkVIW.Checked = strVAL(4)
                intOVR = Val(strVAL(5))
            ElseIf intTYP = 2 Then
                intROW = lstSAV.Items.Count
                ' Inserting at Count appends the row; its text is the padded sort key, so the
                ' order is fixed by the sort in リスト更新.
                lstSAV.Items.Insert(intROW, Format(Val(strVAL(2)), strFMT))
                lstSAV.Items(intROW).SubItems.Add(strVAL(1))
                lstSAV.Items(intROW).SubItems.Add(strVAL(2))
                lstSAV.Items(intROW).SubItems.Add(strVAL(3))
                lstSAV.Items(intROW).SubItems.Add("")
                cmbOVR.Items.Add(strVAL(1))
            ElseIf intTYP = 3 Then
                ' The first event of a scene creates its table; a later repeat of the same scene
                ' and position would make Hashtable.Add throw.
                If colSCN.Contains(strVAL(1)) Then
                    colACT = colSCN.Item(strVAL(1))
                    colACT.Add(strVAL(2), strVAL(3))
                    colSCN.Remove(strVAL(1))
                    colSCN.Add(strVAL(1), colACT)
                Else
                    colACT = New Hashtable
                    colACT.Add(strVAL(2), strVAL(3))
                    colSCN.Add(strVAL(1), colACT)
                End If
            End If
        Next
        ' The saved cmbOVR index is applied only when that many scenes were read.
        If cmbOVR.Items.Count > intOVR Then cmbOVR.SelectedIndex = intOVR
        リスト更新()
        ' Makes the next Activated event open the movie named in txtFLE and recompute the ends.
        bol読込 = True
        Return True
    End Function
#End Region
#Region "イベント設定"
    Private Sub rdoEVT1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEVT1.CheckedChanged
        ' The rectangle is hidden while a type 1 event is being edited.
        picPOS.Visible = Not (rdoEVT1.Checked)
    End Sub
    Private Sub rdoEVT3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEVT3.CheckedChanged
        If rdoEVT3.Checked Then
            ' The image is shown in the rectangle only for type 3 events and cleared otherwise.
            picPOS.ImageLocation = txtPIC.Text
        Else
            picPOS.ImageLocation = ""
        End If
    End Sub
    Private Sub btnBAK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBAK.Click
        tabSET.SelectedIndex = 0
    End Sub
    Private Sub txtPIC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPIC.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Me.PIC_OPEN()
    End Sub
    Private Sub btnPIC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPIC.Click
        Dim strFLE As String = ""
        If Not (FILE_DLG(enmファイル.画像, True, strFLE)) Then Exit Sub
        txtPIC.Text = strFLE
        Me.PIC_OPEN()
    End Sub
    ''' <summary>
    ''' Shows the image in picPOS when CHK_PATH accepts the path; otherwise it shows a message and
    ''' the image stays as it was.
    ''' </summary>
    Private Sub PIC_OPEN()
        If CHK_PATH(txtPIC.Text) Then
            picPOS.ImageLocation = txtPIC.Text
        Else
            MessageBox.Show("画像が見つかりません。")
        End If
    End Sub
#End Region
End Class
