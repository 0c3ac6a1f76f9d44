''' <summary>
''' A search dialog that queries a late-bound FinanceFrameworkNet.FinanceSearch object and lets the
''' user check the matching names to add. It shares all of its state with the caller through
''' gFormLinkSearch. Load sets booStatus to False and creates the search object, and each search
''' refills the list, leaving out codes already in strSelectedFinanceCode. OK writes the checked
''' codes and their count back, and sets booStatus to True. Cancel, or closing the window, leaves
''' booStatus False.
''' </summary>
Public Class FormSearch

    Private mobjFinanceSearch As Object
    Private mstrSearchFinanceCode() As String
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        Dim i As Long
        Dim lngCount As Long
        Dim booStatus As Boolean
        Dim lngFinance As Long

        ' An empty query clears the list without calling the search object.
        If TextBoxSearch.Text = "" Then
            CheckedListBox.Items.Clear()
            Exit Sub
        End If
        mobjFinanceSearch.SearchString = TextBoxSearch.Text
        mobjFinanceSearch.ResultGet()

        If mobjFinanceSearch.ResultStatus = True Then
            CheckedListBox.Items.Clear()
            ' The codes array is filled in step with the list, so list item k holds the code at
            ' index k. For example, with hits A, B and C where B is already selected, the list
            ' shows A and C, and the array holds A at 0 and C at 1.
            ReDim mstrSearchFinanceCode(mobjFinanceSearch.Hit)
            lngCount = 0
            For lngFinance = 0 To mobjFinanceSearch.Hit - 1
                booStatus = True
                ' This is a linear scan over the codes that are already selected, and any match
                ' skips the hit.
                For i = 0 To gFormLinkSearch.lngSelectedCount - 1
                    If gFormLinkSearch.strSelectedFinanceCode(i) = mobjFinanceSearch.FinanceCode(lngFinance) Then
                        booStatus = False
                        Exit For
                    End If
                Next
                If booStatus = True Then
                    CheckedListBox.Items.Add(mobjFinanceSearch.FinanceName(lngFinance))
                    mstrSearchFinanceCode(lngCount) = mobjFinanceSearch.FinanceCode(lngFinance)
                    lngCount = lngCount + 1
                End If
            Next
        Else
            MsgBox("検索できませんでした", vbExclamation)
            ButtonOk.Enabled = False
            Exit Sub
        End If

        ' OK is enabled only when at least one new item can be added.
        If CheckedListBox.Items.Count = 0 Then
            MsgBox("追加できる銘柄がありません", vbExclamation)
            ButtonOk.Enabled = False
        Else
            ButtonOk.Enabled = True
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        gFormLinkSearch.booStatus = False
        Me.Close()
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Dim i As Long
        Dim strFinanceCode() As String

        ' If nothing is checked, the dialog stays open and gFormLinkSearch is left unchanged.
        If CheckedListBox.CheckedItems.Count = 0 Then
            Exit Sub
        End If
        ReDim strFinanceCode(CheckedListBox.CheckedItems.Count - 1)
        For i = 0 To CheckedListBox.CheckedItems.Count - 1
            ' CheckedIndices are list positions, which map straight into the parallel codes array.
            strFinanceCode(i) = mstrSearchFinanceCode(CheckedListBox.CheckedIndices(i))
        Next
        gFormLinkSearch.lngSelectCount = CheckedListBox.CheckedItems.Count
        gFormLinkSearch.strFinanceCode = strFinanceCode
        gFormLinkSearch.booStatus = True
        Me.Close()
    End Sub

    Private Sub FormSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FormSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The dialog defaults to cancelled, so closing it without OK reports no selection.
        gFormLinkSearch.booStatus = False
        ButtonOk.Enabled = False
        mobjFinanceSearch = New FinanceFrameworkNet.FinanceSearch
    End Sub
End Class
