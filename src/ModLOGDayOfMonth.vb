''' <summary>
''' Appends timestamped messages to one log file per day of the month, in the startup folder, so
''' each file is reused every month. On the first message of a new date, DoNewLog reads the file's
''' first line. If that line is not today's date, the file is rewritten with the date as its header,
''' which drops the previous month's entries.
''' </summary>
Module ModLOGDayOfMonth
	''' <summary>
	''' Holds the date of the last header check; it starts empty, so the first message always
	''' triggers a check.
	''' </summary>
	Private Loc_FormerLogdate As String = ""

	Public Sub DoLog1_DayOfMonth(ByVal sMsg As String)
		Dim vToday, sTime, sLogMsg As String
		Dim vNow As System.DateTime
		Dim sIFullName As String

		vToday = Today.ToString("yyyy/MM/dd")

		''新たな日付となっていたら新しいログファイルへ移行
		If vToday <> Loc_FormerLogdate Then
			DoNewLog(vToday)
		End If

		sIFullName = DoRetFileName_DayOfMonth(vToday)

		vNow = System.DateTime.Now
		sTime = vNow.ToString("yyyy/MM/dd (ddd) HH:mm:ss")

		sLogMsg = sTime & ": " & sMsg

		''追記
		DoWrite1Msg_Add(sIFullName, sLogMsg)

	End Sub

	Private Sub DoNewLog(ByVal sToday As String)
		Dim vRet As Integer
		Dim sMsg As String
		Dim sFN As String

		If Loc_FormerLogdate = sToday Then
			Exit Sub
		Else
			Loc_FormerLogdate = sToday	'次回からは早期に終える
		End If

		sFN = DoRetFileName_DayOfMonth(sToday)

		'書かれている一行目を読んで、その日付が sToday と異なる時だけ新たに書く
		sMsg = ""
		vRet = DoRead1Msg(sFN, sMsg)

		If vRet = 1 Then
			If sToday <> sMsg Then
				DoWrite1Msg_New(sFN, sToday)
			End If
		Else
			DoWrite1Msg_New(sFN, sToday)
		End If

	End Sub

	''' <summary>
	''' Returns -1 when the file can't be opened (for example, before it exists), 0 when it is
	''' empty, and 1 with the first line placed in sMsg.
	''' </summary>
	Private Function DoRead1Msg(ByVal sIFullName As String, ByRef sMsg As String) As Integer
		Dim iRet As Integer = -1

		Try
			Dim sr As New IO.StreamReader(sIFullName, System.Text.Encoding.Default)

			iRet = 0

			If sr.Peek() >= 0 Then
				sMsg = sr.ReadLine()
				iRet = 1
			End If

			sr.Close()
		Catch ex As Exception
			'何もしない
		End Try

		Return iRet
	End Function

	Private Sub DoWrite1Msg_New(ByVal sOFullName As String, ByVal sMsg As String)
		'存在していれば上書き

		Dim sw As New IO.StreamWriter(sOFullName, False, System.Text.Encoding.GetEncoding("shift_jis"))
		sw.WriteLine(sMsg)
		sw.Close()
	End Sub

	Private Sub DoWrite1Msg_Add(ByVal sOFullName As String, ByVal sMsg As String)

		Dim sw As New IO.StreamWriter(sOFullName, True, System.Text.Encoding.GetEncoding("shift_jis"))
		sw.WriteLine(sMsg)
		sw.Close()
	End Sub

	Private Function DoRetFileName_DayOfMonth(ByVal sToday As String) As String
		Dim Ret As String

		' Takes the last two characters of the yyyy/MM/dd string, so a date ending in /07 maps to
		' 07.LOG.
		Ret = Application.StartupPath & "\" & sToday.Substring(sToday.Length - 2, 2) & ".LOG"

		Return Ret
	End Function

End Module
