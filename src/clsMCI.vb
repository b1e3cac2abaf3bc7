Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices

''' <summary>
''' Drives two MCI devices together: a movie alias drawn into a control and a BGM alias, so play,
''' pause and seek go to both.
''' </summary>
Public Class clsMCI
    '***** VARIABLES
    Private ctrMOV As Control                 'コントロール
    Private typINF As INFO                    'MCI本体情報
    Private strMOV As String                  '映像のエイリアス
    Private strBGM As String                  'BGMのエイリアス
    Private strMOVIE As String                'MCM/MPGのパス
    Private strMUSIC As String                'WAVのパス
    Private bolOPN As Boolean                 'ファイルオープン済み？
    Private cur伸縮 As Decimal = 1             '拡大倍率
    Private lngTOP As Integer                 '表示位置(上)
    Private lngLEFT As Integer                '表示位置(左)
    Private bolPAUSE As Boolean               'ポーズ中？
    '***** 構造体
    Private Structure INFO
        Dim lngX As Integer                   '映画サイズX
        Dim lngY As Integer                   '映画サイズY
        Dim lngMAX As Decimal                 '全体時間
    End Structure
    Private Structure SIZ
        Dim lngX As Integer                   'サイズX
        Dim lngY As Integer                   'サイズY
    End Structure


    '***** プロパティ
    Public WriteOnly Property MOVIE() As String
        Set(ByVal Value As String)            'MCM/MPG設定
            strMOVIE = Value
        End Set
    End Property
    Public WriteOnly Property [MUSIC]() As String
        Set(ByVal Value As String)            'WAV設定
            strMUSIC = Value
        End Set
    End Property
    Public ReadOnly Property [MAX]() As Integer
        Get                                   '全体時間を返す
            Return typINF.lngMAX
        End Get
    End Property
    Public ReadOnly Property [STRETCH]() As Decimal
        Get                                   '拡大率返し
            Return cur伸縮
        End Get
    End Property
    Public ReadOnly Property [TOP]() As Integer
        Get                                   '表示位置(上)
            Return lngTOP
        End Get
    End Property
    Public ReadOnly Property [LEFT]() As Integer
        Get                                   '表示位置(左)
            Return lngLEFT
        End Get
    End Property
    Public ReadOnly Property [IsNG]() As Boolean
        Get                                   'ミスだったらTrue
            Return (ctrMOV Is Nothing)
        End Get
    End Property
    Public Property [POSITION]() As Decimal
        Get                                   'ポジションを返す
            Dim strBUF As String = ""

            ' Position is read from the movie alias only and taken as the position of both.
            ' Val reads the number up to the reply's NUL, which a strict conversion rejects.
            SendString("status " & strMOV & " position", strBUF)
            Return Val(strBUF)
        End Get
        Set(ByVal Value As Decimal)           'ポジション設定
            ' Seeks outside 0..MAX are ignored without notice; all times are in milliseconds.
            If Value > MAX Or Value < 0 Then Exit Property
            ' The BGM is moved first; "wait" makes each seek finish before the next command is
            ' sent.
            SendString("seek " & strBGM & " to " & Value & " wait")
            SendString("seek " & strMOV & " to " & Value & " wait")
        End Set
    End Property
    Public Sub PLAY(Optional ByVal curFR As Decimal = -1, Optional ByVal curTO As Decimal = -1)
        Dim strCMD As String = ""

        ' A negative value leaves out "from" or "to", so playing resumes from the current
        ' position.
        If curFR >= 0 Then strCMD = strCMD & " from " & curFR
        If curTO >= 0 Then strCMD = strCMD & " to " & curTO
        SendString("play " & strBGM & strCMD)
        SendString("play " & strMOV & strCMD)
        bolPAUSE = False
    End Sub
    Public Property [PAUSE]() As Boolean
        Get                                 'ポーズ中？
            Return bolPAUSE
        End Get
        Set(ByVal Value As Boolean)         'ポーズ設定
            If Value = True Then
                SendString("Pause " & strBGM)
                SendString("Pause " & strMOV)
            Else
                SendString("Resume " & strBGM)
                SendString("Resume " & strMOV)
            End If
            ' Holds the requested state even when an MCI command fails.
            bolPAUSE = Value                '＞現在の状態を保持
        End Set
    End Property
    Public Sub OpenFile(ByVal objWRK As Object, ByVal strMOVN As String, ByVal strBGMN As String)
        Dim strBUF As String = ""                   '文字列バッファ
        Dim strGET As String()                      'バッファのsplit
        Const escPATH = """"                        'パスのエスケープ
        ' Must be set before any SendString, because SendString returns False while there is no
        ' control.
        ctrMOV = CType(objWRK, Control)             '描画ウインドウを設定
        strMOV = strMOVN
        strBGM = strBGMN
        ' An alias that is still open cannot be opened again, so a file opened before is closed.
        CloseFile()
        Cursor.Current = Cursors.WaitCursor         'ＢＧＭを設定
        ' Quotes keep a path with spaces as one MCI token.
        SendString("open " + Chr(34) & strMUSIC & Chr(34) & "  alias " & strBGM)
        SendString("Set " & strBGM & " time format milliseconds")
        SendString("open " & escPATH & strMOVIE & escPATH & "  alias " & strMOV & " wait")
        SendString("Set " & strMOV & " time format milliseconds")
        ' Makes MCI draw the movie into this control instead of its own window.
        SendString("window " & strMOV & " handle " & ctrMOV.Handle.ToString() & " wait")
        SendString("where " & strMOV & " source", strBUF)
        ' The reply is "left top width height", so items 2 and 3 are the source width and height.
        ' It is trimmed, as a failed command leaves the buffer's spaces in it.
        strGET = Split(Trim(strBUF), " ")
        If UBound(strGET) < 3 Then
            ' A size of 1x1 keeps Resize from dividing by zero when the reply is short.
            typINF.lngX = 1
            typINF.lngY = 1
        Else
            typINF.lngX = Val(strGET(2))            '各種情報を得る
            typINF.lngY = Val(strGET(3))
        End If

        SendString("status " & strMOV & " length", strBUF)
        typINF.lngMAX = Val(strBUF)
        ' Set before Resize, which does nothing while this flag is False.
        bolOPN = True                               'ファイルオープン済み？
        Resize()                                    'ポジション・サイズを設定する
        Cursor.Current = Cursors.Default
    End Sub
    Public Sub CloseFile()
        SendString("close " & strBGM)
        SendString("close " & strMOV)
    End Sub
    Public Sub Resize()
        Dim sngASP As Decimal                       '縦横比
        Dim uSIZ As SIZ                             'サイズ(新)
        Dim uPOS As SIZ                             'ポジション(新)
        Dim ctrWRK As Control

        If bolOPN = False Then Exit Sub             'ファイルオープン済み？
        ctrWRK = ctrMOV                     'コントロール
        ' Example: a 800x480 control and a 320x240 movie give 640x480 at left 80, top 0, stretch
        ' 2. The height is the base when the control is wider than the movie for its height.
        If ctrWRK.Width * typINF.lngY > ctrWRK.Height * typINF.lngX Then
            '縦が基準
            sngASP = typINF.lngX / typINF.lngY
            uSIZ.lngY = ctrWRK.Height
            uSIZ.lngX = uSIZ.lngY * sngASP
        Else
            '横が基準
            sngASP = typINF.lngY / typINF.lngX
            uSIZ.lngX = ctrWRK.Width
            uSIZ.lngY = uSIZ.lngX * sngASP
        End If
        '改めて上下左右の位置を求める
        uPOS.lngX = (ctrWRK.Width - uSIZ.lngX) / 2
        uPOS.lngY = (ctrWRK.Height - uSIZ.lngY) / 2
        '拡大値を求める
        cur伸縮 = uSIZ.lngY / typINF.lngY
        ctrWRK = Nothing
        'サイズの変更を行う
        SendString("put " & strMOV & " destination at " & uPOS.lngX & " " & uPOS.lngY & " " & uSIZ.lngX & " " & uSIZ.lngY)
        '位置を保持
        lngLEFT = uPOS.lngX
        lngTOP = uPOS.lngY
    End Sub
    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer
    '＊＊＊ サウンドシステムにメッセージを送る
    '＊＊＊ 返り＝状態（True:ＯＫ / False:ＮＧ）
    Private Function SendString(ByVal cmdString As String, Optional ByRef strMSG As String = "") As Boolean
        ' MCI writes its reply into this pre-sized 500-character buffer.
        strMSG = Space(500)
        If ctrMOV Is Nothing Then Return (False) '横取窓ナシ＝失敗
        ' mciSendString returns 0 on success.
        Return (mciSendString(cmdString, strMSG, Len(strMSG), ctrMOV.Handle) = 0)
    End Function
    Sub New()

    End Sub
End Class
