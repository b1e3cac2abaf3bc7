' Runs an interactive movie: opening a settings file through frmSET copies its scene table, builds
' a time-sorted event list for each row, opens the movie on frmMV through objMCI and plays the
' first row's scene. On each timCHK tick, due jumps are checked first, then hint pictures are
' drawn on this transparent form, then pad, keyboard and mouse input is matched against the
' scene's pending commands. A success moves to one scene, a miss to another, and enough misses in
' total move to the overrun scene from the settings. Every scene move replaces the jump, picture
' and command lists and clears the pad state, so those lists only ever hold the current scene's
' items.
Imports System.IO

Public Class frmLD
    ''' <summary>
    ''' One input source: bolINP is indexed by ENM_COMMAND, and intTIM is a TickCount deadline
    ''' before which 入力チェック does not read inputs again.
    ''' </summary>
    Private Structure PADINF
        Dim objPAD As clsPAD
        Dim intTIM As Integer
        Dim bolINP() As Boolean
        ''' <summary>
        ''' Sizes bolINP up to to_TARGET inclusive; New calls it for both typPAD and typKEY before
        ''' any handler indexes the array.
        ''' </summary>
        Sub INIT()
            ReDim bolINP(ENM_COMMAND.to_TARGET)
        End Sub
    End Structure
    ''' <summary>
    ''' Settings copied from frmSET at open: intROW and intCOL are the upper bounds of strSAV,
    ''' intZAN is the allowed miss count, intOVR counts misses so far, and strSCN1 is the scene
    ''' taken when misses run out.
    ''' </summary>
    Private Structure DEFINF
        Dim bolMOS As Boolean
        Dim bolVIW As Boolean
        Dim intROW As Integer
        Dim intCOL As Integer
        Dim intZAN As Integer
        Dim intOVR As Integer
        Dim strSCN1 As String
        Dim strSAV(,) As String
    End Structure
    ''' <summary>
    ''' decTO -1 means no time limit; strSCN1 is taken on success, strSCN2 on a miss; rctPOS is
    ''' the area that a click answers a 射撃 command in.
    ''' </summary>
    Private Structure INPINF
        Dim decFR As Decimal
        Dim decTO As Decimal
        Dim strSCN1 As String
        Dim strSCN2 As String
        Dim intCMD As Integer
        Dim rctPOS As Rectangle
    End Structure
    ''' <summary>
    ''' A timed jump: once the play position reaches decFR, timCHK_Tick tries to move to strSCN1.
    ''' </summary>
    Private Structure JMPINF
        Dim decFR As Decimal
        Dim strSCN1 As String
    End Structure
    ''' <summary>
    ''' A picture drawn in the given rectangle from decFR until the position passes decTO; a decTO
    ''' of -1 keeps it until the scene changes.
    ''' </summary>
    Private Structure PICINF
        Dim decFR As Decimal
        Dim decTO As Decimal
        Dim intLFT As Integer
        Dim intTOP As Integer
        Dim intWID As Integer
        Dim intHIG As Integer
        Dim imgPIC As Image
        Dim bolVIS As Boolean
    End Structure

    Private objMCI As clsMCI
    Private strPTH As String
    ''' <summary>
    ''' Holds one sorted event list per row of strSAV, built at open and read by シーン移動詳細.
    ''' </summary>
    Private colEVT() As ArrayList
    ''' <summary>
    ''' colJMP, colPIC and colINP hold only the current scene's items and are replaced by シーン移動.
    ''' </summary>
    Private colJMP As ArrayList
    Private colPIC As ArrayList
    Private colINP As ArrayList
    ''' <summary>
    ''' typPAD holds the merged inputs that commands are tested against; typKEY only mirrors held
    ''' keys and never uses objPAD.
    ''' </summary>
    Private typPAD As PADINF
    Private typKEY As PADINF
    Private typINF As DEFINF
    Private rndVAL As Random

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        objMCI = New clsMCI
        typPAD.INIT()
        typPAD.objPAD = New clsPAD
        typKEY.INIT()
        rndVAL = New Random
        colJMP = New ArrayList
        colPIC = New ArrayList
        colINP = New ArrayList

    End Sub

    ''' <summary>
    ''' Clearing colINP makes a later MouseClick return at once.
    ''' </summary>
    Private Sub frmLD_FormClosed(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                 Handles MyBase.FormClosed
        frmSET.Hide()
        frmSET.Close()
        frmMV.Close()
        typPAD.objPAD = Nothing
        objMCI = Nothing
        colJMP = Nothing
        colPIC = Nothing
        colINP = Nothing
    End Sub
    Public Sub frmLD_KeyDown(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.KeyEventArgs) _
                             Handles MyBase.KeyDown
        キー入力(e, True)
    End Sub
    Public Sub frmLD_KeyUp(ByVal sender As Object, _
                           ByVal e As System.Windows.Forms.KeyEventArgs) _
                           Handles MyBase.KeyUp
        キー入力(e, False)
    End Sub
    ''' <summary>
    ''' Arrow keys and Z, X and C set their command on KeyDown and clear it on KeyUp, so typKEY
    ''' shows which keys are held; any other key is ignored.
    ''' </summary>
    Private Sub キー入力(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal bolDWN As Boolean)
        With e
            Select Case .KeyCode
                Case Keys.Left
                    typKEY.bolINP(ENM_COMMAND.to_LEFT) = bolDWN
                Case Keys.Up
                    typKEY.bolINP(ENM_COMMAND.to_UP) = bolDWN
                Case Keys.Right
                    typKEY.bolINP(ENM_COMMAND.to_RIGHT) = bolDWN
                Case Keys.Down
                    typKEY.bolINP(ENM_COMMAND.to_DOWN) = bolDWN
                Case Keys.Z
                    typKEY.bolINP(ENM_COMMAND.to_BTN1) = bolDWN
                Case Keys.X
                    typKEY.bolINP(ENM_COMMAND.to_BTN2) = bolDWN
                Case Keys.C
                    typKEY.bolINP(ENM_COMMAND.to_BTN3) = bolDWN
            End Select
        End With
    End Sub

    Public Sub frmLD_MouseClick(ByVal sender As Object, _
                                ByVal e As MouseEventArgs) _
                                Handles MyBase.MouseClick
        Dim typINP As INPINF

        ' With マウスで操作 on, a click inside the area of a pending 射撃 command answers it as a
        ' key answers the other commands.
        If typINF.bolMOS = False Or colINP Is Nothing Then Exit Sub
        For Each typINP In colINP
            ' The command must have started, but its decTO is not checked here; expiry is left to
            ' コマンド入力, which also reads the flag set here.
            If typINP.intCMD = ENM_COMMAND.to_TARGET And typINP.decFR <= objMCI.POSITION And _
                    typINP.rctPOS.Contains(e.Location) Then
                typPAD.bolINP(ENM_COMMAND.to_TARGET) = True
            End If
        Next
    End Sub

    Private Sub frmLD_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.Load

        Me.Text = "LdGamer 0.31"
        frmMV.Show()
        ' Using the back colour as the transparency key makes the cleared background see-through,
        ' so the movie on frmMV shows under the pictures that コマンド描画 paints.
        Me.TransparencyKey = Me.BackColor
        Me.TopMost = True

        Call ChangeSize()
    End Sub

    Private Sub frmLD_Move(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.Move

        Call ChangeSize()
    End Sub

    Private Sub frmLD_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.SizeChanged

        Call ChangeSize()
    End Sub

    ''' <summary>
    ''' Fits frmMV inside this form's frame: a form at (100,100) sized 640x480 puts frmMV at
    ''' (104,154) sized 632x422.
    ''' </summary>
    Private Sub ChangeSize()

        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        frmMV.Top = Me.Top + 54
        frmMV.Left = Me.Left + 4
        frmMV.Width = Me.Width - 8
        frmMV.Height = Me.Height - 58

        ' objMCI is Nothing after FormClosed, and Move or SizeChanged can run before New creates
        ' it.
        If objMCI Is Nothing Then Exit Sub
        objMCI.Resize()
    End Sub

    Private Sub tsm目次_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles tsm目次.Click
        frmHLP.Show(Me)
    End Sub

    Private Sub tsm閉じる_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles tsm閉じる.Click
        Me.Close()
    End Sub

    Private Sub tsm開く_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles tsm開始.Click

        Dim strFLN As String = ""
        Dim strNAM As String
        Dim bolFLE As Boolean
        Dim intIDX As Integer
        Dim intIDY As Integer
        Dim colACT As Hashtable
        Dim colSCN As Hashtable
        Dim strKEY As String
        Dim strPCS() As String

        ' Both checks come before the timer stops, so a cancelled dialog or a failed read leaves
        ' the running game untouched.
        If FILE_DLG(enmファイル.設定, True, strFLN) = False Then Exit Sub
        If frmSET.設定読込(strFLN) = False Then Exit Sub
        timCHK.Enabled = False
        ' Blanking the last piece keeps the trailing backslash: "C:\a\b.ini" becomes "C:\a\".
        ' strPTH is reused to find hint pictures, wherever the movie is found.
        strPCS = Split(Replace(strFLN, "/", "\"), "\")
        strPCS(UBound(strPCS)) = ""
        strPTH = Join(strPCS, "\")
        ' The movie is searched as given, then under its file name beside the settings file, then
        ' beside strパス; if none exists, txtFLE keeps its text.
        bolFLE = CHK_PATH(frmSET.txtFLE.Text)
        If bolFLE = False Then
            strNAM = GET_FILENM(frmSET.txtFLE.Text)
            If strFLN <> "" Then
                bolFLE = CHK_PATH(strPTH + strNAM)
                If bolFLE = True Then
                    frmSET.txtFLE.Text = strPTH + strNAM
                End If
            End If
            If bolFLE = False Then
                bolFLE = CHK_PATH(strパス + "\" + strNAM)
                If bolFLE = True Then
                    frmSET.txtFLE.Text = strパス + "\" + strNAM
                End If
            End If
        End If
        colSCN = frmSET.SCENE
        typINF.bolMOS = frmSET.chkMOS.Checked
        typINF.bolVIW = frmSET.chkVIW.Checked
        ' Val returns 0 for text that is not a number, and then the first miss already reaches the
        ' overrun scene in コマンド入力.
        typINF.intZAN = Val(frmSET.cmbZAN.Text)
        typINF.intOVR = 0
        typINF.strSCN1 = frmSET.cmbOVR.Text
        typINF.intROW = frmSET.lstSAV.Items.Count - 1
        typINF.intCOL = frmSET.lstSAV.Columns.Count - 1
        ReDim typINF.strSAV(typINF.intROW, typINF.intCOL)
        For intIDX = 0 To typINF.intROW
            For intIDY = 0 To typINF.intCOL
                typINF.strSAV(intIDX, intIDY) = frmSET.lstSAV.Items(intIDX).SubItems(intIDY).Text
            Next intIDY
        Next intIDX
        ' colEVT runs parallel to the rows of strSAV; a row whose scene is not a key of SCENE gets
        ' an empty list.
        ReDim colEVT(typINF.intROW)
        For intIDX = 0 To typINF.intROW
            colEVT(intIDX) = New ArrayList
            strKEY = typINF.strSAV(intIDX, enm項目.シーン)
            If colSCN.Contains(strKEY) = True Then
                colACT = colSCN(strKEY)
            Else
                colACT = Nothing
            End If
            If colACT IsNot Nothing Then
                For intIDY = 0 To colACT.Count - 1
                    Call colEVT_ADD( _
                        colEVT(intIDX), _
                        イベント取得(colACT, colACT.Keys(intIDY)))
                Next
            End If
        Next intIDX
        objMCI.MOVIE = frmSET.txtFLE.Text
        objMCI.OpenFile(frmMV, "MOV1", "BGM1")
        typINF.strSAV(typINF.intROW, typINF.intCOL) = objMCI.MAX
        シーン移動(typINF.strSAV(0, enm項目.シーン))
        tsm中断.Checked = False
        ' The pause item is unchecked before the timer restarts, so the menu matches the new
        ' game's state.
        timCHK.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps colBUF sorted by decKEY with an insertion sort: a new event goes before the first one
    ''' with a larger key, so ties keep their insertion order; inserting key 3 into keys 1, 3, 5
    ''' places it after the existing 3.
    ''' </summary>
    Private Sub colEVT_ADD(ByVal colBUF As ArrayList, _
                           ByVal typEVT As EVTINF)
        Dim typBFR As EVTINF
        Dim intIDX As Integer

        For intIDX = 0 To colBUF.Count - 1
            typBFR = colBUF(intIDX)
            If typBFR.decKEY > typEVT.decKEY Then
                colBUF.Insert(intIDX, typEVT)
                Exit Sub
            End If
        Next
        colBUF.Add(typEVT)
    End Sub

    Private Sub tsm設定_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles tsm設定.Click
        frmSET.Show(Me)
    End Sub

    ''' <summary>
    ''' Returns the first row whose シーン column equals strSCN, or -1 for an empty or unknown name.
    ''' </summary>
    Private Function CHK_SCENE(ByVal strSCN As String) As Integer
        Dim intIDX As Integer

        If strSCN = "" Then Return -1
        For intIDX = 0 To typINF.intROW
            If typINF.strSAV(intIDX, enm項目.シーン) = strSCN Then
                Return intIDX
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Jumps are checked before drawing and input; the first due jump that moves ends the tick,
    ''' because the lists were just replaced. A due jump whose scene is empty or unknown stays in
    ''' colJMP and is tried again on every tick.
    ''' </summary>
    Private Sub timCHK_Tick(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles timCHK.Tick
        Dim typJMP As JMPINF
        Dim intIDX As Integer

        For intIDX = colJMP.Count - 1 To 0 Step -1
            typJMP = colJMP(intIDX)
            If typJMP.decFR <= objMCI.POSITION Then
                If シーン移動(typJMP.strSCN1) = True Then Exit Sub
            End If
        Next
        Call コマンド描画()
        Call コマンド入力()
    End Sub

    ''' <summary>
    ''' An unknown or empty name returns False and leaves the current lists untouched, so callers go
    ''' on with their loops. Otherwise the lists and every pad input, to_TARGET included, are
    ''' cleared, and intTIM is set to 0 so the next 入力チェック reads inputs at once. The scene's events
    ''' are then loaded and its start-to-end range is played.
    ''' </summary>
    Private Function シーン移動( _
            ByVal strSCN As String) As Boolean

        Dim intSCN As Integer
        Dim intIDX As Integer

        intSCN = CHK_SCENE(strSCN)
        If intSCN = -1 Then Return False
        colJMP = New ArrayList
        colPIC = New ArrayList
        colINP = New ArrayList
        typPAD.intTIM = 0
        For intIDX = 0 To ENM_COMMAND.to_TARGET
            typPAD.bolINP(intIDX) = False
        Next
        シーン移動詳細(intSCN)
        objMCI.PLAY(typINF.strSAV(intSCN, enm項目.開始), _
                    typINF.strSAV(intSCN, enm項目.終了))
        Return True
    End Function

    ''' <summary>
    ''' Turns a step count into a duration in units of 500: step 0 gives 500 and step 3 gives 2000.
    ''' Step 20 means no limit, and callers handle it without calling this.
    ''' </summary>
    Private Function 終了時刻(ByVal intTIM As Integer) As Integer
        Return (intTIM + 1) * 500
    End Function

    ''' <summary>
    ''' Walks the scene's events in decKEY order and picks one success scene and one miss scene for
    ''' each at random. Type 1 adds a jump and stops reading, so events after the first jump are
    ''' never loaded. Type 2 adds a command with its hint from imlHNT, type 3 loads a picture file,
    ''' and any other type stops reading.
    ''' </summary>
    Private Sub シーン移動詳細(ByVal intSCN As Integer)

        Dim colBUF As ArrayList = colEVT(intSCN)
        Dim intSCN1 As Integer
        Dim intSCN2 As Integer
        Dim fs As FileStream
        Dim strFLN As String
        Dim typEVT As EVTINF
        Dim typINP As INPINF = Nothing
        Dim typJMP As JMPINF
        Dim typPIC As PICINF = Nothing
        Dim intIDX As Integer

        If colBUF Is Nothing Then Exit Sub
        For intIDX = 0 To colBUF.Count - 1
            typEVT = colBUF(intIDX)
            If typEVT.colSCN1.Count = 0 Then
                intSCN1 = -1
            Else
                ' Random.Next(n) returns 0 to n-1, so each listed scene has the same chance.
                intSCN1 = rndVAL.Next(typEVT.colSCN1.Count)
            End If
            If typEVT.colSCN2.Count = 0 Then
                intSCN2 = -1
            Else
                intSCN2 = rndVAL.Next(typEVT.colSCN2.Count)
            End If
            Select Case typEVT.intTYP
                Case 1
                    With typJMP
                        .decFR = typEVT.decKEY
                        If intSCN1 = -1 Then
                            .strSCN1 = ""
                        Else
                            .strSCN1 = typEVT.colSCN1(intSCN1)
                        End If
                    End With
                    colJMP.Add(typJMP)
                    Exit Sub
                Case 2
                    With typPIC
                        .imgPIC = imlHNT.Images(typEVT.intCMD)
                        .intWID = imlHNT.Images(typEVT.intCMD).Width
                        .intHIG = imlHNT.Images(typEVT.intCMD).Height
                        ' A 射撃 command never shows a hint; other commands show one only when the
                        ' view setting is on.
                        .bolVIS = typEVT.intCMD <> ENM_COMMAND.to_TARGET And typINF.bolVIW
                    End With
                    With typINP
                        .intCMD = typEVT.intCMD
                        .rctPOS = New Rectangle(typEVT.intLFT, typEVT.intTOP, typEVT.intWID, typEVT.intHIG)
                        .decFR = typEVT.decKEY
                        ' For example, decKEY 10000 with intTIM 3 gives a decTO of 12000, and
                        ' intTIM 20 gives -1, which means no limit.
                        If typEVT.intTIM = 20 Then
                            .decTO = -1
                        Else
                            .decTO = .decFR + 終了時刻(typEVT.intTIM)
                        End If
                        If intSCN1 = -1 Then
                            .strSCN1 = ""
                        Else
                            .strSCN1 = typEVT.colSCN1(intSCN1)
                        End If
                        If intSCN2 = -1 Then
                            .strSCN2 = ""
                        Else
                            .strSCN2 = typEVT.colSCN2(intSCN2)
                        End If
                    End With
                    colINP.Add(typINP)
                Case 3
                    ' The picture is searched the same way as the movie: as given, then beside the
                    ' settings file; the last place, beside strパス, is used without checking.
                    If CHK_PATH(typEVT.strPIC) = True Then
                        strFLN = typEVT.strPIC
                    Else
                        strFLN = GET_FILENM(typEVT.strPIC)
                        If CHK_PATH(strPTH + strFLN) = True Then
                            strFLN = strPTH + strFLN
                        Else
                            strFLN = strパス + "\" + strFLN
                        End If
                    End If
                    ' Read only, so a read-only file opens; the copy keeps the picture once the
                    ' stream is closed, and the stream is closed when the picture fails too.
                    fs = New FileStream( _
                            strFLN, FileMode.Open, FileAccess.Read)
                    Try
                        With typPIC
                            .imgPIC = New Bitmap(Image.FromStream(fs))
                            .intWID = typEVT.intWID
                            .intHIG = typEVT.intHIG
                            .bolVIS = True
                        End With
                    Finally
                        fs.Close()
                    End Try
                Case Else
                    Exit Sub
            End Select
            ' A hidden hint adds no picture, but its command is already in colINP.
            If typPIC.bolVIS = False Then Continue For
            With typPIC
                .intLFT = typEVT.intLFT
                .intTOP = typEVT.intTOP
                .decFR = typEVT.decKEY
                If typEVT.intTIM = 20 Then
                    .decTO = -1
                Else
                    .decTO = .decFR + 終了時刻(typEVT.intTIM)
                End If
            End With
            colPIC.Add(typPIC)
        Next
    End Sub

    ''' <summary>
    ''' Refreshes the inputs, then tests every started command, newest first. Only its own input
    ''' with no other input from 0 to to_BTN3 counts as success. A passed deadline or a wrong input
    ''' counts as a miss, but only for commands with a limit. The command is removed before the
    ''' move, so if its scene is unknown the loop goes on to the rest.
    ''' </summary>
    Private Sub コマンド入力()
        Dim typINP As INPINF
        Dim bolCMD As Boolean
        Dim intIDX As Integer
        Dim intID2 As Integer

        Call 入力チェック()
        For intIDX = colINP.Count - 1 To 0 Step -1
            typINP = colINP(intIDX)
            If typINP.decFR <= objMCI.POSITION Then
                bolCMD = False
                For intID2 = 0 To ENM_COMMAND.to_BTN3
                    If intID2 <> typINP.intCMD Then
                        bolCMD = bolCMD Or typPAD.bolINP(intID2)
                    End If
                Next
                If typPAD.bolINP(typINP.intCMD) And bolCMD = False Then
                    ' Resetting intTIM lets the next tick read fresh inputs instead of the held
                    ' ones.
                    typPAD.intTIM = 0
                    colINP.RemoveAt(intIDX)
                    If シーン移動(typINP.strSCN1) = True Then Exit Sub
                Else
                    If (typINP.decTO < objMCI.POSITION Or bolCMD = True) And _
                            typINP.decTO <> -1 Then
                        ' intOVR is not reset by a scene move, so misses add up across scenes:
                        ' with intZAN 3, the third miss resets the count and moves to the overrun
                        ' scene.
                        typINF.intOVR += 1
                        typPAD.intTIM = 0
                        colINP.RemoveAt(intIDX)
                        If typINF.intZAN <= typINF.intOVR Then
                            typINF.intOVR = 0
                            If シーン移動(typINF.strSCN1) = True Then Exit Sub
                        Else
                            If シーン移動(typINP.strSCN2) = True Then Exit Sub
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Once any input is seen, the merged inputs are held for 1000 ticks without reading again, so
    ''' a short press stays on across later timer ticks. Two held arrow keys make a diagonal, and a
    ''' diagonal then turns off its two straight directions.
    ''' </summary>
    Private Sub 入力チェック()
        Dim intIDX As Integer

        If typPAD.intTIM > Environment.TickCount Then
            Exit Sub
        End If
        ' Without a pad GetINFO leaves every pad input off, so a released key does not stay on.
        typPAD.objPAD.GetINFO()
        For intIDX = 0 To ENM_COMMAND.to_BTN3
            ' objPAD is read through its default indexed property, one value for each command up
            ' to to_BTN3.
            typPAD.bolINP(intIDX) = typPAD.objPAD(intIDX)
        Next
        ' The keyboard has no diagonal keys, so a diagonal is built from two held arrows: Left
        ' with Up gives to_LEFTUP.
        typKEY.bolINP(ENM_COMMAND.to_LEFTUP) = typKEY.bolINP(ENM_COMMAND.to_LEFT) And typKEY.bolINP(ENM_COMMAND.to_UP)
        typKEY.bolINP(ENM_COMMAND.to_RIGHTUP) = typKEY.bolINP(ENM_COMMAND.to_RIGHT) And typKEY.bolINP(ENM_COMMAND.to_UP)
        typKEY.bolINP(ENM_COMMAND.to_LEFTDOWN) = typKEY.bolINP(ENM_COMMAND.to_LEFT) And typKEY.bolINP(ENM_COMMAND.to_DOWN)
        typKEY.bolINP(ENM_COMMAND.to_RIGHTDOWN) = typKEY.bolINP(ENM_COMMAND.to_RIGHT) And typKEY.bolINP(ENM_COMMAND.to_DOWN)
        For intIDX = 0 To ENM_COMMAND.to_BTN3
            ' Pad and keyboard are merged.
            typPAD.bolINP(intIDX) = typPAD.bolINP(intIDX) Or typKEY.bolINP(intIDX)
            If typPAD.bolINP(intIDX) = True Then
                ' Each held input pushes the deadline 1000 ticks past now, so holding an input
                ' keeps the read pause going.
                typPAD.intTIM = Environment.TickCount + 1000
            End If
        Next
        ' Clearing the straight parts of a diagonal keeps them out of the wrong-input check in
        ' コマンド入力: Left with Up reads only as to_LEFTUP.
        If typPAD.bolINP(ENM_COMMAND.to_LEFTUP) Or _
                typPAD.bolINP(ENM_COMMAND.to_RIGHTUP) Then
            typPAD.bolINP(ENM_COMMAND.to_UP) = False
        End If
        If typPAD.bolINP(ENM_COMMAND.to_LEFTDOWN) Or _
                typPAD.bolINP(ENM_COMMAND.to_RIGHTDOWN) Then
            typPAD.bolINP(ENM_COMMAND.to_DOWN) = False
        End If
        If typPAD.bolINP(ENM_COMMAND.to_RIGHTUP) Or _
                typPAD.bolINP(ENM_COMMAND.to_RIGHTDOWN) Then
            typPAD.bolINP(ENM_COMMAND.to_RIGHT) = False
        End If
        If typPAD.bolINP(ENM_COMMAND.to_LEFTUP) Or _
                typPAD.bolINP(ENM_COMMAND.to_LEFTDOWN) Then
            typPAD.bolINP(ENM_COMMAND.to_LEFT) = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the whole form to the transparent back colour, then redraws every started picture on
    ''' each tick.
    ''' </summary>
    Private Sub コマンド描画()
        Dim grp As Graphics
        Dim rctDES As Rectangle
        Dim typPIC As PICINF
        Dim intIDX As Integer

        grp = Me.CreateGraphics()
        grp.Clear(Me.BackColor)
        ' Walking backwards lets RemoveAt drop an item without skipping the ones not yet visited.
        For intIDX = colPIC.Count - 1 To 0 Step -1
            typPIC = colPIC(intIDX)
            If typPIC.decFR <= objMCI.POSITION Then
                With typPIC
                    rctDES = New Rectangle(.intLFT, .intTOP, .intWID, .intHIG)
                End With
                grp.DrawImage(typPIC.imgPIC, rctDES)
                ' An expired picture is still drawn on the tick it is removed and is erased by the
                ' next clear.
                If typPIC.decTO < objMCI.POSITION And _
                        typPIC.decTO <> -1 Then
                    colPIC.RemoveAt(intIDX)
                End If
            End If
        Next
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' Does nothing when objMCI.IsNG is set. Stopping the timer along with the pause halts jumps,
    ''' drawing and input checks until play resumes.
    ''' </summary>
    Private Sub tsm中断_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles tsm中断.Click
        If objMCI.IsNG = True Then Exit Sub
        Me.tsm中断.Checked = Not Me.tsm中断.Checked
        objMCI.PAUSE = Me.tsm中断.Checked
        Me.timCHK.Enabled = Not Me.tsm中断.Checked
    End Sub
End Class
