''' <summary>
''' Tests FormDownload by opening it the way the OpenDownload summary describes and pressing OK.
''' WhileModal answers whichever modal form follows: the save dialog on success or a MsgBox on
''' failure. Each test then checks the written file or message, along with the shared
''' gFormLinkDownload structure and whether the form closed.
''' </summary>
Public Class FormDownloadTests

    ''' <summary>Opens FormDownload for a code as FormMain does, with the range of the test.</summary>
    Private Function OpenDownload(ByVal strCode As String) As FormDownload
        Dim objDownload As New FormDownload
        ' Cleared first, so a True afterwards can only come from this download.
        gFormLinkDownload.booStatus = False
        ' The code reaches the form through the shared structure rather than a parameter, so it is
        ' set before Show.
        gFormLinkDownload.strFinanceCode = strCode
        objDownload.Show()
        ' QuoteSite keeps days from the From date to the To date, both included, so the rows run
        ' from 2008/06/12 to 2008/09/12.
        objDownload.DateTimePickerFrom.Value = #6/12/2008#
        objDownload.DateTimePickerTo.Value = #9/12/2008#
        Return objDownload
    End Function

    <Fact>
    Public Sub DownloadWritesTheTickedColumnsOfEveryRowInTheRange()
        Dim objDownload As FormDownload = OpenDownload("7203.T")
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".csv")
        Dim strLine() As String

        objDownload.CheckBox1.Checked = True
        objDownload.CheckBox2.Checked = False
        objDownload.CheckBox3.Checked = False
        objDownload.CheckBox4.Checked = True
        objDownload.CheckBox5.Checked = True
        objDownload.CheckBox6.Checked = False
        objDownload.CheckBoxHead.Checked = True
        ' AnswerFileDialog returns False for any form other than the save dialog, so the timer
        ' keeps polling until that dialog opens and is given the temp path.
        WhileModal(AddressOf objDownload.ButtonOk.PerformClick, Function(objForm) AnswerFileDialog(objDownload.SaveFileDialog, objForm, strFile))

        strLine = IO.File.ReadAllLines(strFile)
        IO.File.Delete(strFile)
        ' 67 days, over two pages of the site.
        Assert.Equal(68, strLine.Length)
        Assert.Equal({"日付,始値,終値,出来高", "2008/09/12,4710,4730,5400000", "2008/06/12,4220,4220,3800000"}, {strLine(0), strLine(1), strLine(67)})
        Assert.True(gFormLinkDownload.booStatus)
        Assert.True(objDownload.IsDisposed)
        Assert.Equal({True, False, False, True, True, False, True}, {gFormLinkDownload.booCheckBox1, gFormLinkDownload.booCheckBox2, gFormLinkDownload.booCheckBox3, gFormLinkDownload.booCheckBox4, gFormLinkDownload.booCheckBox5, gFormLinkDownload.booCheckBox6, gFormLinkDownload.booCheckBoxHead})
    End Sub

    <Fact>
    Public Sub DownloadOfAnUnknownCodeShowsTheMessageAndStaysOpen()
        ' QuoteSite has no such code, so the fetch fails.
        Dim objDownload As FormDownload = OpenDownload("0000.T")
        Dim strMessage As String = Nothing

        WhileModal(AddressOf objDownload.ButtonOk.PerformClick, Function(objForm)
                                                                     strMessage = CloseMessage(objForm)
                                                                     Return strMessage IsNot Nothing
                                                                 End Function)

        Assert.Equal("コード0000.T" & vbCrLf & "ダウンロードできませんでした", strMessage)
        ' On failure booStatus stays False and the form stays open, which is why the test closes
        ' it itself.
        Assert.False(gFormLinkDownload.booStatus)
        Assert.True(objDownload.Visible)
        objDownload.Close()
    End Sub

End Class
