' Reads a whole text file into a string or writes one out, in an encoding named by the caller
' (Shift_JIS by default), and shows an open or save dialog filtered by file kind. It also checks
' whether a path exists and takes the last part of a path. イベント取得 turns one comma-separated entry
' from a Hashtable into an EVTINF value. The shared folder strパス is worked out once from the
' executing assembly's location and is the dialog's starting folder.
Option Explicit On 
Option Infer Off

Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Module modLD
#Region "【定数】"
    ''' <summary>
    ''' Folder of the running assembly, with no trailing separator.
    ''' </summary>
    Public strパス As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
#End Region

#Region "【ファイル】"
    Public Function テキスト読込(ByVal strNAM As String, ByRef strBUF As String, Optional ByVal strENC As String = "Shift_JIS") As Boolean
        '------------------------------------------------------------------------------------------
        'テキスト読込
        '------------------------------------------------------------------------------------------
        Dim stmIN As StreamReader = Nothing
        Dim ex As Exception

        ' Dir returns "" when nothing matches, so a missing file gives False before any reader is
        ' opened, and strBUF keeps its old value.
        If Dir(strNAM) = "" Then Return False

        Try
            '文字列
            stmIN = New StreamReader(strNAM, Encoding.GetEncoding(strENC))
            ' strBUF is assigned only once the whole read has succeeded.
            strBUF = stmIN.ReadToEnd
            stmIN.Close()

            Return True

        Catch ex
            ' The reader is closed so the file is not left open.
            If stmIN IsNot Nothing Then stmIN.Close()
            Return False

        End Try
    End Function
    Public Function テキスト書込(ByVal strNAM As String, ByVal strBUF As String, Optional ByVal strENC As String = "Shift_JIS") As Boolean
        '------------------------------------------------------------------------------------------
        'テキスト書込
        '------------------------------------------------------------------------------------------
        Dim stmOUT As StreamWriter = Nothing
        Dim ex As Exception

        Try
            '文字列
            stmOUT = New StreamWriter(strNAM, False, Encoding.GetEncoding(strENC))
            stmOUT.Write(strBUF)
            stmOUT.Close()

            Return True

        Catch ex
            ' The writer is closed so the file is not left locked; its last flush may fail again.
            Try
                If stmOUT IsNot Nothing Then stmOUT.Close()
            Catch
            End Try
            Return False

        End Try
    End Function
    Public Function イベント取得(ByVal colEVT As Hashtable, ByVal strEVT As String) As EVTINF
        '------------------------------------------------------------------------------------------
        'イベントを取得する
        '------------------------------------------------------------------------------------------
        Dim strARY() As String
        Dim strBUF() As String
        Dim strLIN As String
        Dim typEVT As EVTINF

        ' The entry under strEVT must have at least eight comma fields: type, command, command
        ' flag, time, two "|"-lists, a left|top|width|height rectangle and a file name. For
        ' example "1,3,True,20,A|B,,10|20|30|40,x.png" gives intTYP 1, intCMD 3, bolCMD True,
        ' intTIM 20, colSCN1 {A, B}, an empty colSCN2, a 10,20,30,40 rectangle and strPIC "x.png".
        strBUF = Split(colEVT(strEVT), ",")
        ' Val reads only a leading number, so "12ab" gives 12 and text gives 0. CBool, by
        ' contrast, throws on text other than True, False or a number.
        typEVT.intTYP = Val(strBUF(0))
        ' The key itself must be numeric text, since it is converted with CDec.
        typEVT.decKEY = CDec(strEVT)
        typEVT.intCMD = Val(strBUF(1))
        typEVT.bolCMD = CBool(strBUF(2))
        typEVT.intTIM = Val(strBUF(3))
        typEVT.colSCN1 = New ArrayList
        typEVT.colSCN2 = New ArrayList

        '-----<<発生シーン>>-----
        For Each strLIN In Split(strBUF(4), "|")
            ' Empty pieces are skipped, so an empty field or "A||B" adds no blank entries.
            If strLIN <> "" Then typEVT.colSCN1.Add(strLIN)
        Next
        '-----<<終了シーン>>-----
        For Each strLIN In Split(strBUF(5), "|")
            If strLIN <> "" Then typEVT.colSCN2.Add(strLIN)
        Next
        '-----<<座標>>-----
        strARY = Split(strBUF(6), "|")
        ' The four strings are converted to Integer implicitly, so a non-numeric piece throws
        ' here.
        typEVT.intLFT = strARY(0)
        typEVT.intTOP = strARY(1)
        typEVT.intWID = strARY(2)
        typEVT.intHIG = strARY(3)
        '-----<<ファイル名>>-----
        typEVT.strPIC = strBUF(7)

        Return typEVT
    End Function
    Public Function CHK_PATH(ByVal strPTH As String) As Boolean
        '------------------------------------------------------------------------------------------
        'パスが有るか調べる
        '------------------------------------------------------------------------------------------
        Try
            If strPTH = "" Then Return False

            ' Any exception from Dir, such as one for a malformed path, is caught below and also
            ' gives False.
            Return (Dir(strPTH) <> "")
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function GET_FILENM(ByVal strPTH As String) As String
        '------------------------------------------------------------------------------------------
        'ファイル名を返す
        '------------------------------------------------------------------------------------------
        Dim strFLE As String()

        ' A backslash or a slash separates, so "C:\a\b.dat" and "/a/b.dat" give "b.dat". A path with
        ' neither comes back whole, and a trailing separator gives "".
        strFLE = Split(Replace(strPTH, "/", "\"), "\")

        ' Split always returns at least one element, so an empty path gives "" rather than
        ' failing.
        Return strFLE(UBound(strFLE))
    End Function
    Public Function FILE_DLG(ByVal lngTYP As enmファイル, ByVal bolOPN As Boolean, ByRef strFLE As String) As Boolean
        '------------------------------------------------------------------------------------------
        'ファイル選択ダイアログ
        '------------------------------------------------------------------------------------------
        Dim objDLG As FileDialog
        Dim strFIL As String = ""
        Dim strEXT As String = ""

        If bolOPN = True Then
            objDLG = New OpenFileDialog
        Else
            objDLG = New SaveFileDialog
        End If

        '-----<<種別>>-----
        Select Case lngTYP
            Case enmファイル.設定
                objDLG.Filter = "設定ファイル|*.dat"
            Case enmファイル.動画
                objDLG.Filter = "動画ファイル|*.avi;*.wmv;*.mpg;*.mpeg;*.m2v"
            Case enmファイル.画像
                objDLG.Filter = "画像ファイル|*.bmp;*.gif;*.png"
        End Select
        objDLG.Title = "ファイル名を指定して下さい"
        objDLG.InitialDirectory = strパス

        ' On Cancel, strFLE is left unchanged and the function returns its default False, because
        ' FILE_DLG is assigned only here.
        If objDLG.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strFLE = objDLG.FileName
            FILE_DLG = True
        End If

        objDLG.Dispose()
    End Function
#End Region

#Region "【列挙】"
    Public Enum enm項目
        ソート
        シーン
        開始
        種類
        終了
    End Enum
    Public Enum enmファイル
        設定
        動画
        画像
    End Enum
    ''' <summary>
    ''' Commands in the order of frmSET.cmbCMD, clsPAD.enmPAD and frmLD.imlHNT.
    ''' </summary>
    Public Enum ENM_COMMAND
        to_LEFT
        to_UP
        to_RIGHT
        to_DOWN
        to_LEFTUP
        to_RIGHTUP
        to_LEFTDOWN
        to_RIGHTDOWN
        to_BTN1
        to_BTN2
        to_BTN3
        to_TARGET
    End Enum
#End Region

#Region "【構造】"
    ''' <summary>
    ''' One event record as filled by イベント取得. decKEY is the Hashtable key converted to Decimal, and
    ''' the two lists hold the scene names split from "|" fields.
    ''' </summary>
    Public Structure EVTINF
        Dim decKEY As Decimal
        Dim intTYP As Integer
        Dim intCMD As Integer
        Dim bolCMD As Boolean
        Dim intTIM As Integer
        Dim colSCN1 As ArrayList
        Dim colSCN2 As ArrayList
        Dim intLFT As Integer
        Dim intTOP As Integer
        Dim intWID As Integer
        Dim intHIG As Integer
        Dim strPIC As String
    End Structure
#End Region

End Module
