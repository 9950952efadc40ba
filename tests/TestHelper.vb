<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Steps the tests share: a settings folder that each test fills itself, the main window opened as the
''' program opens it (its default instance), modal windows answered while they are open, and the log of
''' the stand-ins in stubs/ (on PATH through the README's test command).
''' </summary>
Friend Module TestHelper

    Friend ReadOnly AppFolder As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
    Friend ReadOnly SettingFolder As String = Path.Combine(AppFolder, "Setting")
    Friend ReadOnly StubsFolder As String = Path.GetFullPath(Path.Combine(AppFolder, "..", "..", "..", "..", "stubs"))
    Friend ReadOnly VncViewer As String = Path.Combine(StubsFolder, "vncviewer.exe")
    Friend ReadOnly StubsLog As String = Path.Combine(Path.GetTempPath(), "lorveLor-tests-stubs.log")

    ''' <summary>An empty settings folder and stand-ins' log.</summary>
    Friend Sub NewSettings()
        If Directory.Exists(SettingFolder) Then Directory.Delete(SettingFolder, True)
        Directory.CreateDirectory(SettingFolder)
        File.Delete(StubsLog)
        Environment.SetEnvironmentVariable("STUBS_LOG", StubsLog)
    End Sub

    ''' <summary>A host file with every key, as the program writes it (the password in Base64).</summary>
    Friend Sub WriteHost(strName As String, strPlace As String, strHost As String, strIp As String,
                         Optional bolVNC As Boolean = False, Optional strUser As String = "",
                         Optional intW As Integer = 0, Optional intH As Integer = 0,
                         Optional intFore As Integer = 0, Optional intBack As Integer = &HFFFFFF,
                         Optional strPasswordBase64 As String = "")
        File.WriteAllLines(HostFile(strName), {
            "PLACE_NAME_@:@_:" & strPlace, "HOST_NAME_@:@_:" & strHost, "VNC_@:@_:" & bolVNC,
            "IPADDRESS_@:@_:" & strIp, "USER_@:@_:" & strUser,
            "SCREEN_W_@:@_:" & intW, "SCREEN_H_@:@_:" & intH,
            "COLOR_FORE_@:@_:" & intFore, "COLOR_BACK_@:@_:" & intBack,
            "PASSWORD_@:@_:" & strPasswordBase64})
    End Sub

    Friend Function HostFile(strName As String) As String
        Return Path.Combine(SettingFolder, "ServerHostInfo_" & strName & ".txt")
    End Function

    Friend Function HostFiles() As String()
        Return Directory.GetFiles(SettingFolder, "ServerHostInfo*.txt")
    End Function

    ''' <summary>The main window, shown and painted with its list loaded.</summary>
    Friend Function OpenMain() As frmMain
        Dim frm As frmMain = Global.lorveLor.My.MyProject.Forms.frmMain
        frm.Show()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
        Return frm
    End Function

    ''' <summary>
    ''' Runs the action, handing each modal window that opens meanwhile to answer.
    ''' Returns the message (or the caption) of each, joined by "|".
    ''' </summary>
    Friend Function AnswerModal(action As Action, answer As Action(Of Form)) As String
        Dim lstShown As New List(Of String)
        Dim lstAnswered As New List(Of Form)
        Using objTimer As New Timer With {.Interval = 50}
            AddHandler objTimer.Tick,
                Sub()
                    Dim frmModal As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso Not lstAnswered.Contains(f))
                    If frmModal Is Nothing Then Exit Sub
                    lstAnswered.Add(frmModal)
                    Dim objMessage = frmModal.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    lstShown.Add(If(objMessage Is Nothing, frmModal.Text, CStr(objMessage.GetValue(frmModal))))
                    answer(frmModal)
                End Sub
            objTimer.Start()
            action()
        End Using
        Return String.Join("|", lstShown)
    End Function

    Friend Function AnswerMessage(action As Action, Optional result As DialogResult = DialogResult.OK) As String
        Return AnswerModal(action, Sub(frm) frm.DialogResult = result)
    End Function

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On... method.</summary>
    Friend Sub Raise(ctl As Control, strOnEvent As String, e As EventArgs)
        ctl.GetType.GetMethod(strOnEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(ctl, {e})
    End Sub

    Friend Sub Drop(frm As frmMain, ParamArray strPaths As String())
        Raise(frm.txtVNC, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, strPaths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Friend Function Column(frm As frmMain, strHeader As String) As Integer
        Return frm.objGrid.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.HeaderText = strHeader).Index
    End Function

    Friend Function Cell(frm As frmMain, intRow As Integer, strHeader As String) As String
        Return Convert.ToString(frm.objGrid(Column(frm, strHeader), intRow).Value)
    End Function

    ''' <summary>Each row's "Place/HostName", in grid order.</summary>
    Friend Function Rows(frm As frmMain) As String
        Return String.Join(",", Enumerable.Range(0, frm.objGrid.RowCount).Select(Function(i) Cell(frm, i, "Place") & "/" & Cell(frm, i, "HostName")))
    End Function

    ''' <summary>Double-clicks a cell of the grid, as a user does.</summary>
    Friend Sub DoubleClickCell(frm As frmMain, intRow As Integer, strHeader As String)
        frm.objGrid.CurrentCell = frm.objGrid(Column(frm, strHeader), intRow)
        Raise(frm.objGrid, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>The stand-ins' log, waited for until it has intLines lines (they run on their own).</summary>
    Friend Function StubLines(intLines As Integer) As String()
        Dim dtEnd As DateTime = Now.AddSeconds(5)
        Do
            Dim strLines As String() = If(File.Exists(StubsLog), File.ReadAllLines(StubsLog), {})
            If strLines.Length >= intLines OrElse Now > dtEnd Then Return strLines
            Threading.Thread.Sleep(50)
        Loop
    End Function

End Module
