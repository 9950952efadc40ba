''' <summary>
''' The rules, branches and refusals that the jobs rest on.
''' </summary>
Public Class RuleTests

    Public Sub New()
        ' Each test starts on an emptied settings folder and an emptied log.
        NewSettings()
    End Sub

    <Fact>
    Public Sub IpAddress_TakesFourNumbersFrom0To255Only()
        Assert.Equal(basComm.eRetCode.ok, basComm.pIsIpAddress("127.0.0.1"))
        Assert.Equal(basComm.eRetCode.ok, basComm.pIsIpAddress("0.255.10.9"))
        ' Each value fails for a different reason: it is empty, has three or five parts, has a
        ' part over 255, has an empty part, has a letter, or has a minus sign, which is not a
        ' digit.
        For Each strBad As String In {"", "127.0.0", "127.0.0.1.2", "127.0.0.256", "127.0..1", "127.0.0.a", "127.0.0.-1"}
            Assert.Equal(basComm.eRetCode.failed, basComm.pIsIpAddress(strBad))
        Next
    End Sub

    <Fact>
    Public Sub Conversions_GiveZeroEmptyOrTheInputWhenThereIsNothingToConvert()
        ' pIn2Number trims through pIn2String before parsing, so the padded 1280 parses, while
        ' empty text, other text and Nothing all give 0.
        Assert.Equal({1280.0, 1.5, 0, 0, 0}, {basComm.pIn2Number(" 1280 "), basComm.pIn2Number("1.5"), basComm.pIn2Number(""), basComm.pIn2Number("abc"), basComm.pIn2Number(Nothing)})
        Assert.Equal({"", "", "a", " a "}, {basComm.pIn2String(Nothing), basComm.pIn2String(DBNull.Value), basComm.pIn2String(" a "), basComm.pIn2String(" a ", False)})
        ' Text that is not Base64 comes back unchanged instead of raising an error.
        Assert.Equal("not base64!", basComm.pBase64Decord("not base64!"))
    End Sub

    <Fact>
    Public Sub Drop_RefusesAFolderSeveralFilesAndAnotherProgram()
        Dim strOther As String = Path.Combine(SettingFolder, "notepad.exe")
        File.WriteAllText(strOther, "")
        Using frm As frmMain = OpenMain()
            ' Each refusal shows its own message and leaves the viewer box empty.
            Assert.Equal("フォルダは追加できません.", AnswerMessage(Sub() Drop(frm, SettingFolder)))
            Assert.Equal("複数のファイルは追加できません.", AnswerMessage(Sub() Drop(frm, VncViewer, strOther)))
            Assert.Equal("VNCアプリではないようです.", AnswerMessage(Sub() Drop(frm, strOther)))
            Assert.Equal("", frm.txtVNC.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RemoteDesktop_SizeFullScreenAndVncBranches()
        ' The expected lines below show these cases: 9999 by 9999 adds /f /multimon, 9999 with
        ' another height adds only /f, and 400 by 300 adds no size. Only a host with a password
        ' gets a cmdKey line.
        WriteHost("1", "A", "MULTI", "127.0.0.1", intW:=9999, intH:=9999, strUser:="u", strPasswordBase64:="cHc=")
        WriteHost("2", "A", "FULL", "127.0.0.2", intW:=9999, intH:=768)
        WriteHost("3", "A", "SMALL", "127.0.0.3", intW:=400, intH:=300, strUser:="u")
        WriteHost("4", "A", "VIEWER", "127.0.0.4", bolVNC:=True)
        Using frm As frmMain = OpenMain()
            frm.txtVNC.Text = VncViewer
            Assert.Equal("A/FULL,A/MULTI,A/SMALL,A/VIEWER", Rows(frm))
            ' Waiting after each double-click until the log reaches 1, 3, 4 and then 5 lines keeps
            ' the launches in row order.
            For intRow As Integer = 0 To 3
                DoubleClickCell(frm, intRow, "IpAddress")
                StubLines({1, 3, 4, 5}(intRow))
            Next
            ' The RDP menu on the current row, which is the VNC host, still starts mstsc, and that
            ' gives the sixth line.
            frm.objMenuRDP.PerformClick()

            Assert.Equal({"mstsc /admin /v:127.0.0.2 /prompt /f",
                          "cmdKey /generic:TERMSRV/127.0.0.1 /user:u /pass:pw", "mstsc /admin /v:127.0.0.1 /prompt /f /multimon",
                          "mstsc /admin /v:127.0.0.3 /prompt",
                          "vncviewer.exe 127.0.0.4",
                          "mstsc /admin /v:127.0.0.4 /prompt"}, StubLines(6))
        End Using
    End Sub

    <Fact>
    Public Sub Save_RefusesAMissingNameAddressOrPlace()
        Using frm As frmMain = OpenMain()
            frm.chkEdit.Checked = True
            ' An address that fails pIsIpAddress gets the same message as a missing one.
            For Each strCase As String() In {({"", "127.0.0.1", "A", "Host Name is missing."}),
                                             ({"SRV", "", "A", "IpAddress is missing."}),
                                             ({"SRV", "127.0.0.300", "A", "IpAddress is missing."}),
                                             ({"SRV", "127.0.0.1", "", "Plse is missing."})}
                frm.txtHostName.Text = strCase(0)
                frm.txtIpAddress.Text = strCase(1)
                frm.cmbPlace.Text = strCase(2)
                Assert.Equal(strCase(3), AnswerMessage(Sub() frm.cmdSave.PerformClick()))
            Next
            ' Refused saves write no file and add no row.
            Assert.Empty(HostFiles())
            Assert.Equal(0, frm.objGrid.RowCount)
        End Using
    End Sub

End Class
