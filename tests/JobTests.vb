''' <summary>
''' One test a job of the main window, driven through its own controls on a settings folder the test fills.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts on an emptied settings
    ''' folder and an emptied log.
    ''' </summary>
    Public Sub New()
        NewSettings()
    End Sub

    <Fact>
    Public Sub Start_ListsEveryHostSortedWithItsKeysAndTakesTheIni()
        ' Hosts are written out of order so that the grid's sort, by place and then by host name,
        ' can be seen.
        WriteHost("1", "B", "SRV3", "127.0.1.3")
        ' Only this host has VNC on and colours of its own. The positional arguments follow
        ' WriteHost's order, so &HFF is the foreground and &HFFFF the background.
        WriteHost("2", "A", "SRV2", "127.0.0.2", True, "admin", 1280, 1024, &HFF, &HFFFF, "cHc=")
        WriteHost("3", "A", "SRV1", "127.0.0.1")
        Dim strFont As String = New Drawing.Text.InstalledFontCollection().Families.Last.Name
        File.WriteAllLines(Path.Combine(SettingFolder, "lorveLor_frmMain.ini"), {"FILE_FULLL_VNC:" & VncViewer, "FONT_NAME:" & strFont})

        Using frm As frmMain = OpenMain()
            Assert.StartsWith("RDP Connect ver.", frm.Text)
            ' Host 3 (A/SRV1) comes first and host 1 (B/SRV3) last, the reverse of the order they
            ' were written in.
            Assert.Equal("A/SRV1,A/SRV2,B/SRV3", Rows(frm))
            ' The middle row is host 2, the only one written with VNC True.
            Assert.Equal({"", basComm.pMSG_MARK_OK, ""}, {Cell(frm, 0, "VNC"), Cell(frm, 1, "VNC"), Cell(frm, 2, "VNC")})
            ' The Base64 password in the file is shown decoded, and FileName holds the bare file
            ' name without its folder.
            Assert.Equal({"127.0.0.2", "admin", "1280", "1024", "pw", "ServerHostInfo_2.txt"},
                         {"IpAddress", "User", "W", "H", "Password", "FileName"}.Select(Function(h) Cell(frm, 1, h)))
            ' Colours are stored as OLE numbers, whose low byte is red, so &HFF reads back as pure
            ' red in the Place column.
            Assert.Equal(Drawing.Color.FromArgb(255, 0, 0).ToArgb, frm.objGrid(Column(frm, "Place"), 1).Style.ForeColor.ToArgb)
            ' &HFFFF sets the red and green bytes, which gives yellow. The background is painted
            ' in the HostName column.
            Assert.Equal(Drawing.Color.FromArgb(255, 255, 0).ToArgb, frm.objGrid(Column(frm, "HostName"), 1).Style.BackColor.ToArgb)
            Assert.Equal({"A", "B"}, frm.cmbPlace.Items.Cast(Of String))
            ' The search list puts a "-" entry ahead of the places, while the entry list has none.
            Assert.Equal({"-", "A", "B"}, frm.cmbPlaceWhere.Items.Cast(Of String))
            Assert.Equal({"127.0.0", "127.0.1"}, frm.lstIp.Items.Cast(Of String))
            Assert.Equal(VncViewer, frm.txtVNC.Text)
            Assert.Equal(strFont, frm.cmbFont.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Search_AllAndByPlace()
        WriteHost("1", "A", "SRV1", "127.0.0.1")
        WriteHost("2", "B", "SRV2", "127.0.0.2")
        Using frm As frmMain = OpenMain()
            frm.cmbPlaceWhere.SelectedItem = "B"
            frm.cmdSearchWhere.PerformClick()
            Assert.Equal("B/SRV2", Rows(frm))

            ' A file written while the window is open appears only after cmdSearch reads the
            ' folder again.
            WriteHost("3", "C", "SRV3", "127.0.0.3")
            frm.cmdSearch.PerformClick()
            Assert.Equal("A/SRV1,B/SRV2,C/SRV3", Rows(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Add_SavesANewHostFileAndRow()
        Using frm As frmMain = OpenMain()
            frm.chkEdit.Checked = True
            frm.cmdAddNew.PerformClick()
            frm.txtHostName.Text = "srv9"
            frm.txtIpAddress.Text = "127.0.0.9"
            frm.cmbPlace.Text = "lab"
            frm.txtUser.Text = "admin"
            frm.txtPassword.Text = "pw"
            frm.txtRDPW.Text = "1280"
            frm.txtRDPH.Text = "720"
            frm.chkVNC.Checked = True
            frm.cmdSave.PerformClick()

            ' Place and host name are stored and shown upper-cased, so lab/srv9 becomes LAB/SRV9.
            Assert.Equal("LAB/SRV9", Rows(frm))
            Dim strFile As String = HostFiles().Single
            ' A new host's file is named by a fourteen-digit number rather than by its host name.
            Assert.Matches("ServerHostInfo_\d{14}\.txt$", strFile)
            ' Only the key lines are compared, in the order they were written. The password is
            ' saved as Base64, and the colours left alone default to black (0) and white
            ' (16777215).
            Assert.Equal({"PLACE_NAME_@:@_:LAB", "HOST_NAME_@:@_:SRV9", "VNC_@:@_:True", "IPADDRESS_@:@_:127.0.0.9", "USER_@:@_:admin",
                          "SCREEN_W_@:@_:1280", "SCREEN_H_@:@_:720", "COLOR_FORE_@:@_:0", "COLOR_BACK_@:@_:16777215", "PASSWORD_@:@_:cHc="},
                         File.ReadAllLines(strFile).Where(Function(s) s.Contains("_@:@_:")))
            Assert.Equal(Path.GetFileName(strFile), Cell(frm, 0, "FileName"))
        End Using
    End Sub

    <Fact>
    Public Sub Edit_RewritesTheHostsOwnFile()
        WriteHost("1", "A", "SRV1", "127.0.0.1", strUser:="old")
        Using frm As frmMain = OpenMain()
            ' The edit menu loads the current row, here the only one, into the entry controls.
            frm.objMenuEdit.PerformClick()
            frm.txtUser.Text = "new"
            frm.txtIpAddress.Text = "127.0.0.11"
            frm.cmdSave.PerformClick()

            ' Editing rewrites the row's own file in place, and no second file appears.
            Assert.Equal({HostFile("1")}, HostFiles())
            Assert.Contains("USER_@:@_:new", File.ReadAllLines(HostFile("1")))
            Assert.Equal({"new", "127.0.0.11"}, {Cell(frm, 0, "User"), Cell(frm, 0, "IpAddress")})
        End Using
    End Sub

    <Fact>
    Public Sub Copy_SavesANewFileAndLeavesTheOriginal()
        WriteHost("1", "A", "SRV1", "127.0.0.1")
        Dim strOriginal As String = File.ReadAllText(HostFile("1"))
        Using frm As frmMain = OpenMain()
            ' Copying a row loads it and shows the copy mode label, and saving then writes a new
            ' file instead of the row's own.
            frm.objMenuCopyROW.PerformClick()
            Assert.True(frm.lblModeCopy.Visible)
            frm.txtHostName.Text = "SRV1COPY"
            frm.cmdSave.PerformClick()

            Assert.Equal(2, HostFiles().Length)
            Assert.Equal(strOriginal, File.ReadAllText(HostFile("1")))
            Assert.Contains("HOST_NAME_@:@_:SRV1COPY", File.ReadAllLines(HostFiles().Single(Function(f) f <> HostFile("1"))))
            Assert.Equal("A/SRV1,A/SRV1COPY", Rows(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Delete_MovesTheFileIntoBackUpOnYesOnly()
        WriteHost("1", "A", "SRV1", "127.0.0.1")
        Using frm As frmMain = OpenMain()
            ' Answering No keeps both the row and the file, and the question names the host.
            Assert.Contains("SRV1", AnswerMessage(Sub() frm.objMenuDeleteROW.PerformClick(), DialogResult.No))
            Assert.Equal(1, frm.objGrid.RowCount)
            Assert.True(File.Exists(HostFile("1")))

            AnswerMessage(Sub() frm.objMenuDeleteROW.PerformClick(), DialogResult.Yes)
            Assert.Equal(0, frm.objGrid.RowCount)
            Assert.False(File.Exists(HostFile("1")))
            ' Yes moves the file into a BackUp folder inside the settings folder, under the same
            ' name, rather than deleting it.
            Assert.True(File.Exists(Path.Combine(SettingFolder, "BackUp", "ServerHostInfo_1.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub RemoteDesktop_StartsMstscWithTheHostsSizeAndStoresTheCredentials()
        WriteHost("1", "A", "SRV1", "127.0.0.5", strUser:="admin", intW:=1280, intH:=1024, strPasswordBase64:="cEBzcw==")
        Using frm As frmMain = OpenMain()
            DoubleClickCell(frm, 0, "HostName")
            ' The credential is stored for TERMSRV/address with cmdKey before mstsc starts with
            ' the host's width and height. StubLines waits for both lines.
            Assert.Equal({"cmdKey /generic:TERMSRV/127.0.0.5 /user:admin /pass:p@ss", "mstsc /admin /v:127.0.0.5 /prompt /W:1280 /H:1024"}, StubLines(2))
            Assert.Equal("p@ss", Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub Vnc_MenuStartsTheViewerWithTheAddress()
        WriteHost("1", "A", "SRV1", "127.0.0.6", True)
        Using frm As frmMain = OpenMain()
            frm.txtVNC.Text = VncViewer
            frm.objMenuVNC.PerformClick()
            Assert.Equal({"vncviewer.exe 127.0.0.6"}, StubLines(1))
        End Using
    End Sub

    <Fact>
    Public Sub VncViewerByDrop_FillsTheBoxAndTheIni()
        Using frm As frmMain = OpenMain()
            ' An empty result means that no message box opened while the drop was handled.
            Assert.Equal("", AnswerMessage(Sub() Drop(frm, VncViewer)))
            Assert.Equal(VncViewer, frm.txtVNC.Text)
            ' The path is written to the ini straight away, not only when the window closes.
            Assert.Contains("FILE_FULLL_VNC:" & VncViewer, File.ReadAllLines(Path.Combine(SettingFolder, "lorveLor_frmMain.ini")))
        End Using
    End Sub

    <Fact>
    Public Sub Colours_ChosenInFrmColorAreShownSavedAndPainted()
        WriteHost("1", "A", "SRV1", "127.0.0.1")
        Using frm As frmMain = OpenMain()
            frm.chkEdit.Checked = True
            ' AnswerModal lets frmColor open modally from the label's double-click, sets the
            ' sample colours and presses OK, which hands them back through frmMain's colour
            ' fields.
            AnswerModal(Sub() Raise(frm.lblColor, "OnDoubleClick", EventArgs.Empty),
                        Sub(dlg)
                            Dim frmChoice As frmColor = CType(dlg, frmColor)
                            frmChoice.lblSample.ForeColor = Drawing.Color.Red
                            frmChoice.lblSample.BackColor = Drawing.Color.Yellow
                            frmChoice.cmdOK.PerformClick()
                        End Sub)
            Assert.Equal({Drawing.Color.Red, Drawing.Color.Yellow}, {frm.lblColor.ForeColor, frm.lblColor.BackColor})

            frm.chkEdit.Checked = True
            ' Cancel keeps the colours of the first pick, because frmColor's Load seeds frmMain's
            ' colour fields from the label's current colours.
            AnswerModal(Sub() Raise(frm.lblColor, "OnDoubleClick", EventArgs.Empty), Sub(dlg) CType(dlg, frmColor).cmdCancel.PerformClick())
            Assert.Equal({Drawing.Color.Red, Drawing.Color.Yellow}, {frm.lblColor.ForeColor, frm.lblColor.BackColor})

            frm.cmdSave.PerformClick()
            ' As OLE numbers, red is 255 (&HFF) and yellow is 65535 (&HFFFF), the same values that
            ' Start read back as these colours.
            Assert.Contains("COLOR_FORE_@:@_:255", File.ReadAllLines(HostFile("1")))
            Assert.Contains("COLOR_BACK_@:@_:65535", File.ReadAllLines(HostFile("1")))
            frm.cmdSearch.PerformClick()
            Assert.Equal(Drawing.Color.Red.ToArgb, frm.objGrid(Column(frm, "Place"), 0).Style.ForeColor.ToArgb)
            Assert.Equal(Drawing.Color.Yellow.ToArgb, frm.objGrid(Column(frm, "HostName"), 0).Style.BackColor.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub EntryHelpers_FillSizeAddressAndShowThePassword()
        WriteHost("1", "A", "SRV1", "127.0.0.1")
        Using frm As frmMain = OpenMain()
            frm.chkEdit.Checked = True
            Raise(frm.lblW, "OnDoubleClick", EventArgs.Empty)
            Assert.True(frm.lstSize.Visible)
            ' Choosing "1280 × 1024" fills the width and the height from its two numbers.
            frm.lstSize.SelectedItem = "1280 × 1024"
            Raise(frm.lstSize, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal({"1280", "1024"}, {frm.txtRDPW.Text, frm.txtRDPH.Text})

            frm.cmdFullScreen.PerformClick()
            ' Full screen writes 9999 as the width, the value that RuleTests shows leads to /f.
            Assert.Equal("9999", frm.txtRDPW.Text)

            Raise(frm.lblIp, "OnDoubleClick", EventArgs.Empty)
            frm.lstIp.SelectedItem = "127.0.0"
            Raise(frm.lstIp, "OnDoubleClick", EventArgs.Empty)
            ' Picking an address prefix fills it in with a trailing dot, ready for the last
            ' number.
            Assert.Equal("127.0.0.", frm.txtIpAddress.Text)

            frm.cmdViewPW.PerformClick()
            ' The first click clears the password character so that the text shows, and the second
            ' masks it with * again.
            Assert.Equal(vbNullChar, frm.txtPassword.PasswordChar.ToString)
            frm.cmdViewPW.PerformClick()
            Assert.Equal("*"c, frm.txtPassword.PasswordChar)
        End Using
    End Sub

    <Fact>
    Public Sub Explorer_OpensTheSettingsTheViewersAndTheHostFilesFolder()
        WriteHost("1", "A", "SRV1", "127.0.0.1")
        Using frm As frmMain = OpenMain()
            frm.cmdSetting.PerformClick()
            Assert.Equal({"explorer " & SettingFolder}, StubLines(1))

            frm.txtVNC.Text = VncViewer
            frm.cmdOpenExplorer.PerformClick()
            Assert.Equal("explorer " & StubsFolder, StubLines(2).Last)

            'Hidden columns show when the program starts with Shift held
            basComm.pbolDebugMode = True
            ' The search rebuilds the grid under debug mode, so the FileName column is there to
            ' double-click.
            frm.cmdSearch.PerformClick()
            DoubleClickCell(frm, 0, "FileName")
            ' For an existing file, explorer gets /select, so it opens the folder that holds the
            ' host file with that file selected.
            Assert.Equal("explorer /select," & HostFile("1"), StubLines(3).Last)
        End Using
    End Sub

    <Fact>
    Public Sub DesktopShortcut_IsWrittenOnce()
        Dim strDesktop As String = Path.Combine(SettingFolder, "Desktop")
        ' The desktop folder is pointed inside the settings folder, which each test empties.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", strDesktop)
        Dim strShortcut As String = Path.Combine(strDesktop, "aldafenRDP.url")
        Using frm As frmMain = OpenMain()
            frm.cmdCreateDeskTop.PerformClick()
            ' The shortcut is an Internet Shortcut whose URL is the file URI of lorveLor.exe.
            Assert.Equal({"[InternetShortcut]", "URL=" & New Uri(Path.Combine(AppFolder, "lorveLor.exe")).AbsoluteUri}, File.ReadAllLines(strShortcut))

            File.WriteAllText(strShortcut, "kept")
            frm.cmdCreateDeskTop.PerformClick()
            Assert.Equal("kept", File.ReadAllText(strShortcut))
        End Using
    End Sub

    <Fact>
    Public Sub Close_SavesTheIniAndPlaceForTheNextStart()
        Dim strFont As String
        ' The first window is not wrapped in Using, since cmdClose closes it.
        With OpenMain()
            .txtVNC.Text = VncViewer
            strFont = .cmbFont.Items(1)
            .cmbFont.SelectedIndex = 1
            .Left = 30
            .Top = 40
            .Width = 700
            ' Closing saves the viewer path, the font and the window's place and size for the next
            ' start.
            .cmdClose.PerformClick()
        End With

        ' The default instance is created again after the close, and it reads what was saved.
        Using frm As frmMain = OpenMain()
            Assert.Equal({VncViewer, strFont}, {frm.txtVNC.Text, frm.cmbFont.Text})
            Assert.Equal({30, 40, 700}, {frm.Left, frm.Top, frm.Width})

            frm.Height = 800
            ' cmdMin sets a fixed size of about 613 by 506 whatever the size was before, and the
            ' ranges allow a few pixels either way.
            frm.cmdMin.PerformClick()
            Assert.InRange(frm.Width, 608, 618)
            Assert.InRange(frm.Height, 501, 511)
        End Using
    End Sub

End Class
