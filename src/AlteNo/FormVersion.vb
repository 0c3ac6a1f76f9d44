' About dialog that fills two labels on load, one with this program's product version and one with
' the finance framework's version, and closes when OK is clicked.
Option Strict Off
Option Explicit On

Public Class FormVersion

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.Close()
    End Sub

    Private Sub FormVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objAppFileVersionInfo As System.Diagnostics.FileVersionInfo
        Dim objFFBasicService As FinanceFrameworkNet.BasicService

        ' The version is read from the executing assembly's file version resource, so it shows
        ' ProductVersion rather than the assembly version.
        objAppFileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        objFFBasicService = New FinanceFrameworkNet.BasicService

        Me.LabelVersion.Text = "AlteNo " & objAppFileVersionInfo.ProductVersion
        Me.LabelDLLVersion.Text = "Telroro Finance Framework " & objFFBasicService.FrameworkVersion
    End Sub
End Class
