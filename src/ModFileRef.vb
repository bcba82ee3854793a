''' <summary>
''' Lets the user choose a text file to read or a path to save through the standard file dialogs,
''' and returns the chosen full path or an empty string. DoReadTXTFile and DoSaveTXTFile open the
''' dialog in the application folder with the shared filter and default extension, and call
''' DoShowOpenDialog or DoShowSaveDialog to show it. They then set the process working directory
''' back to the value saved before the dialog opened. The read path also checks that the file
''' exists, and shows an error box if it does not.
''' </summary>
Module ModFileRef
	Private Const C_FILEEXT = ".TXT"
	''' <summary>
	''' The filter string holds display-text and pattern pairs, so it has two entries; FilterIndex 2
	''' in both dialogs selects the second entry, the TXT pattern.
	''' </summary>
	Private Const C_FILTER = "全て|*.*|TXTファイル(*.TXT)|*.TXT"

	Public Function DoReadTXTFile() As String
		Dim Ret As String = ""

		Dim vSaveCurRoot As String
		Dim vDefaultRoot As String
		Dim sOpenPath As String
		Dim sDefaultFileName As String
		Dim sExt As String
		Dim sFilter As String

		Dim Sv As String
		Dim vRet As Integer

		'-------------------------------------------------

		vSaveCurRoot = IO.Directory.GetCurrentDirectory
		vDefaultRoot = KSPMyAppDir()

		sDefaultFileName = ""

		sExt = C_FILEEXT
		sFilter = C_FILTER


		sOpenPath = DoShowOpenDialog(vDefaultRoot, sDefaultFileName, sExt, sFilter)

		' The dialog can change the process working directory, so the value captured before the
		' dialog opened is put back here.
		Environment.CurrentDirectory = vSaveCurRoot

		' An empty path means the user cancelled, so the caller gets an empty string.
		If sOpenPath.Length < 1 Then
			Return Ret
		End If

		'存在する？

		vRet = KSPFileIsExist(sOpenPath)
		' KSPFileIsExist returns 0 only when the file exists; -1 (absent) and -2 (the check threw)
		' both lead to the error box and an empty result.
		If vRet = 0 Then
		Else
			Sv = "ファイルがありません。(" & sOpenPath & ")"
			MsgBox(Sv, MsgBoxStyle.Critical, "TEXTファイルの読込")
			Return Ret
		End If

		Ret = sOpenPath

		Return Ret
	End Function

	Public Function DoSaveTXTFile() As String
		Dim Ret As String = ""

		Dim vSaveCurRoot As String
		Dim vDefaultRoot, sSavePath, sDefaultFileName, sExt, sFilter As String

		'-------------------------------------------------

		vSaveCurRoot = IO.Directory.GetCurrentDirectory
		vDefaultRoot = KSPMyAppDir()

		sDefaultFileName = ""

		sExt = C_FILEEXT
		sFilter = C_FILTER

		sSavePath = DoShowSaveDialog(vDefaultRoot, sDefaultFileName, sExt, sFilter)

		Environment.CurrentDirectory = vSaveCurRoot


		If sSavePath.Length < 1 Then
			Return Ret
		Else
			Ret = sSavePath
		End If

		Return Ret
	End Function

	Public Function DoShowOpenDialog(ByVal sDefaultDir As String, _
												ByVal sDefaultFileName As String, _
												ByVal SExtName As String, _
												ByVal sDefaultFilter As String) As String

		Dim sRet As String = ""
		Dim sSaveCurrentDir As String
		Dim OpenFileDg As OpenFileDialog

		sSaveCurrentDir = KSPGetCurrentDir()

		OpenFileDg = New OpenFileDialog

		' With an empty default name, the dialog starts with just the extension, ".TXT", in the
		' name box.
		OpenFileDg.FileName = sDefaultFileName & SExtName	'ダイアログに表示する既定のファイル名を指定
		OpenFileDg.InitialDirectory = sDefaultDir			'ダイアログの初期表示ディレクトリを指定
		OpenFileDg.Filter = sDefaultFilter					'ファイルの種類を制限
		OpenFileDg.FilterIndex = 2							'２番目のファイルの種類
		OpenFileDg.Title = "開くファイルを選択してください"	'ダイアログのタイトルを指定

		OpenFileDg.RestoreDirectory = True					'前回開いていたディレクトリを復元
		OpenFileDg.CheckFileExists = True					'存在しないファイルの名前を指定すると警告表示
		OpenFileDg.CheckPathExists = True					'存在しないパスを指定した場合に警告表示

		KSpSetCurrentDir(sSaveCurrentDir)

		If OpenFileDg.ShowDialog() = DialogResult.OK Then
			sRet = OpenFileDg.FileName
		Else
			sRet = ""
		End If

		Return sRet
	End Function


	Public Function DoShowSaveDialog(ByVal sDefaultDir As String, _
													ByVal sDefaultFileName As String, _
													ByVal SExtName As String, _
													ByVal sDefaultFilter As String) As String
		Dim sRet As String = ""
		Dim SaveFileDg As SaveFileDialog
		Dim vSaveCurRoot As String

		vSaveCurRoot = KSPGetCurrentDir()

		SaveFileDg = New SaveFileDialog

		SaveFileDg.FileName = sDefaultFileName & SExtName
		SaveFileDg.InitialDirectory = sDefaultDir
		SaveFileDg.Filter = sDefaultFilter
		SaveFileDg.FilterIndex = 2
		SaveFileDg.Title = "保存先のファイルを選択してください"

		SaveFileDg.RestoreDirectory = True
		SaveFileDg.OverwritePrompt = True
		SaveFileDg.CheckPathExists = True

		If SaveFileDg.ShowDialog() = DialogResult.OK Then
			sRet = SaveFileDg.FileName
		Else
			sRet = ""
		End If

		' This restores the directory captured before the dialog was created, after the dialog has
		' closed.
		KSpSetCurrentDir(vSaveCurRoot)

		Return sRet
	End Function

End Module
