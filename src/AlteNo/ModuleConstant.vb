''' <summary>
''' Holds shared string constants: the data file name and the online help address.
''' </summary>
Module ModuleConstant
    Public Const g_DataFile As String = "efvdata.dat"          '庫情報データファイル
    Public Const g_OnlineHelpURL As String = "http://www.vendor.example/software.htm#financeviewer"
End Module
