Imports System.Reflection
Imports System.Text

''' <summary>
''' Helpers the tests share: fresh default forms, files they write, the file dialog and message
''' boxes answered as a user would, and reflection on the forms' private members.
''' </summary>
Module TestKit
    Public ReadOnly Property Forms As LdGamer.My.MyProject.MyForms
        Get
            Return LdGamer.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Drops the default forms, so the next use creates them as the program does.</summary>
    Public Sub Fresh()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is LdGamer.frmSET Then f.Hide()
            f.Dispose()
        Next
        Forms.frmLD = Nothing
        Forms.frmSET = Nothing
        Forms.frmMV = Nothing
        Forms.frmHLP = Nothing
    End Sub

    Public Function NewFolder() As String
        Dim strDIR = Path.Combine(Path.GetTempPath(), "ldgamer-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDIR)
        Return strDIR
    End Function

    ''' <summary>Writes an AVI file whose main header gives the length in milliseconds and the size.</summary>
    Public Sub WriteAvi(ByVal strFLE As String, ByVal intMS As Integer, Optional ByVal intW As Integer = 320, Optional ByVal intH As Integer = 240)
        Using bw As New BinaryWriter(File.Create(strFLE))
            bw.Write(Encoding.ASCII.GetBytes("RIFF")) : bw.Write(4 + 12 + 8 + 56)
            bw.Write(Encoding.ASCII.GetBytes("AVI LIST")) : bw.Write(4 + 8 + 56)
            bw.Write(Encoding.ASCII.GetBytes("hdrlavih")) : bw.Write(56)
            For Each intVAL In New Integer() {1000, 0, 0, 0, intMS, 0, 1, 0, intW, intH, 0, 0, 0, 0}
                bw.Write(intVAL)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Writes a setting file in the editor's format: options, then "name@start" scenes, then
    ''' "scene@time@event" events.
    ''' </summary>
    Public Sub WriteSetting(ByVal strFLE As String, ByVal strMOV As String, ByVal strOPT As String, ByVal strSCN As String(), ByVal strEVT As String())
        Dim strBUF = "1" & vbTab & strMOV & vbTab & strOPT.Replace("@", vbTab) & vbCrLf
        For Each strROW In strSCN
            strBUF &= "2" & vbTab & strROW.Replace("@", vbTab) & vbTab & "0" & vbCrLf
        Next
        For Each strROW In strEVT
            strBUF &= "3" & vbTab & strROW.Replace("@", vbTab) & vbCrLf
        Next
        File.WriteAllText(strFLE, strBUF, Encoding.GetEncoding("Shift_JIS"))
    End Sub

    Private Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return New Control() {c}.Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) AllControls(x)))
    End Function

    ''' <summary>Runs act while, once it is open, the next dialog is answered: a file name, or Cancel for Nothing.</summary>
    Public Sub AnswerDialog(ByVal strFLE As String, ByVal act As Action)
        Dim tim As New Timer With {.Interval = 100}
        AddHandler tim.Tick, Sub()
                                 Dim dlg = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                 If dlg Is Nothing Then Exit Sub
                                 tim.Stop()
                                 Dim ctls = AllControls(dlg).ToList()
                                 If strFLE Is Nothing Then
                                     ctls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick()
                                 Else
                                     ctls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFLE
                                     ctls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                 End If
                             End Sub
        tim.Start()
        act()
        tim.Dispose()
    End Sub

    ''' <summary>Runs act and returns the text of each message box it shows, closing them as OK.</summary>
    Public Function Messages(ByVal act As Action) As List(Of String)
        Dim colMSG As New List(Of String)
        Dim tim As New Timer With {.Interval = 50}
        AddHandler tim.Tick, Sub()
                                 For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                     colMSG.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                     f.Close()
                                 Next
                             End Sub
        tim.Start()
        act()
        tim.Dispose()
        Return colMSG
    End Function

    Public Sub Pump(ByVal intMS As Integer)
        Dim sw = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While sw.ElapsedMilliseconds < intMS
    End Sub

    Private Const BF = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Public Function GetField(ByVal obj As Object, ByVal strNAM As String) As Object
        Return obj.GetType().GetField(strNAM, BF).GetValue(obj)
    End Function

    Public Function Invoke(ByVal obj As Object, ByVal strNAM As String, ParamArray objARG As Object()) As Object
        Return obj.GetType().GetMethod(strNAM, BF).Invoke(obj, objARG)
    End Function

    ''' <summary>Calls a private event handler of a form with empty event data.</summary>
    Public Sub Handle(ByVal obj As Object, ByVal strNAM As String)
        Invoke(obj, strNAM, obj, EventArgs.Empty)
    End Sub
End Module
