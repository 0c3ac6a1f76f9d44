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

    ''' <summary>
    ''' Restores the checkbox choices that ButtonOk_Click stores in gFormLinkDownload after a save,
    ''' so a cancelled or failed download brings back whatever was chosen before.
    ''' </summary>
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

    ''' <summary>
    ''' Builds the request from the pickers and radio buttons and fetches it. It then asks for a
    ''' file name, writes the CSV and closes the form. Each Exit Sub leaves the form open and
    ''' gFormLinkDownload unchanged.
    ''' </summary>
    Private Sub ButtonOk_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objTimeList As New FinanceFrameworkNet.TimeList
        Dim objWriter As System.IO.StreamWriter
        Dim A As Integer
        Dim B As Integer
        Dim strLine As String

        ' 列は始値、高値、安値、終値、出来高、調整後終値の順
        Dim objCheckBox() As CheckBox = {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6}
        Dim decValue()() As Decimal

        objTimeList.FinanceCode = gFormLinkDownload.strFinanceCode
        objTimeList.FromDate = DateTimePickerFrom.Value
        objTimeList.ToDate = DateTimePickerTo.Value
        ' If neither RadioButtonW nor RadioButtonM is checked, Unit falls back to "d".
        If RadioButtonW.Checked Then
            objTimeList.Unit = "w"
        ElseIf RadioButtonM.Checked Then
            objTimeList.Unit = "m"
        Else
            objTimeList.Unit = "d"
        End If

        ' データ取得
        LabelWaitMsg.Text = "データ取得中..."
        Me.Cursor = Cursors.WaitCursor
        ' Repaints now so the wait text and cursor show before ReportGet runs on the UI thread.
        Me.Refresh()
        objTimeList.ReportGet()
        Me.Cursor = Cursors.Default
        LabelWaitMsg.Text = ""

        ' A page without rows, such as for an unknown code, is a failure too, and no file is written.
        If objTimeList.ResultStatus = False Or objTimeList.ListCount = 0 Then
            MsgBox("コード" & gFormLinkDownload.strFinanceCode & vbCrLf & "ダウンロードできませんでした", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' ファイル保存
        SaveFileDialog.Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        ' Cancelling here discards the fetched data, and pressing OK again fetches it anew.
        If SaveFileDialog.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        ' Rows follow the objCheckBox order, so decValue(B)(A) is the value for checkbox B on date
        ' A. Reordering either array shifts values under the wrong header.
        decValue = New Decimal()() {objTimeList.HajimeNe, objTimeList.TakaNe, objTimeList.YasuNe, objTimeList.OwariNe, objTimeList.Dekidaka, objTimeList.TyoseiOwariNe}
        ' False overwrites an existing file. Encoding.Default writes the Japanese header in the
        ' system code page.
        objWriter = New System.IO.StreamWriter(SaveFileDialog.FileName, False, System.Text.Encoding.Default)

        ' ヘッダー
        If CheckBoxHead.Checked Then
            strLine = "日付"
            ' With CheckBox1 and CheckBox4 checked, the header is 日付 followed by those two boxes'
            ' Text, comma-separated.
            For B = 0 To objCheckBox.Length - 1
                If objCheckBox(B).Checked Then strLine = strLine & "," & objCheckBox(B).Text
            Next
            objWriter.WriteLine(strLine)
        End If

        ' 新しい日付から順に1行ずつ書き出す
        For A = 0 To objTimeList.ListCount - 1
            ' Each row is the date plus one value per checked box, in header order, so header and
            ' rows always have equal column counts. If no box is checked, only dates are written.
            strLine = Format(objTimeList.ListDate(A), "yyyy/MM/dd")
            For B = 0 To objCheckBox.Length - 1
                If objCheckBox(B).Checked Then strLine = strLine & "," & decValue(B)(A)
            Next
            objWriter.WriteLine(strLine)
        Next
        objWriter.Close()

        ' 選択した項目は efvdata.dat に保存される
        gFormLinkDownload.booCheckBox1 = CheckBox1.Checked
        gFormLinkDownload.booCheckBox2 = CheckBox2.Checked
        gFormLinkDownload.booCheckBox3 = CheckBox3.Checked
        gFormLinkDownload.booCheckBox4 = CheckBox4.Checked
        gFormLinkDownload.booCheckBox5 = CheckBox5.Checked
        gFormLinkDownload.booCheckBox6 = CheckBox6.Checked
        gFormLinkDownload.booCheckBoxHead = CheckBoxHead.Checked
        ' Reached only after the file is written and closed.
        gFormLinkDownload.booStatus = True

        ' フォーム終了
        Me.Close()

    End Sub

    ''' <summary>
    ''' Leaves booStatus and the stored choices as they were.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        ' フォーム終了
        Me.Close()

    End Sub

End Class
