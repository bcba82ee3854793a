''' <summary>
''' Shared helpers for centring a form on the working area, testing whether a file exists, and
''' reading or setting the process working directory.
''' </summary>
Module ModMain
	Public G_DEBUG0 As Integer = 0

	Public Sub KSPCenterForm(ByRef Fm As Form)
		Dim iScreen_x As Integer
		Dim iScreen_y As Integer
		Dim iForm_x As Integer
		Dim iForm_y As Integer

		iScreen_x = SystemInformation.WorkingArea.Width
		iScreen_y = SystemInformation.WorkingArea.Height

		' Uses integer division; a working area 1920 wide and a form 800 wide give x = 560.
		iForm_x = (iScreen_x - Fm.Width) \ 2
		iForm_y = (iScreen_y - Fm.Height) \ 2

		Fm.Location = New Point(iForm_x, iForm_y)
	End Sub

	''' <summary>
	''' Returns 0 when the file exists, -1 when it does not, and -2 when the check throws.
	''' </summary>
	Public Function KSPFileIsExist(ByVal sFullPath As String) As Integer
		Dim iRet As Integer = 0

		Try
			If IO.File.Exists(sFullPath) Then
			Else
				iRet = -1
			End If
		Catch ex As Exception
			iRet = -2
		End Try

		KSPFileIsExist = iRet

	End Function

	Public Function KSPGetCurrentDir() As String
		Dim sRet As String

		sRet = IO.Directory.GetCurrentDirectory

		KSPGetCurrentDir = sRet

	End Function

	Public Sub KSPSetCurrentDirToMyAppDir()
		KSpSetCurrentDir(KSPMyAppDir)
	End Sub

	Public Sub KSpSetCurrentDir(ByVal sDir As String)
		Environment.CurrentDirectory = sDir
		IO.Directory.SetCurrentDirectory(sDir)
	End Sub

	Public Function KSPMyAppDir() As String
		Return My.Application.Info.DirectoryPath
	End Function

End Module
