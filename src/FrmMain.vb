' Filters a Shift-JIS text file line by line and writes the kept lines to a sibling file whose
' name has "_RES" before the extension, also echoing each kept line into the list box. Pressing
' Start copies the form into the Loc_ fields through DoGetScreen, resolves both paths, then
' DoTextProc passes every line through DoCheckConv, DoConv and DoCheckOption. DoCheckOption tests
' up to five substring filters combined by AND or OR. The filter fields are shared state read by
' every check, so DoGetScreen must run before DoTextProc. When all five filters are blank, every
' non-empty line is copied.
Option Strict On
Imports System
Imports System.Text
Imports System.IO

'2012/12/13

Public Class FrmMain

    Dim encUni As Encoding = Encoding.GetEncoding("utf-16")
    Dim encSjis As Encoding = Encoding.GetEncoding("shift-jis")
    Dim Loc_FirstTime As Integer
    Dim Loc_SerialNo As Integer = 0
    Dim Loc_Filter1 As String = ""
    Dim Loc_Filter2 As String = ""
    Dim Loc_Filter3 As String = ""
    Dim Loc_Filter4 As String = ""
    Dim Loc_Filter5 As String = ""
    Dim Loc_sFrom As String = ""
    Dim Loc_sTo As String = ""
    Dim Loc_AND As Boolean = True
    Dim Loc_FILTER1RES As Boolean
    Dim Loc_FILTER2RES As Boolean
    Dim Loc_FILTER3RES As Boolean
    Dim Loc_FILTER4RES As Boolean
    Dim Loc_FILTER5RES As Boolean


    Private Function DoCheckOption(ByVal sINP As String) As Boolean

        If DoCheckAllOptBlank() Then
            'なにも指定されていない
            Return True
        End If

        ' Blank filters must not change the outcome. They are seeded with True under AND and with
        ' False under OR, and DoCheckOptionSUB hands that seed back unchanged for a blank filter.
        Dim aRES As Boolean

        '条件は?

        If Loc_AND Then

            'AND検索の場合

            Loc_FILTER1RES = True
            Loc_FILTER2RES = True
            Loc_FILTER3RES = True
            Loc_FILTER4RES = True
            Loc_FILTER5RES = True

        Else

            'OR検索の場合

            Loc_FILTER1RES = False
            Loc_FILTER2RES = False
            Loc_FILTER3RES = False
            Loc_FILTER4RES = False
            Loc_FILTER5RES = False

        End If

        'まずは個別にチェック

        Loc_FILTER1RES = DoCheckOptionSUB(sINP, Loc_Filter1, Loc_FILTER1RES)
        ' Example under AND with filters "ERR" and "" for the line "ERR 42": filter 1 finds "ERR"
        ' and gives True, and the blank ones keep True, so the line is kept. Under OR with "ERR"
        ' and "WARN" for "INFO", every result is False and the line is dropped.
        Loc_FILTER2RES = DoCheckOptionSUB(sINP, Loc_Filter2, Loc_FILTER2RES)
        Loc_FILTER3RES = DoCheckOptionSUB(sINP, Loc_Filter3, Loc_FILTER3RES)
        Loc_FILTER4RES = DoCheckOptionSUB(sINP, Loc_Filter4, Loc_FILTER4RES)
        Loc_FILTER5RES = DoCheckOptionSUB(sINP, Loc_Filter5, Loc_FILTER5RES)

        'OK
        If Loc_AND Then

            'AND検索の場合

            aRES = Loc_FILTER1RES And _
                   Loc_FILTER2RES And _
                   Loc_FILTER3RES And _
                   Loc_FILTER4RES And _
                   Loc_FILTER5RES

        Else

            'OR検索の場合

            aRES = Loc_FILTER1RES Or _
                   Loc_FILTER2RES Or _
                   Loc_FILTER3RES Or _
                   Loc_FILTER4RES Or _
                   Loc_FILTER5RES

        End If

        Return aRES

    End Function
        '
    Private Function DoCheckOptionSUB(ByVal sINP As String, _
                                      ByVal sFILTER As String, _
                                      ByVal bDEF As Boolean) As Boolean

        ' A blank filter returns the caller's default, which keeps it neutral in the AND or OR
        ' combination.
        Dim aRES As Boolean = bDEF

        If sFILTER.Length > 0 Then

            aRES = True

            ' A non-blank filter passes only when its text occurs somewhere in the line, compared
            ' case-sensitively.
            If sINP.IndexOf(sFILTER) < 0 Then

                aRES = False

            End If

        End If

        Return aRES

    End Function

    '
    Private Function DoCheckAllOptBlank() As Boolean

        ' DoGetScreen trims the values, so a box holding only spaces counts as blank.
        If Loc_Filter1 <> "" Then Return False
        If Loc_Filter2 <> "" Then Return False
        If Loc_Filter3 <> "" Then Return False
        If Loc_Filter4 <> "" Then Return False
        If Loc_Filter5 <> "" Then Return False

        Return True
    End Function

    '
    Private Function DoCheckConv(ByRef s1Line As String) As String


        'はじめに誘導して作業
        Dim aStr As String = ""

        'Nullのときは、そのままで
        If s1Line.Length < 1 Then
            ' An empty line yields "", which DoTextProc treats as "drop", so blank lines never
            ' reach the output file.
            Return aStr
        End If

        aStr = DoConv(s1Line)

        Return aStr

    End Function

    Private Function DoConv(ByVal sINP As String) As String

        ' This shortcut skips filtering entirely when no filter text was entered.
        If DoCheckAllOptBlank() Then
            Return sINP
        End If

        Dim aRES As Boolean

        Dim aOUT As String = ""

        'すべてのFILTERにも該当した場合
        aRES = DoCheckOption(sINP)

        '指定された文字が含まれていた
        If aRES Then
            ' A line that fails the filters stays "", which is the same signal DoTextProc uses to
            ' skip writing it.
            aOUT = sINP
        End If

        Return aOUT

    End Function

    ''' <summary>
    ''' コンバート
    ''' </summary>
    ''' <param name="sTO"></param>
    ''' <param name="sFROM"></param>
    ''' <remarks></remarks>
    Private Sub DoTextProc(ByVal sTO As String, ByVal sFROM As String)

        Dim b1Line As String
        Dim s1Line As String

        '出力先のエンコードを指定する （utf-8/unicode/shift-jis/utf-2/utf-7 etc...）
        '　変換元とは別のエンコードを、第1引数に渡す
        Dim bAPPEND As Boolean = False

        '追記→True   上書き→False
        bAPPEND = False

        ' Clearing the list here also removes the date and time shown at start-up, so the list
        ' holds only this run's kept lines.
        DoClearListbox()

        '読込と書込を行う
        Using sr As New StreamReader(sFROM, encSjis)

            '確認
            Using sw As New StreamWriter(sTO, bAPPEND, encSjis)

                '終端まで繰り返す
                While (sr.Peek() > -1)
                    '一行読み出し
                    s1Line = sr.ReadLine()

                    '加工する

                    b1Line = DoCheckConv(s1Line)

                    ' Because "" means "filtered out", an input line is written only when it is
                    ' non-empty and passes the filters.
                    If b1Line <> "" Then
                        '書き込み
                        sw.WriteLine(b1Line)
                        DoAddListBox(b1Line)
                    End If

                End While


                'ファイルを閉じる
                sr.Close()
                '更新を閉じる
                sw.Close()
            End Using
        End Using

    End Sub


    ''' <summary>
    ''' 画面初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoInitScreen()

        txtToolTip.Text = G_MSG_TOOLTIP
        optAND.Checked = Loc_AND

        'クリア
        DoInitListbox()
        ' The start-up list shows the current date and time as two entries.
        Dim aDT As DateTime = DateTime.Now
        'メッセージ表示
        DoAddListBox(aDT.ToString("yyyy/MM/dd"))
        'メッセージ表示
        DoAddListBox(aDT.ToString("HH:mm:ss"))

    End Sub

    ''' <summary>
    ''' The function returns 0 when both paths are present and a negative value otherwise, after the
    ''' message and focus change. btnStart_Click stops on any negative result.
    ''' </summary>
    Private Function DoGetScreen() As Integer

        Loc_AND = optAND.Checked

        Loc_sFrom = txtFrom.Text.Trim
        ' The output name is derived from the input name, for example "C:\data\log.txt" becomes
        ' "C:\data\log_RES.txt".
        Loc_sTo = DoMakeFullPathDES(Loc_sFrom)

        Loc_Filter1 = txtFilter1.Text.Trim
        Loc_Filter2 = txtFilter2.Text.Trim
        Loc_Filter3 = txtFilter3.Text.Trim
        Loc_Filter4 = txtFilter4.Text.Trim
        Loc_Filter5 = txtFilter5.Text.Trim


        If Loc_sFrom.Length < 1 Or Loc_sTo.Length < 1 Then

            MsgBox("テキストファイルを指定してください。", , Me.Text)

            If Loc_sFrom.Length < 1 Then

                txtFrom.Focus()
                Return -1

            ElseIf Loc_sTo.Length < 1 Then


                txtFrom.Focus()
                Return -1

            End If

            Return -9

        End If

        Return 0

    End Function
    Private Sub txtFrom_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFrom.DragDrop

        ' Only the first dropped item is used. The text box is replaced only when that item is an
        ' existing file, so a dropped folder is ignored.
        Dim uris() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        If File.Exists(uris(0)) Then

            txtFrom.Text = uris(0)
        End If

    End Sub

    Private Sub txtFrom_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFrom.DragEnter

        ' This sets the cursor effect. Only file drops show the copy effect, which allows DragDrop
        ' to fire.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' ファイルがドラッグされている場合

            ' ドラッグされたデータ形式を調べ、ファイルのときはコピーとする
            e.Effect = DragDropEffects.Copy
        Else
            ' ファイル以外は受け付けない
            e.Effect = DragDropEffects.None
        End If

    End Sub
    '
    Private Sub txtFrom_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFrom.MouseEnter
        ' The tooltip text box is shown only while the pointer is over the source path box.
        txtToolTip.Visible = True
    End Sub

    Private Sub txtFrom_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFrom.MouseLeave
        txtToolTip.Visible = False
    End Sub

    Private Sub FrmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Load sets this flag to 1, and the first activation clears it. Later activations leave
        ' early.
        If Loc_FirstTime = 0 Then
            Exit Sub
        End If

        Loc_FirstTime = 0

    End Sub

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Loc_FirstTime = 1

        KSPSetCurrentDirToMyAppDir()
        KSPCenterForm(Me)
        DoInitScreen()

    End Sub
    '
    Private Sub btnRefFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefFrom.Click

        txtFrom.Text = DoReadTXTFile()

    End Sub
    '
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click

        'ドラッグ・ドロップの場合はフルパス名で来るがファイル参照ボタンからの場合は
        'ファイル名のみで来るため必要に応じてフルパス名化する。
        Try
            ' Validation failures already showed a message, so nothing more is done here.
            If DoGetScreen() < 0 Then
                Exit Sub
            End If

            ' The work runs on the UI thread. A path that cannot be read or written is reported, and
            ' the button is re-enabled after both files are closed.
            btnStart.Enabled = False
            'フルパス化
            Loc_sFrom = DoMakeFullPath(Loc_sFrom)
            Loc_sTo = DoMakeFullPath(Loc_sTo)

            DoTextProc(Loc_sTo, Loc_sFrom)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        Finally
            btnStart.Enabled = True
        End Try

    End Sub
    '
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub

    Private Function DoMakeFullPath(ByVal sFile As String) As String

        Dim sFullPath As String = ""

        ' Names shorter than five characters are returned unchanged. This also keeps the
        ' Substring(1, 1) call below from running on a one-character string.
        If sFile.Length < 5 Then
            Return sFile
        End If

        'C:\***** と \***** + :で判別する（/***** もフルパス）
        If sFile.Substring(1, 1) = ":" Or sFile.StartsWith("/") Then
            Return sFile
        End If

        sFullPath = KSPMyAppDir() & "\" & sFile
        Return sFullPath

    End Function

    Private Function DoMakeFullPathDES(ByVal sSrcFile As String) As String

        Dim aRES As String
        Dim sDir As String = ""
        Dim sFNONLY As String = ""
        Dim sEXT As String = ""

        If sSrcFile.Length < 1 Then
            Return ""
        End If

        sDir = Path.GetDirectoryName(sSrcFile)
        sFNONLY = Path.GetFileNameWithoutExtension(sSrcFile)
        sEXT = Path.GetExtension(sSrcFile)

        aRES = sDir & "\" & sFNONLY & "_RES" & sEXT

        Return aRES


    End Function
    '
    Private Sub DoInitListbox()
        ' The horizontal scrollbar lets long output lines be read in full.
        ListBox1.HorizontalScrollbar = True
        DoClearListbox()

    End Sub
    '
    Private Sub DoClearListbox()
        ListBox1.Items.Clear()
    End Sub
    '
    Private Sub DoAddListBox(ByVal sMsg As String)
        ListBox1.Items.Add(sMsg)

    End Sub

End Class
