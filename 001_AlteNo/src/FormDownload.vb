Option Explicit On

Imports System.Windows.Forms

Partial Public Class FormDownload

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Wired here, not by Handles; adding a Handles clause as well would run the handler twice
        ' per click.
        AddHandler ButtonOk.Click, AddressOf ButtonOk_Click
    End Sub

    Private Sub FormDownload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both pickers start at today, so the range is one day until changed.
        DateTimePickerFrom.Value = DateString
        DateTimePickerTo.Value = DateString

        CheckBox1.Checked = gFormLinkDownload.booCheckBox1
        CheckBox2.Checked = gFormLinkDownload.booCheckBox2
        CheckBox3.Checked = gFormLinkDownload.booCheckBox3
        CheckBox4.Checked = gFormLinkDownload.booCheckBox4
        CheckBox5.Checked = gFormLinkDownload.booCheckBox5
        CheckBox6.Checked = gFormLinkDownload.booCheckBox6

        CheckBoxHead.Checked = gFormLinkDownload.booCheckBoxHead

        ' Clears the designer placeholder text.
        LabelWaitMsg.Text = ""

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        ' フォーム終了
        Me.Close()

    End Sub

End Class
