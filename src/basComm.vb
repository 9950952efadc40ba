Module basComm

    Public Enum eGetSave
        eGet
        eSave
    End Enum

    Public Enum eRetCode
        ok
        failed
    End Enum

    Public pRetVal As eRetCode
    Public pbolDebugMode As Boolean

    ' Marks of the grid: a VNC host, and a row copied but not saved yet. A non-VNC host's cell holds "".
    Public Const pMSG_MARK_OK As String = "○"
    Public Const pMSG_MARK_ON As String = "●"
    Public Const pMSG_MARK_OFF As String = ""
    Public Const pFORMAT_DATE_YMDTIME As String = "yyyy/MM/dd HH:mm:ss"

    ''' <summary>
    ''' The assembly that holds this module: lorveLor.exe.
    ''' </summary>
    Private ReadOnly Property mAssembly As System.Reflection.Assembly
        Get
            Return GetType(basComm).Assembly
        End Get
    End Property

    ''' <summary>
    ''' True when Shift is held while the program starts.
    ''' </summary>
    Public Function pGetDebugMode() As Boolean
        Return (Control.ModifierKeys And Keys.Shift) = Keys.Shift
    End Function

    ''' <summary>
    ''' The program's version: all four parts when bolFull is True, else major.minor.
    ''' </summary>
    Public Function pGetAppVersion(ByVal bolFull As Boolean) As String
        Dim objVersion As Version = mAssembly.GetName.Version
        If bolFull Then
            Return objVersion.ToString
        End If
        Return objVersion.ToString(2)
    End Function

    Public Function pGetAppExeName() As String
        Return System.IO.Path.GetFileName(mAssembly.Location)
    End Function

    Public Function pGetComputerName() As String
        Return Environment.MachineName
    End Function

    Public Function pGetUserName() As String
        Return Environment.UserName
    End Function

    ''' <summary>
    ''' The settings folder "Setting" beside lorveLor.exe, created when missing.
    ''' </summary>
    Public Function pGetPathAppPathSetting() As String
        Dim strPath As String = basFile.pAdd_PathFile(System.IO.Path.GetDirectoryName(mAssembly.Location), "Setting")
        basFile.pCreateFolder(strPath)
        Return strPath
    End Function

    Public Function pGetPathAppSetting() As String
        Return pGetPathAppPathSetting()
    End Function

    ''' <summary>
    ''' Saves the form's place and size to its own file in the settings folder, or puts them back.
    ''' </summary>
    Public Sub pGetSaveFormSetting(ByVal bolGet As eGetSave, ByVal frm As Form)

        Dim strFileName As String = basFile.pAdd_PathFile(pGetPathAppPathSetting(), basFile.pGetApp2RouteExecuteName & "_" & frm.Name & "_Position.ini")

        Try
            If bolGet = eGetSave.eSave Then
                System.IO.File.WriteAllLines(strFileName, {"LEFT:" & frm.Left, "TOP:" & frm.Top, "WIDTH:" & frm.Width, "HEIGHT:" & frm.Height})
                Exit Sub
            End If

            If pChk_File(strFileName) = eRetCode.failed Then Exit Sub

            For Each strData As String In System.IO.File.ReadAllLines(strFileName)
                Dim inti As Integer = InStr(strData, ":")
                If inti = 0 Then Continue For

                Dim intValue As Integer = CInt(pIn2Number(Mid(strData, inti + 1)))
                Select Case Mid(strData, 1, inti)
                    Case "LEFT:"
                        frm.Left = intValue
                    Case "TOP:"
                        frm.Top = intValue
                    Case "WIDTH:"
                        frm.Width = intValue
                    Case "HEIGHT:"
                        frm.Height = intValue
                End Select
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables every button on the form, inside panels too.
    ''' </summary>
    Public Sub pEnabledCommandBoutton(ByVal frm As Control, Optional ByVal bolEnabled As Boolean = True)
        For Each ctl As Control In frm.Controls
            If TypeOf ctl Is Button Then
                ctl.Enabled = bolEnabled
            Else
                pEnabledCommandBoutton(ctl, bolEnabled)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the message label with a wait cursor, or hides it and puts the cursor back.
    ''' </summary>
    Public Sub pShowMessageLabel(ByVal frm As Form, ByVal lbl As Label, ByVal bolShow As Boolean, ByVal strMessage As String)

        lbl.Text = strMessage
        lbl.Visible = bolShow

        If bolShow Then
            lbl.BringToFront()
            frm.Cursor = Cursors.WaitCursor
        Else
            frm.Cursor = Cursors.Default
        End If

        frm.Refresh()

    End Sub

    Public Sub pDoevents()
        Application.DoEvents()
    End Sub

    Public Sub pControlRedrawOff(ByVal ctl As Control)
        ctl.SuspendLayout()
    End Sub

    Public Sub pControlRedrawOn(ByVal ctl As Control)
        ctl.ResumeLayout()
        ctl.Invalidate()
    End Sub

    ''' <summary>
    ''' The text of obj: "" for Nothing or DBNull, trimmed unless bolTrim is False.
    ''' </summary>
    Public Function pIn2String(ByVal obj As Object, Optional ByVal bolTrim As Boolean = True) As String

        If obj Is Nothing OrElse IsDBNull(obj) Then Return ""

        If bolTrim Then
            Return obj.ToString.Trim
        End If
        Return obj.ToString

    End Function

    ''' <summary>
    ''' The number in obj, 0 when it is empty or not a number.
    ''' </summary>
    Public Function pIn2Number(ByVal obj As Object) As Double

        Dim dblValue As Double = 0

        If Double.TryParse(pIn2String(obj), dblValue) Then
            Return dblValue
        End If
        Return 0

    End Function

    ''' <summary>
    ''' ok for four dot-separated numbers from 0 to 255.
    ''' </summary>
    Public Function pIsIpAddress(ByVal str As String) As eRetCode

        Dim strPart() As String = pIn2String(str).Split("."c)

        If strPart.Length <> 4 Then Return eRetCode.failed

        For Each strNumber As String In strPart
            If strNumber.Length = 0 OrElse strNumber.Length > 3 OrElse Not strNumber.All(AddressOf Char.IsDigit) Then Return eRetCode.failed
            If CInt(strNumber) > 255 Then Return eRetCode.failed
        Next

        Return eRetCode.ok

    End Function

    Public Function pChk_File(ByVal str As String) As eRetCode
        If System.IO.File.Exists(str) Then Return eRetCode.ok
        Return eRetCode.failed
    End Function

    ''' <summary>
    ''' The OLE colour number, read back with ColorTranslator.FromOle.
    ''' </summary>
    Public Function pConvertColor2Num(ByVal objColor As System.Drawing.Color) As Integer
        Return System.Drawing.ColorTranslator.ToOle(objColor)
    End Function

    ''' <summary>
    ''' Base64 of the text's UTF-8 bytes.
    ''' </summary>
    Public Function pBase64Encord(ByVal str As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(str))
    End Function

    ''' <summary>
    ''' The text of a Base64 value, or the input unchanged if it does not decode.
    ''' </summary>
    Public Function pBase64Decord(ByVal str As String) As String

        Dim strResult As String = str

        Try
            strResult = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(str))

        Catch ex As Exception

        End Try

        Return strResult

    End Function

    Public Sub pAddComboBoxItem(ByVal str As String, ByVal cmb As ComboBox)
        If str.Length = 0 OrElse cmb.Items.Contains(str) Then Exit Sub
        cmb.Items.Add(str)
    End Sub

    ''' <summary>
    ''' Opens the folder in explorer; for a file, the folder that holds it, with the file selected.
    ''' </summary>
    Public Sub pOpenExplorer(ByVal strPath As String)

        Dim strParam As String = """" & strPath & """"

        If pChk_File(strPath) = eRetCode.ok Then
            strParam = "/select," & strParam
        End If

        Try
            Process.Start("explorer", strParam)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The desktop shortcut: an Internet Shortcut file to the running exe.
    ''' </summary>
    Private Function mGetShortcutFileName(ByVal strName As String) As String
        Return basFile.pAdd_PathFile(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), strName & ".url")
    End Function

    Public Function pChk_ShortcutMyApp(ByVal strName As String) As eRetCode
        Return pChk_File(mGetShortcutFileName(strName))
    End Function

    Public Sub pCreatorShortcut(ByVal strName As String)

        Dim strFileName As String = mGetShortcutFileName(strName)

        Try
            basFile.pCreateFolder(basFile.pGetFilePathName2PathNameNet(strFileName))
            System.IO.File.WriteAllLines(strFileName, {"[InternetShortcut]", "URL=" & New Uri(mAssembly.Location).AbsoluteUri})

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the command line hidden and waits for it.
    ''' </summary>
    Public Sub pRuncmd(ByVal strCmd As String)

        Try
            Shell(strCmd, AppWinStyle.Hide, True)

        Catch ex As Exception

        End Try

    End Sub

End Module
