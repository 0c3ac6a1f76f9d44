''' <summary>
''' Drives the program's modal dialogs from a test: a Windows Forms timer runs on the test's thread
''' while a dialog's own message loop waits, and hands each open modal form to the answer.
''' </summary>
Friend Module Dialogs

    Public Sub WhileModal(ByVal action As Action, ByVal answer As Func(Of Form, Boolean))
        Dim objTimer As New Timer With {.Interval = 200}
        AddHandler objTimer.Tick, Sub()
                                      ' Stopped while an answer runs, so that its own clicks do not tick again.
                                      objTimer.Stop()
                                      For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          If objForm.Modal AndAlso answer(objForm) Then Exit For
                                      Next
                                      objTimer.Start()
                                  End Sub
        objTimer.Start()
        Try
            action()
        Finally
            objTimer.Dispose()
        End Try
    End Sub

    ''' <summary>Answers a MsgBox and returns its text, or Nothing for another form.</summary>
    Public Function CloseMessage(ByVal objForm As Form, Optional ByVal objAnswer As DialogResult = DialogResult.OK) As String
        If objForm.GetType().Name <> "MessageBoxForm" Then Return Nothing
        CloseMessage = CStr(objForm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(objForm))
        objForm.DialogResult = objAnswer
    End Function

    ''' <summary>Types a file name into a file dialog's open form and presses its save button.</summary>
    Public Function AnswerFileDialog(ByVal objDialog As FileDialog, ByVal objForm As Form, ByVal strFileName As String) As Boolean
        Dim objFlags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim objName As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", objFlags).GetValue(objDialog), ComboBox)
        If objName.FindForm() IsNot objForm Then Return False
        objName.Text = strFileName
        CType(GetType(FileDialog).GetField("openSaveButton", objFlags).GetValue(objDialog), Button).PerformClick()
        Return True
    End Function

    ''' <summary>Opens FormMain as the program does and waits until its first fetch is done.</summary>
    Public Function ShowMain() As FormMain
        Dim objMain As New FormMain
        objMain.Show()
        Do Until objMain.Timer.Enabled
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return objMain
    End Function

End Module

''' <summary>Keeps efvdata.dat beside the program as it was before each test.</summary>
Public MustInherit Class SettingsFileTest
    Implements IDisposable

    Protected ReadOnly mstrDataFile As String = IO.Path.Combine(gstrAppPath(), g_DataFile)
    Private ReadOnly mstrSaved As String = IO.File.ReadAllText(mstrDataFile)

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.WriteAllText(mstrDataFile, mstrSaved)
    End Sub
End Class
