<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives FrmMain as the program joins it: create, Show, fill the boxes, PerformClick.
''' </summary>
Public Class FrmMainTests
    Implements IDisposable

    ''' <summary>
    ''' Sources are written and results compared as Shift-JIS bytes, so the Japanese line checks
    ''' that encoding survives the round trip.
    ''' </summary>
    Private ReadOnly sjis As Encoding = Encoding.GetEncoding("shift_jis")
    ''' <summary>
    ''' xUnit builds a new instance per test, so each test gets its own random folder and its own
    ''' form.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly frm As New FrmMain

    ''' <summary>
    ''' Showing the form runs its load-time setup, which the first test reads back from the list
    ''' box.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(dir)
        frm.Show()
    End Sub

    ''' <summary>
    ''' The form is disposed before the folder is deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Calls the protected On* method by reflection, so drag and mouse events fire without real
    ''' input.
    ''' </summary>
    Private Sub Raise(ctl As Control, name As String, e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    ''' <summary>
    ''' Five lines, one empty, mixing case; "error" and "ERROR" differ, so the expected results show
    ''' matching is case-sensitive.
    ''' </summary>
    Private Function Source(name As String) As String
        Dim sFile As String = Path.Combine(dir, name)
        File.WriteAllBytes(sFile, sjis.GetBytes("error disk full" & vbCrLf & vbCrLf & "ERROR disk full" & vbCrLf &
                                               "warning disk" & vbCrLf & "エラー error disk" & vbCrLf))
        Return sFile
    End Function

    ''' <summary>
    ''' Both radio buttons are set, and unused filter boxes are cleared, so nothing from a previous
    ''' call leaks in; the list box is read right after the click.
    ''' </summary>
    Private Function Start(sFrom As String, bAND As Boolean, ParamArray filters() As String) As String()
        frm.txtFrom.Text = sFrom
        frm.optOR.Checked = Not bAND
        frm.optAND.Checked = bAND
        Dim boxes() As TextBox = {frm.txtFilter1, frm.txtFilter2, frm.txtFilter3, frm.txtFilter4, frm.txtFilter5}
        For i As Integer = 0 To 4
            boxes(i).Text = If(i < filters.Length, filters(i), "")
        Next
        frm.btnStart.PerformClick()
        Return frm.ListBox1.Items.Cast(Of String).ToArray()
    End Function

    ''' <summary>
    ''' Every line, the last included, must end with a newline, and the bytes must match exactly.
    ''' </summary>
    Private Sub AssertRes(sRes As String, ParamArray lines() As String)
        Assert.Equal(sjis.GetBytes(String.Concat(lines.Select(Function(l) l & Environment.NewLine))), File.ReadAllBytes(sRes))
    End Sub

    <Fact>
    Public Sub ShownWindowListsDateAndTimeWithANDChecked()
        Assert.Equal(Date.Today.ToString("yyyy/MM/dd"), frm.ListBox1.Items(0))
        Assert.Matches("^\d\d:\d\d:\d\d$", CStr(frm.ListBox1.Items(1)))
        Assert.True(frm.optAND.Checked)
        Assert.Equal(G_MSG_TOOLTIP, frm.txtToolTip.Text)
        Assert.False(frm.txtToolTip.Visible)
    End Sub

    <Fact>
    Public Sub StartANDKeepsLinesWithEveryFilterBesideFullPathSource()
        ' The blank middle filter is skipped; "ERROR disk full" fails "error", leaving two lines,
        ' and log.txt yields log_RES.txt beside it.
        Dim shown() As String = Start(Source("log.txt"), True, "error", "", "disk")

        Assert.Equal({"error disk full", "エラー error disk"}, shown)
        AssertRes(Path.Combine(dir, "log_RES.txt"), shown)
    End Sub

    <Fact>
    Public Sub StartORKeepsLinesWithAnyFilterAndReplacesOldResult()
        ' Four old lines must be replaced entirely, not merged.
        File.WriteAllText(Path.Combine(dir, "log_RES.txt"), "old" & vbCrLf & "old" & vbCrLf & "old" & vbCrLf & "old")

        Dim shown() As String = Start(Source("log.txt"), False, "warning", "ERROR")

        Assert.Equal({"ERROR disk full", "warning disk"}, shown)
        AssertRes(Path.Combine(dir, "log_RES.txt"), shown)
    End Sub

    <Fact>
    Public Sub StartWithBlankFiltersCopiesNonEmptyLinesToNameWithoutExtension()
        ' With no filters every line passes except the empty one; a name without extension just
        ' gets "_RES" appended.
        Start(Source("log"), True)

        AssertRes(Path.Combine(dir, "log_RES"), "error disk full", "ERROR disk full", "warning disk", "エラー error disk")
    End Sub

    <Fact>
    Public Sub StartOnBareNameUsesProgramFolder()
        ' The temp folder's random name gives a file name unlikely to clash in the program folder.
        Dim sName As String = Path.GetFileName(dir)
        Dim sFrom As String = Path.Combine(KSPMyAppDir(), sName & ".txt")
        Dim sRes As String = Path.Combine(KSPMyAppDir(), sName & "_RES.txt")
        File.Copy(Source("log.txt"), sFrom)
        Try
            Start(sName & ".txt", True, "warning")

            AssertRes(sRes, "warning disk")
        Finally
            File.Delete(sFrom)
            File.Delete(sRes)
        End Try
    End Sub

    <Fact>
    Public Sub StartOnMissingFileReportsItAndKeepsStartEnabled()
        Dim sTitle As String = ""
        ' The message box is modal, so Start blocks; this timer ticks inside the box's message
        ' loop, records its title and closes it.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot frm).ToArray()
                                        sTitle = f.Text
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        Start(Path.Combine(dir, "missing.txt"), True, "error")
        closer.Dispose()

        Assert.Equal(frm.Text, sTitle)
        Assert.True(frm.btnStart.Enabled)
    End Sub

    <Fact>
    Public Sub DropTakesAnExistingFileOnly()
        Dim sFile As String = Source("log.txt")
        Dim Drag = Function(data As IDataObject) New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)

        ' A file list gets the Copy effect and the dropped path fills the box.
        Dim e As DragEventArgs = Drag(New DataObject(DataFormats.FileDrop, {sFile}))
        Raise(frm.txtFrom, "OnDragEnter", e)
        Raise(frm.txtFrom, "OnDragDrop", e)
        Assert.Equal(DragDropEffects.Copy, e.Effect)
        Assert.Equal(sFile, frm.txtFrom.Text)

        ' A path that does not exist is ignored, leaving the earlier text.
        Raise(frm.txtFrom, "OnDragDrop", Drag(New DataObject(DataFormats.FileDrop, {sFile & ".missing"})))
        Assert.Equal(sFile, frm.txtFrom.Text)

        ' Plain text is refused with None.
        e = Drag(New DataObject(DataFormats.Text, "text"))
        Raise(frm.txtFrom, "OnDragEnter", e)
        Assert.Equal(DragDropEffects.None, e.Effect)
    End Sub

    <Fact>
    Public Sub MouseOverPathBoxShowsAndHidesToolTip()
        Raise(frm.txtFrom, "OnMouseEnter", EventArgs.Empty)
        Assert.True(frm.txtToolTip.Visible)
        Raise(frm.txtFrom, "OnMouseLeave", EventArgs.Empty)
        Assert.False(frm.txtToolTip.Visible)
    End Sub

    <Fact>
    Public Sub EndClosesTheForm()
        ' Clicking End disposes the form; the later Dispose call in cleanup still runs on it.
        frm.btnEnd.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub

End Class
