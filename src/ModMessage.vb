''' <summary>
''' Holds the shared tooltip text, which says that file names can be dragged and dropped.
''' </summary>
Module ModMessage
	Public G_MSG_TOOLTIP As String = "ファイル名はドラッグ＆ドロップできます。"

End Module
