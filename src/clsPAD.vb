Imports System.Runtime.InteropServices

''' <summary>
''' Polls the first joystick that winmm reports as readable, for four directions and its buttons.
''' </summary>
Public Class clsPAD
    '***** APIに渡す構造体
    Structure JOYCAPS
        Dim wMid As Int16      ' manufacturer ID
        Dim wPid As Int16      ' product ID
        ''' <summary>
        ''' Field order and the fixed lengths 32, 32 and 260 must match the native JOYCAPS layout,
        ''' or the marshalled size and values go wrong.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Dim szPname As String ' product name (NULL terminated string)
        Dim wXmin As Integer             ' minimum x position value
        Dim wXmax As Integer             ' maximum x position value
        Dim wYmin As Integer             ' minimum y position value
        Dim wYmax As Integer             ' maximum y position value
        Dim wZmin As Integer             ' minimum z position value
        Dim wZmax As Integer             ' maximum z position value
        Dim wNumButtons As Integer       ' number of buttons
        Dim wPeriodMin As Integer        ' minimum message period when captured
        Dim wPeriodMax As Integer        ' maximum message period when captured
        Dim wRmin As Integer             ' minimum r position value
        Dim wRmax As Integer             ' maximum r position value
        Dim wUmin As Integer             ' minimum u (5th axis) position value
        Dim wUmax As Integer             ' maximum u (5th axis) position value
        Dim wVmin As Integer             ' minimum v (6th axis) position value
        Dim wVmax As Integer             ' maximum v (6th axis) position value
        Dim wCaps As Integer             ' joystick capabilites
        Dim wMaxAxes As Integer          ' maximum number of axes supported
        Dim wNumAxes As Integer          ' number of axes in use
        Dim wMaxButtons As Integer       ' maximum number of buttons supported
        <System.Runtime.InteropServices.MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Dim szRegKey As String ' registry key
        <System.Runtime.InteropServices.MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Dim szOEMVxD As String ' OEM specific data
    End Structure
    ''' <summary>
    ''' Field order must match the native JOYINFO layout.
    ''' </summary>
    Structure JOYINFO
        Dim wxPos As Integer      ' x position
        Dim wyPos As Integer      ' y position
        Dim wzPos As Integer      ' z position
        Dim wButtons As Integer      ' button states
    End Structure
    <DllImport("winmm.dll", EntryPoint:="joyGetNumDevs")> _
    Private Shared Function joyGetNumDevs() As Integer
    End Function
    <DllImport("winmm.dll", EntryPoint:="joyGetDevCaps")> _
    Private Shared Function joyGetDevCaps(ByVal uJoyID As Integer, ByRef pjc As JOYCAPS, ByVal cbjc As Integer) As Integer
    End Function
    <DllImport("winmm.dll", EntryPoint:="joyGetPos")> _
    Private Shared Function joyGetPos(ByVal uJoyID As Integer, ByRef pji As JOYINFO) As Integer
    End Function
    Private Const JOYERR_NOERROR = 0            ' エラーなし
    '***** 列挙体
    Enum enmPAD
        左
        上
        右
        下
        左上
        右上
        左下
        右下
        ボタン1
        ボタン2
        ボタン3
    End Enum
    '***** 変数
    Private typCAPS As JOYCAPS
    Private typINFO As JOYINFO
    Private typPAD As PADINF
    '***** パッド情報
    Structure PADINF
        Dim intNO As Integer          'パッドＩＤ
        Dim bolLFT As Boolean             '左か？
        Dim bolRGT As Boolean
        Dim bolUP As Boolean
        Dim bolDWN As Boolean
        Dim bolBTN() As Boolean           'ボタン(0～)
    End Structure
    ''' <summary>
    ''' Reports the state from the last GetINFO call; a diagonal is True only when both of its
    ''' directions are.
    ''' </summary>
    Default Public ReadOnly Property [INPUT](ByVal intIDX As enmPAD) As Boolean
        Get                                   '入力状態(録っている程)
            Select Case intIDX
                Case enmPAD.左
                    Return typPAD.bolLFT
                Case enmPAD.上
                    Return typPAD.bolUP
                Case enmPAD.右
                    Return typPAD.bolRGT
                Case enmPAD.下
                    Return typPAD.bolDWN
                Case enmPAD.左上
                    Return (typPAD.bolLFT And typPAD.bolUP)
                Case enmPAD.右上
                    Return (typPAD.bolRGT And typPAD.bolUP)
                Case enmPAD.左下
                    Return (typPAD.bolLFT And typPAD.bolDWN)
                Case enmPAD.右下
                    Return (typPAD.bolRGT And typPAD.bolDWN)
                Case enmPAD.ボタン1
                    ' A button beyond the array reads as False.
                    If UBound(typPAD.bolBTN) >= 0 Then
                        Return typPAD.bolBTN(0)
                    End If
                Case enmPAD.ボタン2
                    If UBound(typPAD.bolBTN) >= 1 Then
                        Return typPAD.bolBTN(1)
                    End If
                Case enmPAD.ボタン3
                    If UBound(typPAD.bolBTN) >= 2 Then
                        Return typPAD.bolBTN(2)
                    End If
            End Select
            Return (False)
        End Get
    End Property

    Public Function GetINFO() As Boolean
        If (PadCHECK() = True) Then
            ' A direction counts only when the axis is exactly at its reported minimum or maximum,
            ' so a partly moved stick reads as neutral.
            typPAD.bolLFT = (typINFO.wxPos = typCAPS.wXmin)
            typPAD.bolRGT = (typINFO.wxPos = typCAPS.wXmax)
            typPAD.bolUP = (typINFO.wyPos = typCAPS.wYmin)
            typPAD.bolDWN = (typINFO.wyPos = typCAPS.wYmax)
            Return True
        Else
            typPAD.bolLFT = False
            typPAD.bolRGT = False
            typPAD.bolUP = False
            typPAD.bolDWN = False
            ' Leaves a single False button, so button queries still find an array.
            ReDim typPAD.bolBTN(0)
            Return False
        End If
    End Function

    Private Function PadCHECK() As Boolean
        ' -1 means the constructor found no usable pad.
        If typPAD.intNO = -1 Then
            Return False
        End If
        Dim lngBTN As Integer
        Dim intSFT As Integer
        Dim intBTN As Integer
        If joyGetPos(typPAD.intNO, typINFO) = JOYERR_NOERROR Then
            'Now process the returned values.
            ReDim typPAD.bolBTN(typCAPS.wNumButtons)
            For intBTN = LBound(typPAD.bolBTN) To UBound(typPAD.bolBTN)
                lngBTN = 2 ^ intSFT
                ' Bit n of wButtons is entry n: wButtons = 5 sets entries 0 and 2.
                typPAD.bolBTN(intBTN) = ((typINFO.wButtons And lngBTN) = lngBTN)
                intSFT += 1
            Next
            Return True
        Else
            Return False
        End If
    End Function

    Sub New()
        ' Takes the first device whose position can be read.
        For intIDX As Integer = 0 To joyGetNumDevs() - 1
            'Get the current status of the joystick
            If joyGetPos(intIDX, typINFO) = JOYERR_NOERROR Then
                typPAD.intNO = intIDX
                ' If its capabilities cannot be read, the loop ends and the pad is marked as
                ' missing with -1.
                If joyGetDevCaps(typPAD.intNO, typCAPS, Marshal.SizeOf(Me.typCAPS)) <> 0 Then
                    Exit For
                End If
                ' Leaves before the -1 below, keeping the found ID.
                Exit Sub
            End If

        Next
        typPAD.intNO = -1
    End Sub

End Class
