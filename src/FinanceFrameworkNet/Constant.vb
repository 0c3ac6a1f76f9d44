''' <summary>
''' Holds the framework version text and the default page-load timeout of 10 seconds.
''' </summary>
Module Constant
	Public Const Framework_Version As String = "1.0.0"

	Public Const READY_TIME As Integer = 10		'***タイムアウト時間
End Module
