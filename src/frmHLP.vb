''' <summary>
''' Shows help.htm from the folder in strパス in webHLP when the form loads.
''' </summary>
Public Class frmHLP

    Private Sub frmHLP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        webHLP.Navigate(strパス & "\help.htm")
    End Sub
End Class
