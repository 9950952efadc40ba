Imports System.IO
Imports Microsoft.Win32
Imports System.Text
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports System.Management
Imports System.Drawing.Text
Imports System.Windows.Forms.DataGridView

''' <summary>
''' Keeps a list of remote hosts, one Shift-JIS text file per host in the application's settings
''' folder, shows them in objGrid, and starts either the Windows Remote Desktop client (mstsc) or a
''' user-chosen executable against the selected host. HostInfoGetList parses every host file into
''' minfRow records, sorts them by place and host and fills the grid. Entering a row copies it into
''' the edit panel through SetGridToText, and Save runs ChkFrom, writes the file in HostInfoSave,
''' then copies the panel back with SetTextToGrid. The mbol flags stop grid, resize and save
''' handlers from re-entering each other. A separate ini file, read on Load and written on close,
''' keeps the executable path and the grid font name.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Set by the first Shown event. Until then Resize does nothing, and the host list is loaded
    ''' only on that first Shown.
    ''' </summary>
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' Guards cmdSave_Click so a second click while a save is running returns at once.
    ''' </summary>
    Private mbolEvents As Boolean = False

    ''' <summary>
    ''' True while GridIni rebuilds the columns, so a nested call returns without touching the grid.
    ''' </summary>
    Private mbolGridEventsIni As Boolean = False
    ''' <summary>
    ''' RowEnter sets this while it copies a row to the edit controls and clears it at its exit
    ''' label, so a RowEnter raised during that copy is ignored.
    ''' </summary>
    Private mbolGridEventsRowEnter As Boolean = False
    Private mbolGridEventsOn As Boolean = False
    ''' <summary>
    ''' Set for the whole of a save. HostInfoSave can add a grid row, which raises RowEnter, and
    ''' this flag keeps that RowEnter from overwriting the edit fields with the grid's values.
    ''' </summary>
    Private mbolSaveEvents As Boolean = False
    ''' <summary>
    ''' Resize changes Width and Height, and that raises Resize again. This flag makes the nested
    ''' call return at once.
    ''' </summary>
    Private mbolResize As Boolean = False

    ''' <summary>
    ''' Initial form size set on Load and used by Resize as the lower bound. cmdMin_Click sets the
    ''' form to these values plus 10.
    ''' </summary>
    Private mFORM_W As Integer = 608
    Private mFORM_H As Integer = 501

    'フォームの色を保持
    Public pobjColorFore As System.Drawing.Color = System.Drawing.Color.Black
    Public pobjColorBack As System.Drawing.Color = System.Drawing.Color.White

    ''' <summary>
    ''' Holds one host file after parsing. HostInfoGetList fills each field from the key that
    ''' matches it. strFileFull is the file the record came from, and the two colours come from OLE
    ''' colour numbers.
    ''' </summary>
    Private Structure minfRow
        Dim strPlaceNm As String
        Dim strHostNm As String
        Dim bolVNC As Boolean
        Dim strIpAddress As String
        Dim strUser As String
        Dim intW As Integer
        Dim intH As Integer
        Dim objColorFore As System.Drawing.Color
        Dim objColorBack As System.Drawing.Color
        Dim strPassword As String
        Dim strFileFull As String
    End Structure


    ''' <summary>
    ''' Part of every host file name. HostInfoGetList lists files matching *ServerHostInfo*.txt, and
    ''' HostInfoSave creates new files named ServerHostInfo_yyyyMMddHHmmss.txt.
    ''' </summary>
    Private Const mFileKeyName As String = "ServerHostInfo"

    Private Const mKEY_KUGI As String = "_@:@_:"
    Private Const mKEY_PLACE As String = "PLACE_NAME" & mKEY_KUGI
    Private Const mKEY_HOST As String = "HOST_NAME" & mKEY_KUGI
    Private Const mKEY_VNC As String = "VNC" & mKEY_KUGI
    Private Const mKEY_IPADDRESS As String = "IPADDRESS" & mKEY_KUGI
    Private Const mKEY_USER As String = "USER" & mKEY_KUGI
    Private Const mKEY_SCREEN_W As String = "SCREEN_W" & mKEY_KUGI
    Private Const mKEY_SCREEN_H As String = "SCREEN_H" & mKEY_KUGI
    Private Const mKEY_COLOR_FORE As String = "COLOR_FORE" & mKEY_KUGI
    Private Const mKEY_COLOR_BACK As String = "COLOR_BACK" & mKEY_KUGI
    Private Const mKEY_PASSWORD As String = "PASSWORD" & mKEY_KUGI

    ''' <summary>
    ''' Column indexes into objGrid. They only work because GridIni adds the columns in exactly this
    ''' order, so reordering the Columns.Add calls means renumbering these.
    ''' </summary>
    Private Const COL_NO As Integer = 0
    Private Const COL_PLACE_NM As Integer = 1
    Private Const COL_HOST_NM As Integer = 2
    Private Const COL_TYPE_VNC As Integer = 3
    Private Const COL_IPADDRESS As Integer = 4
    Private Const COL_USER As Integer = 5
    Private Const COL_SCREEN_W As Integer = 6
    Private Const COL_SCREEN_H As Integer = 7
    Private Const COL_COLOR As Integer = 8
    Private Const COL_PASSWORD As Integer = 9
    Private Const COL_FILE_FULL As Integer = 10
    Private Const COL_FILE_NM As Integer = 11
    Private Const COL_MODE_COPY As Integer = 12

#Region "Base Events"
    ''' <summary>
    ''' Saves window placement through the shared helper, then writes the executable path and font
    ''' name to this form's ini file.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '画面情報の退避
        pGetSaveFormSetting(basComm.eGetSave.eSave, Me)
        GetSaveFormSetting(basComm.eGetSave.eSave)
    End Sub

    ''' <summary>
    ''' Order matters here. Window settings come first. SetFontName fills cmbFont before
    ''' GetSaveFormSetting sets its text. The grid itself is built later in Shown by GridIni, which
    ''' reads cmbFont.Text for the grid font.
    ''' </summary>
    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Width = mFORM_W
        Me.Height = mFORM_H
        Me.Text = Me.Text & " ver." & pGetAppVersion(True)


        '画面情報の設定取得
        pGetSaveFormSetting(basComm.eGetSave.eGet, Me)

        '利用可能なフォント名をコンボボックスに設定する
        SetFontName()

        'データ取得
        GetSaveFormSetting(basComm.eGetSave.eGet)


        SetDisplaySize()
        txtIpAddress.Text = ""

        ' With KeyPreview on, frmMain_KeyDown sees Enter before the focused control does.
        Me.KeyPreview = True
        'ボタンが押されているか調べる
        pbolDebugMode = basComm.pGetDebugMode()
        panEdit.Enabled = False

        lblMessage.Visible = False
        lblFileNameFull.Text = ""
        lblRowNo.Text = ""
        lblModeCopy.Visible = False

        ' Dropping a file on txtVNC is handled by txtVNC_DragEnter and txtVNC_DragDrop.
        Me.AllowDrop = True
        Me.txtVNC.AllowDrop = True

        lstSize.Visible = False
        lstIp.Visible = False

        ' Both pop-up lists open just below txtVNC. The size list lines up with lblW and the IP
        ' list with lblIp.
        lstSize.Top = txtVNC.Top + txtVNC.Height
        lstSize.Left = lblW.Left

        lstIp.Top = txtVNC.Top + txtVNC.Height
        lstIp.Left = lblIp.Left

        pbolDebugMode = basComm.pGetDebugMode()
        ' Hidden field holding the file name of the loaded row. HostInfoSave uses it to overwrite
        ' that same file instead of creating a new one.
        txtFileNameRead.Visible = False

    End Sub

    ''' <summary>
    ''' The first time, this disables the buttons, forces a layout pass (Resize skipped everything
    ''' before mbolShown was set) and loads the list with a rebuilt place filter. On every Shown the
    ''' buttons are enabled again and the message is hidden.
    ''' </summary>
    Private Sub frmMain_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        If Not mbolShown Then
            mbolShown = True
            pEnabledCommandBoutton(Me, False)
            pShowMessageLabel(Me, lblMessage, True, "In preparation")

            frmMain_Resize(sender, e)
            HostInfoGetList(True)

        End If

        pEnabledCommandBoutton(Me)
        pShowMessageLabel(Me, lblMessage, False, "In preparation")
        objGrid.Cursor = Me.DefaultCursor
    End Sub
    ''' <summary>
    ''' Enter moves focus to the next control and Shift+Enter to the previous one. Any other
    ''' modifier, such as Ctrl, also moves forward. Marking the key handled stops the control from
    ''' processing it.
    ''' </summary>
    Private Sub frmMain_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter
                Dim bolForward As Boolean = False
                If e.Modifiers <> Keys.Shift Then
                    bolForward = True
                Else
                End If

                '文字列をクリアして入力可にする処理
                Me.SelectNextControl(Me.ActiveControl, bolForward, True, True, True)


                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' The margin intM is panEdit.Left. The four buttons are chained right to left from the client
    ''' edge, and the grid fills the space down to the status bar. For example, with a client width
    ''' of 600, a margin of 8 and 75-pixel buttons, cmdClose.Left is 517 and cmdMin.Left is 434.
    ''' </summary>
    Private Sub frmMain_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize

        If Not mbolShown Then Exit Sub
        If mbolResize Then Exit Sub

        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        Dim objSizeNow As System.Drawing.Size = Me.ClientSize

        Dim intM As Integer = panEdit.Left


        mbolResize = True

        '最小サイズの制御
        If (objSizeNow.Width < mFORM_W) Then
            Me.Width = mFORM_W
            objSizeNow = Me.ClientSize
        End If
        If (objSizeNow.Height < mFORM_H) Then
            Me.Height = mFORM_H
            objSizeNow = Me.ClientSize
        End If

        cmdClose.Left = objSizeNow.Width - cmdClose.Width - intM
        cmdMin.Left = cmdClose.Left - cmdMin.Width - intM
        cmdCreateDeskTop.Left = cmdMin.Left - cmdCreateDeskTop.Width - intM
        cmdSetting.Left = cmdCreateDeskTop.Left - cmdSetting.Width - intM

        objGrid.Height = objSizeNow.Height - objGrid.Top - objStatus.Height - intM
        objGrid.Width = objSizeNow.Width - intM * 2


        mbolResize = False
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Clears the file name, row number and copy mark. An empty lblRowNo makes HostInfoSave treat
    ''' the next save as a new host and append a row. The button stays hidden until a successful
    ''' save shows it again.
    ''' </summary>
    Private Sub cmdAddNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddNew.Click

        lblFileNameFull.Text = ""
        lblFileNameFull.Visible = True
        txtHostName.Text = ""
        txtFileNameRead.Text = ""
        txtIpAddress.Text = ""
        cmbPlace.Text = ""
        txtUser.Text = ""
        txtPassword.Text = ""
        chkVNC.Checked = False
        lblRowNo.Text = ""
        lblFileNameFull.Text = ""
        lblModeCopy.Visible = False

        txtHostName.Focus()

        cmdAddNew.Visible = False

    End Sub

    ''' <summary>
    ''' The re-entrancy check and validation run before the flags are set, so a failed ChkFrom
    ''' leaves the form as it was. After a successful save the form leaves edit mode and Add New
    ''' shows again.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click

        If mbolEvents Then Exit Sub
        If ChkFrom() = basComm.eRetCode.failed Then Exit Sub
        mbolEvents = True
        mbolSaveEvents = True

        pEnabledCommandBoutton(Me, False)
        pShowMessageLabel(Me, lblMessage, True, "Saveing Data")

        pRetVal = HostInfoSave()
        If pRetVal = basComm.eRetCode.failed Then
        Else
            chkEdit.Checked = False
            panEdit.Enabled = False

            cmdAddNew.Visible = True

        End If

        pEnabledCommandBoutton(Me)
        pShowMessageLabel(Me, lblMessage, False, "In preparation")
        objGrid.Cursor = Me.DefaultCursor
        mbolEvents = False
        mbolSaveEvents = False
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click

        chkEdit.Checked = False

    End Sub

    ''' <summary>
    ''' Toggles password masking. When PasswordChar reads as empty or a null character the text is
    ''' visible, so it is masked with an asterisk. Otherwise the null character is set to show the
    ''' text.
    ''' </summary>
    Private Sub cmdViewPW_Click(sender As System.Object, e As System.EventArgs) Handles cmdViewPW.Click

        Dim strPassword As String = pIn2String(txtPassword.PasswordChar, False)
        If strPassword.Length = 0 Then
            txtPassword.PasswordChar = "*"
        ElseIf strPassword = vbNullChar Then
            txtPassword.PasswordChar = "*"
        Else
            txtPassword.PasswordChar = vbNullChar
        End If

    End Sub
    ''' <summary>
    ''' A width of 9999 is the value RDPConnect treats as full screen.
    ''' </summary>
    Private Sub cmdFullScreen_Click(sender As System.Object, e As System.EventArgs) Handles cmdFullScreen.Click

        txtRDPW.Text = 9999
        txtRDPW.Focus()

    End Sub
    Private Sub cmdMin_Click(sender As System.Object, e As System.EventArgs) Handles cmdMin.Click

        Me.Width = mFORM_W + 10
        Me.Height = mFORM_H + 10
    End Sub

    ''' <summary>
    ''' The shortcut is created only when pChk_ShortcutMyApp does not report ok.
    ''' </summary>
    Private Sub cmdCreateDeskTop_Click(sender As System.Object, e As System.EventArgs) Handles cmdCreateDeskTop.Click

        Dim strShotCut As String = "aldafenRDP"

        pRetVal = pChk_ShortcutMyApp(strShotCut)
        If pRetVal = eRetCode.ok Then
        Else
            '作成する
            pCreatorShortcut(strShotCut)
        End If

    End Sub
    ''' <summary>
    ''' An empty path does nothing. Otherwise Explorer opens on the executable path after it is
    ''' converted by the path helper.
    ''' </summary>
    Private Sub cmdOpenExplorer_Click(sender As System.Object, e As System.EventArgs) Handles cmdOpenExplorer.Click
        Dim strFile As String = txtVNC.Text.Trim

        If strFile.Length = 0 Then

        Else
            '.NEt名に変換する
            pOpenExplorer(pGetFilePathName2PathNameNet(strFile))
        End If

    End Sub
    Private Sub cmdSetting_Click(sender As System.Object, e As System.EventArgs) Handles cmdSetting.Click

        '設定フォルダを開く
        Dim strPath = pGetPathAppSetting()
        pOpenExplorer(strPath)

    End Sub

    ''' <summary>
    ''' Passing True rebuilds the place filter and resets it to "-", so every host is listed.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click

        pEnabledCommandBoutton(Me, False)
        pShowMessageLabel(Me, lblMessage, True, "Seach...")

        HostInfoGetList(True)

        pEnabledCommandBoutton(Me)
        pShowMessageLabel(Me, lblMessage, False, "In preparation")
        objGrid.Cursor = Me.DefaultCursor

    End Sub

    ''' <summary>
    ''' Passing False keeps the current filter selection, so only hosts whose place equals the
    ''' selected text are listed.
    ''' </summary>
    Private Sub cmdSearchWhere_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearchWhere.Click

        pEnabledCommandBoutton(Me, False)
        pShowMessageLabel(Me, lblMessage, True, "Seach...")

        HostInfoGetList(False)

        pEnabledCommandBoutton(Me)
        pShowMessageLabel(Me, lblMessage, False, "In preparation")
        objGrid.Cursor = Me.DefaultCursor

    End Sub

    ''' <summary>
    ''' panEdit follows this check box. SetGridToText and SetTextToGrid uncheck it, so entering a
    ''' row or saving always leaves edit mode.
    ''' </summary>
    Private Sub chkEdit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkEdit.CheckedChanged

        panEdit.Enabled = chkEdit.Checked

        If chkEdit.Checked Then
            chkEdit.BackColor = System.Drawing.Color.LightGreen
            txtHostName.Focus()

        Else
            chkEdit.BackColor = Me.BackColor
        End If


    End Sub

    Private Sub chkVNC_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkVNC.CheckedChanged

        If chkVNC.Checked Then
            chkVNC.BackColor = System.Drawing.Color.LightGreen
        Else
            chkVNC.BackColor = Me.BackColor
        End If


    End Sub
    ''' <summary>
    ''' Swallows the Return and Escape characters in these text boxes. Focus movement on Enter is
    ''' done by frmMain_KeyDown.
    ''' </summary>
    Private Sub TextBoxAll_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPassword.KeyPress, txtIpAddress.KeyPress, txtHostName.KeyPress, txtRDPW.KeyPress, txtRDPH.KeyPress

        If e.KeyChar = ChrW(Keys.Return) OrElse _
                e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The main form is hidden while the modal colour dialog is open. Afterwards lblColor takes the
    ''' public colours, and HostInfoSave later writes lblColor's colours to the host file.
    ''' </summary>
    Private Sub lblColor_DoubleClick(sender As Object, e As System.EventArgs) Handles lblColor.DoubleClick

        Dim frmColor As New frmColor

        Me.Visible = False
        '色選択フォームの表示および選択された色の取得
        frmColor.ShowDialog()
        lblColor.BackColor = pobjColorBack
        lblColor.ForeColor = pobjColorFore
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Shows or hides the size list and always hides the IP list, so only one pop-up is open at a
    ''' time. lblH_DoubleClick does the same.
    ''' </summary>
    Private Sub lblW_DoubleClick(sender As Object, e As System.EventArgs) Handles lblW.DoubleClick

        lstSize.Visible = Not lstSize.Visible
        lstIp.Visible = False

        If Not lstSize.Visible Then
        Else
            lstSize.BringToFront()
            lstSize.Focus()

        End If

    End Sub
    Private Sub lblH_DoubleClick(sender As Object, e As System.EventArgs) Handles lblH.DoubleClick

        lstSize.Visible = Not lstSize.Visible
        lstIp.Visible = False

        If Not lstSize.Visible Then
        Else
            lstSize.BringToFront()
            lstSize.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Splits an entry such as "1280 ×  800" on the multiplication sign into "1280 " and "  800",
    ''' then trims each part into the width and height boxes. With nothing selected, only one part
    ''' exists, the index error is caught and the list stays open.
    ''' </summary>
    Private Sub lstSize_DoubleClick(sender As Object, e As System.EventArgs) Handles lstSize.DoubleClick

        Dim strSize As String = lstSize.Text
        Dim strSizeArry() As String = strSize.Split("×")

        Try
            txtRDPW.Text = strSizeArry(0).Trim
            txtRDPH.Text = strSizeArry(1).Trim
            lstSize.Visible = False
            txtRDPW.Focus()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblIp_DoubleClick(sender As Object, e As System.EventArgs) Handles lblIp.DoubleClick
        lstIp.Visible = Not lstIp.Visible
        lstSize.Visible = False

        If Not lstIp.Visible Then
        Else
            lstIp.BringToFront()
            lstIp.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Fills the IP box with the chosen three-part prefix plus a dot, for example a.b.c becomes
    ''' a.b.c., and puts the caret at the end so only the last part needs typing.
    ''' </summary>
    Private Sub lstIp_DoubleClick(sender As Object, e As System.EventArgs) Handles lstIp.DoubleClick

        Dim strIp As String = lstIp.Text

        Try
            txtIpAddress.Text = strIp & "."
            lstIp.Visible = False
            txtIpAddress.Focus()
            txtIpAddress.SelectionStart = txtIpAddress.Text.Trim.Length

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Accepts exactly one dropped path that is not a folder and whose upper-cased full path
    ''' contains both ".EXE" and "VNC" anywhere. The path is then saved to the ini file at once. In
    ''' every other case iRet stays 0 and a warning shows: the folder message by default, or the
    ''' multiple-files or not-an-app message.
    ''' </summary>
    Private Sub txtVNC_DragDrop(sender As Object, e As DragEventArgs) Handles txtVNC.DragDrop
        Dim pathName() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Dim myFileAttributes As FileAttributes

        Dim strMsg As String = "フォルダは追加できません."

        Dim iRet As Integer = 0
        Dim strFullName As String = ""

        Application.DoEvents()

        If pathName.Length > 1 Then
            strMsg = "複数のファイルは追加できません."
        Else
            myFileAttributes = File.GetAttributes(pathName(0))

            If (myFileAttributes And FileAttributes.Directory) = FileAttributes.Directory Then
            Else
                strFullName = pIn2String(pathName(0)).ToUpper

                If strFullName.IndexOf(".EXE") = -1 Then
                    strMsg = "VNCアプリではないようです."
                ElseIf strFullName.IndexOf("VNC") = -1 Then
                    strMsg = "VNCアプリではないようです."
                Else
                    txtVNC.Text = pathName(0)
                    GetSaveFormSetting(basComm.eGetSave.eSave)
                    iRet = 1
                End If

            End If
        End If

        If iRet = 0 Then
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Only file drops get the Copy effect. Other data keeps the default effect, so DragDrop is not
    ''' raised for it.
    ''' </summary>
    Private Sub txtVNC_DragEnter(sender As Object, e As DragEventArgs) Handles txtVNC.DragEnter
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Exit Sub
        End If
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Only shows and hides a status message. mbolGridEventsOn is raised around it so RowEnter
    ''' ignores grid events during that time.
    ''' </summary>
    Private Sub objGrid_Sorted(sender As Object, e As System.EventArgs) Handles objGrid.Sorted
        mbolGridEventsOn = True
        pShowMessageLabel(Me, lblMessage, True, "Sort...")

        mbolGridEventsOn = False
        pShowMessageLabel(Me, lblMessage, False, "Saveing Data")

    End Sub

    ''' <summary>
    ''' Skipped while sorting, while already inside this handler, during a save, when the grid is
    ''' empty or when multi-select is on. Otherwise the entered row is loaded into the edit
    ''' controls.
    ''' </summary>
    Private Sub objGrid_RowEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles objGrid.RowEnter

        If mbolGridEventsOn Then GoTo Exit_Sub

        If mbolGridEventsRowEnter Then GoTo Exit_Sub
        If mbolSaveEvents Then GoTo Exit_Sub

        If Me.objGrid.Rows.Count = 0 Then GoTo Exit_Sub

        If objGrid.MultiSelect Then GoTo Exit_Sub

        mbolGridEventsRowEnter = True

        SetGridToText(e.RowIndex)

Exit_Sub:
        mbolGridEventsRowEnter = False

    End Sub

    ''' <summary>
    ''' A double click on either file column opens Explorer on the row's file path. A double click
    ''' on any other column connects to the row's host.
    ''' </summary>
    Private Sub objGrid_DoubleClick(sender As Object, e As System.EventArgs) Handles objGrid.DoubleClick

        If objGrid.RowCount = 0 Then Exit Sub

        Dim ColIndex As Integer = objGrid.CurrentCell.ColumnIndex
        Select Case ColIndex
            Case COL_FILE_FULL, COL_FILE_NM
                '------------------------
                '   フォルダを開く
                '------------------------
                Dim strFileNameFull As String = pIn2String(objGrid(COL_FILE_FULL, objGrid.CurrentCell.RowIndex).Value)
                pOpenExplorer(strFileNameFull)

            Case Else
                '------------------------
                '   RDPを開く
                '------------------------
                RDPConnect(objGrid.CurrentCell.RowIndex)

        End Select


    End Sub

    ''' <summary>
    ''' Edit mode is only offered when there is at least one row to edit.
    ''' </summary>
    Private Sub objMenuEdit_Click(sender As System.Object, e As System.EventArgs) Handles objMenuEdit.Click

        If objGrid.Rows.Count = 0 Then Exit Sub
        chkEdit.Checked = True

    End Sub
    ''' <summary>
    ''' Enables the panel directly without checking chkEdit, then clears the fields as Add New does.
    ''' </summary>
    Private Sub objMenuAddROW_Click(sender As System.Object, e As System.EventArgs) Handles objMenuAddROW.Click

        panEdit.Enabled = True
        cmdAddNew_Click(sender, e)

    End Sub
    ''' <summary>
    ''' Appends a copy of the current row. Values are copied cell by cell onto the clone. The copy's
    ''' file columns are emptied and it gets the copy mark, so HostInfoSave gives it a new
    ''' timestamped file instead of overwriting the original's. Any error leaves the grid as it
    ''' stood at that point.
    ''' </summary>
    Private Sub objMenuCopyROW_Click(sender As System.Object, e As System.EventArgs) Handles objMenuCopyROW.Click

        If objGrid.RowCount = 0 Then Exit Sub

        Try
            '-------------------
            '   選択行をまるごと追加
            '-------------------
            Dim row As DataGridViewRow = objGrid.CurrentRow
            Dim rowNew As DataGridViewRow = CType(row.Clone(), DataGridViewRow)

            Dim c As Integer
            For c = 0 To row.Cells.Count - 1

                With rowNew
                    .Cells(c).Value = row.Cells(c).Value
                End With

            Next

            objGrid.Rows.Add(rowNew)

            Dim iNew As Integer = objGrid.Rows.Count - 1

            ' The copy is numbered with the new row count and made current. That raises RowEnter,
            ' which loads it into the edit fields before the file fields are cleared again below.
            objGrid(COL_NO, iNew).Value = objGrid.Rows.Count
            objGrid.CurrentCell = objGrid.Rows(iNew).Cells(COL_NO)
            objGrid(COL_FILE_FULL, iNew).Value = ""
            objGrid(COL_FILE_NM, iNew).Value = ""
            objGrid(COL_MODE_COPY, iNew).Value = pMSG_MARK_ON
            lblModeCopy.Visible = True
            txtFileNameRead.Text = ""
            lblFileNameFull.Text = ""

            chkEdit.Checked = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' After a Yes, the row's file is moved into the BackUp folder. The row is removed only when
    ''' MoveFile reports ok, so a row with no file path is never removed. Afterwards the last row is
    ''' numbered with the row count and made current.
    ''' </summary>
    Private Sub objMenuDeleteROW_Click(sender As System.Object, e As System.EventArgs) Handles objMenuDeleteROW.Click

        If objGrid.RowCount = 0 Then Exit Sub

        Try
            Dim strMsg As String = ""

            Dim intResult As Integer = MsgBoxResult.No

            strMsg = pIn2String(objGrid(COL_HOST_NM, objGrid.CurrentCell.RowIndex).Value)
            strMsg &= vbCrLf & " Delete Row"
            intResult = MessageBox.Show(Me, strMsg, "Check", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If intResult = MsgBoxResult.No Then
                Exit Sub
            Else
            End If

            pRetVal = MoveFile(objGrid.CurrentCell.RowIndex)
            If pRetVal = eRetCode.failed Then
                Exit Sub
            End If

            '行の削除
            If Not objGrid.CurrentRow Is Nothing Then
                objGrid.Rows.Remove(objGrid.CurrentRow)
            End If
            If objGrid.Rows.Count = 0 Then
                Exit Sub
            End If

            Dim iNew As Integer = objGrid.Rows.Count - 1

            objGrid(COL_NO, iNew).Value = objGrid.Rows.Count
            objGrid.CurrentCell = objGrid.Rows(iNew).Cells(COL_NO)


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Forces Remote Desktop even for a host marked for the other app.
    ''' </summary>
    Private Sub objMenuRDP_Click(sender As Object, e As EventArgs) Handles objMenuRDP.Click

        If objGrid.RowCount = 0 Then Exit Sub

        RDPConnect(objGrid.CurrentCell.RowIndex, True)

    End Sub
    ''' <summary>
    ''' Runs the executable named in txtVNC with the row's IP address as its only argument. It does
    ''' nothing when the path is empty or pChk_File reports failed, and start errors are ignored.
    ''' </summary>
    Private Sub objMenuVNC_Click(sender As Object, e As EventArgs) Handles objMenuVNC.Click

        If objGrid.RowCount = 0 Then Exit Sub

        Try
            Dim intRowIndex As Integer = objGrid.CurrentCell.RowIndex
            Dim strFullName As String = txtVNC.Text.Trim
            Dim strIpAddress As String = pIn2String(objGrid(COL_IPADDRESS, intRowIndex).Value)

            If strFullName.Length = 0 Then
                Exit Sub
            Else
                '存在チェック
                If pChk_File(strFullName) = eRetCode.failed Then
                    Exit Sub
                End If

                Try
                    System.Diagnostics.Process.Start(strFullName, strIpAddress)
                Catch ex As Exception
                End Try

            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "FarmSeting"
    ''' <summary>
    ''' Checks, in this order, host name, IP present, IP valid through pIsIpAddress, and place. Only
    ''' the first failure is reported, with focus moved to that control. An exception is shown with
    ''' an error icon instead of a warning. Any message makes the result failed.
    ''' </summary>
    Private Function ChkFrom() As basComm.eRetCode

        Dim strMessage As String = ""

        ChkFrom = eRetCode.ok

        Dim bolError As Boolean = False

        Try

            If txtHostName.Text.Trim.Length = 0 Then
                strMessage = "Host Name is missing."
                txtHostName.Focus()

            ElseIf txtIpAddress.Text.Trim.Length = 0 Then
                strMessage = "IpAddress is missing."
                txtIpAddress.Focus()

            ElseIf pIsIpAddress(txtIpAddress.Text) = eRetCode.failed Then
                strMessage = "IpAddress is missing."
                txtIpAddress.Focus()

            ElseIf cmbPlace.Text.Trim.Length = 0 Then
                strMessage = "Plse is missing."
                cmbPlace.Focus()

            End If


        Catch ex As Exception
            strMessage = "ChkFrom. Error "
            strMessage &= vbCrLf & " " & ex.Message

            bolError = True
        End Try


        If strMessage.Length = 0 Then
            '---------
            'エラーなし
            '---------
        ElseIf bolError Then
            MessageBox.Show(Me, strMessage, "Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ChkFrom = eRetCode.failed
        Else
            MessageBox.Show(Me, strMessage, "Check", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ChkFrom = eRetCode.failed
        End If


    End Function

#End Region

#Region "ローカル関数"
    ''' <summary>
    ''' The ini file is named after the executable and this form. On read, defaults are set first
    ''' and the file is optional. Each line splits at its first colon, with the colon kept in the
    ''' key, so FONT_NAME:Arial gives the key FONT_NAME: and the value Arial. A path such as C:\x
    ''' keeps its own colon because the split happens at the key's colon.
    ''' </summary>
    Private Sub GetSaveFormSetting(bolGet As basComm.eGetSave)
        Dim strPath As String = pGetPathAppPathSetting()

        Dim strIniFileName As String = ""
        Dim strData As String = ""
        Dim inti As Integer = 0

        Dim strKey As String = ""
        Dim strValue As String = ""
        Dim dblValue As Double = 0
        Dim bolValue As Boolean = False

        'ファイル名
        strIniFileName = basFile.pAdd_PathFile(strPath, basFile.pGetApp2RouteExecuteName & "_" & Me.Name & ".ini")

        If bolGet = basComm.eGetSave.eGet Then
            'データ取得
            txtVNC.Text = ""
            cmbFont.Text = Me.Font.Name

            '存在しないのでreturn

            If Not System.IO.File.Exists(strIniFileName) Then Exit Sub

            '存在する場合データを読み込み
            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(strIniFileName, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try


                Do
                    '１行ずつ読み込む
                    strData = sr.ReadLine

                    ' ReadLine returns Nothing at end of file, and in VB Nothing equals "" for
                    ' strings. So the last read also takes this jump, and the loop condition then
                    ' ends the loop.
                    If strData = "" Then
                        '空白は除外
                        GoTo Continue_ReadLine
                    End If
                    inti = InStr(strData, ":")
                    If inti > 0 Then
                        strKey = Mid(strData, 1, inti)
                        strValue = Mid(strData, inti + 1)
                        If UCase(strValue) = "TRUE" Then
                            bolValue = True
                        Else
                            bolValue = False
                        End If

                        dblValue = pin2Number(strValue)

                        Select Case strKey
                            Case "FILE_FULLL_VNC:"
                                txtVNC.Text = strValue

                            Case "FONT_NAME:"
                                cmbFont.Text = strValue

                            Case Else
                                '何もしない

                        End Select

                    End If

Continue_ReadLine:

                Loop While Not strData Is Nothing

                sr.Close()

            Catch ex As Exception
                Exit Sub
            End Try

        Else
            '書込み
            If System.IO.File.Exists(strIniFileName) Then
                Try
                    IO.File.Delete(strIniFileName)
                Catch ex As Exception
                End Try

                If System.IO.File.Exists(strIniFileName) Then Exit Sub

            End If

            'ファイルが存在しない場合、ファイルを作成 
            Dim sw As New StreamWriter(strIniFileName, False, Encoding.GetEncoding("Shift-JIS"))
            Try
                sw.WriteLine("------------------------------------------------------")
                sw.WriteLine("# File Make Date:" & Now.ToString(basComm.pFORMAT_DATE_YMDTIME))
                sw.WriteLine("------------------------------------------------------")
                sw.WriteLine("FILE_FULLL_VNC:" & txtVNC.Text)
                sw.WriteLine("FONT_NAME:" & cmbFont.Text)

                sw.Close()
            Catch ex As Exception

            End Try

        End If


    End Sub
#End Region

#Region "ヘッダースタイル"

    ''' <summary>
    ''' Rebuilds every column from scratch on each load. Column width is the header text plus one
    ''' full-width character, measured in the form font, times a factor per column. For example, the
    ''' Place header is sized at five times the measured width. Every column is read-only with
    ''' automatic sorting, and the hidden columns appear only in debug mode.
    ''' </summary>
    Private Sub GridIni()

        '定数定義
        Const pgcW As String = "W"


        Dim intFontSize As Integer = 10


        '変数定義
        Dim strW As String = pgcW


        If intFontSize = 0 Then
            intFontSize = 9
        End If

        ' The Graphics object is created before the guard check, so it is disposed on the early
        ' exit as well as at the end.
        Dim g As Graphics = Me.CreateGraphics() 'Graphicsオブジェクトの作成 

        If Me.mbolGridEventsIni Then
            g.Dispose()
            Exit Sub
        End If
        mbolGridEventsIni = True
        pDoevents()


        Me.objGrid.Rows.Clear()
        Me.objGrid.Columns.Clear()

        Me.objGrid.AllowUserToAddRows = False
        Me.objGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        Me.objGrid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None


        Me.objGrid.Rows.Clear()
        Me.objGrid.Columns.Clear()
        Me.objGrid.EditMode = DataGridViewEditMode.EditOnEnter


        'Size
        Me.objGrid.RowTemplate.Height = 20
        Me.objGrid.RowTemplate.MinimumHeight = 20
        Me.objGrid.RowHeadersWidth = 20
        Me.objGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.objGrid.ColumnHeadersHeight = 40
        Me.objGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.objGrid.RowCount = 0
        Me.objGrid.MultiSelect = False


        ' The grid font comes from cmbFont, which Load fills from the ini file or the form font.
        Me.objGrid.Font = New System.Drawing.Font(cmbFont.Text, intFontSize, System.Drawing.FontStyle.Regular)

        '枠外の色の変更
        Me.objGrid.EnableHeadersVisualStyles = False
        Me.objGrid.ColumnHeadersDefaultCellStyle.BackColor = Me.BackColor
        Me.objGrid.RowHeadersDefaultCellStyle.BackColor = Me.BackColor


        Me.objGrid.Columns.Add("COL_" & COL_NO.ToString, "No")
        Me.objGrid.Columns.Add("COL_" & COL_PLACE_NM.ToString, "Place")
        Me.objGrid.Columns.Add("COL_" & COL_HOST_NM.ToString, "HostName")
        Me.objGrid.Columns.Add("COL_" & COL_TYPE_VNC.ToString, "VNC")
        Me.objGrid.Columns.Add("COL_" & COL_IPADDRESS.ToString, "IpAddress")
        Me.objGrid.Columns.Add("COL_" & COL_USER.ToString, "User")
        Me.objGrid.Columns.Add("COL_" & COL_SCREEN_W.ToString, "W")
        Me.objGrid.Columns.Add("COL_" & COL_SCREEN_H.ToString, "H")
        Me.objGrid.Columns.Add("COL_" & COL_COLOR.ToString, "Color")
        Me.objGrid.Columns.Add("COL_" & COL_PASSWORD.ToString, "Password")
        Me.objGrid.Columns.Add("COL_" & COL_FILE_FULL.ToString, "FileFull")
        Me.objGrid.Columns.Add("COL_" & COL_FILE_NM.ToString, "FileName")
        Me.objGrid.Columns.Add("COL_" & COL_MODE_COPY.ToString, "ModeCopy")

        For Each col As DataGridViewColumn In objGrid.Columns
            'Headerテキスト 
            Me.objGrid.Columns(col.Index).ReadOnly = True
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            col.SortMode = DataGridViewColumnSortMode.Automatic

            strW = objGrid.Columns(col.Index).HeaderCell.Value & "あ"
            '表示領域とフォントのオブジェクトを渡してあげる 
            col.Width = g.MeasureString(strW, Me.Font).Width
            '縦位置調整 
            Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            '最初にメニュー名で列幅を設定する場合はここから追加設定する 
            Select Case col.Index
                Case COL_NO
                    col.Width = g.MeasureString(strW, Me.Font).Width * 1
                    Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                Case COL_PLACE_NM
                    col.Width = g.MeasureString(strW, Me.Font).Width * 5
                    Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case COL_HOST_NM
                    col.Width = g.MeasureString(strW, Me.Font).Width * 2
                    Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case COL_TYPE_VNC
                    col.Width = g.MeasureString(strW, Me.Font).Width * 1
                    col.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                Case COL_IPADDRESS
                    col.Width = g.MeasureString(strW, Me.Font).Width * 2
                    Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case COL_USER
                    col.Width = g.MeasureString(strW, Me.Font).Width * 2
                    Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case COL_SCREEN_W, COL_SCREEN_H
                    col.Width = g.MeasureString(strW, Me.Font).Width * 2
                    Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                Case COL_COLOR
                    col.Visible = pbolDebugMode
                    col.Width = g.MeasureString(strW, Me.Font).Width * 2
                    Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                Case COL_PASSWORD, COL_FILE_FULL, COL_MODE_COPY
                    col.Visible = pbolDebugMode
                    col.Width = g.MeasureString(strW, Me.Font).Width * 2
                    Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case COL_FILE_NM
                    col.Visible = pbolDebugMode
                    col.Width = g.MeasureString(strW, Me.Font).Width * 3
                    Me.objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            End Select

        Next

        '固定列の選定
        Me.objGrid.Columns(COL_HOST_NM).Frozen = True
        g.Dispose()

        '描画(DoEvents) 
        pDoevents()

        mbolGridEventsIni = False

    End Sub
#End Region

#Region "データ取得"

    ''' <summary>
    ''' Reads every matching host file, keeps those passing the place filter, sorts them by place
    ''' then host and fills the grid. It also rebuilds the place lists and the IP prefix list. The
    ''' result is ok only when the whole block finishes without an exception. Redraw is suspended
    ''' during the fill and resumed at Exit_Sub.
    ''' </summary>
    Private Function HostInfoGetList(bolAddWherePlace As Boolean) As basComm.eRetCode
        Dim eR As basComm.eRetCode = eRetCode.failed
        Dim intY As Integer = 0
        Dim strPathBase As String = pGetPathAppPathSetting()

        Dim strFileNameFull() As String = Nothing
        Dim intGo As Integer = 0

        Dim srFile As System.IO.StreamReader = Nothing
        Dim bolExistsFile As Boolean = False
        Dim rec As String = ""

        Dim inti As Integer = 0
        Dim strKey As String = ""
        Dim dblNumber As Double = 0
        Dim strValue As String = ""

        Dim bolValue As Boolean = False

        Dim strIpAddress3Work() As String = Nothing

        Dim intKUGI As Integer = Len(mKEY_KUGI)

        Dim bolChek As Boolean = False

        Dim colPlace As New List(Of String)
        Dim colIp3 As New List(Of String)

        Dim bolAdd As Boolean = False

        Dim info As New minfRow
        Dim colWork As New List(Of minfRow)

        '初期化
        GridIni()

        'プレース
        cmbPlace.Items.Clear()
        If bolAddWherePlace Then
            cmbPlaceWhere.Items.Clear()
            cmbPlaceWhere.Items.Add("-")
            cmbPlaceWhere.SelectedIndex = 0
        End If

        lstIp.Items.Clear()

        pControlRedrawOff(objGrid)

        '----------------------
        '  データ読込
        '----------------------

        Try
            '拡張子txtのファイルを取得する
            strFileNameFull = Directory.GetFiles(strPathBase, "*" & mFileKeyName & "*" & ".txt", SearchOption.TopDirectoryOnly)
            If strFileNameFull.Length = 0 Then
                Exit Try
            End If

            For intGo = 0 To strFileNameFull.Count - 1
                info = New minfRow
                info.strFileFull = strFileNameFull(intGo)


                Try
                    srFile = New System.IO.StreamReader(strFileNameFull(intGo), Encoding.GetEncoding("Shift-JIS"))
                    bolExistsFile = True

                    bolChek = False
                    Do
                        rec = srFile.ReadLine

                        If IsNothing(rec) Then
                            GoTo Continue_ReadLine
                        End If
                        ' The key runs through the end of the first separator and the value is the
                        ' line with the key removed. For example, in USER_@:@_:admin the separator
                        ' starts at position 5 and has 6 characters, so Mid takes 5+6-1 = 10
                        ' characters (USER_@:@_:) and the value is admin. Lines without a
                        ' separator, such as the # footer, are ignored.
                        inti = InStr(rec, mKEY_KUGI)
                        If inti > 0 Then
                            strKey = Mid(rec, 1, inti + intKUGI - 1)
                            strValue = rec.Replace(strKey, "")

                            If UCase(strValue) = "TRUE" Then
                                bolValue = True
                            Else
                                bolValue = False
                            End If
                            dblNumber = pIn2Number(strValue)

                            Select Case strKey
                                Case mKEY_PLACE
                                    info.strPlaceNm = strValue
                                    colPlace.Add(strValue)
                                Case mKEY_HOST
                                    info.strHostNm = strValue
                                Case mKEY_VNC
                                    info.bolVNC = bolValue
                                Case mKEY_IPADDRESS
                                    info.strIpAddress = strValue
                                    ' Only values with more than three dot-separated parts give a
                                    ' prefix, so a.b.c.d adds a.b.c to the IP pop-up list.
                                    strIpAddress3Work = strValue.Split(".")
                                    If strIpAddress3Work.Length > 3 Then
                                        colIp3.Add(strIpAddress3Work(0) & "." & strIpAddress3Work(1) & "." & strIpAddress3Work(2))
                                    Else
                                        'IPアドレスANDがなし
                                    End If
                                Case mKEY_USER
                                    info.strUser = strValue
                                Case mKEY_SCREEN_W
                                    info.intW = dblNumber
                                Case mKEY_SCREEN_H
                                    info.intH = dblNumber
                                Case mKEY_COLOR_FORE
                                    info.objColorFore = System.Drawing.ColorTranslator.FromOle(pIn2Number(strValue))
                                Case mKEY_COLOR_BACK
                                    info.objColorBack = System.Drawing.ColorTranslator.FromOle(pIn2Number(strValue))
                                Case mKEY_PASSWORD
                                    ' Passwords are stored Base64-encoded by HostInfoSave and
                                    ' decoded here into the grid.
                                    info.strPassword = basComm.pBase64Decord(strValue)

                            End Select

                        End If

Continue_ReadLine:

                    Loop While Not rec Is Nothing

                    srFile.Close()


                Catch ex As Exception
                    ' A read error skips only this file and moves to the next one.
                    If Not srFile Is Nothing Then srFile.Close()
                    GoTo Continue_Next
                End Try

                If Not bolExistsFile Then GoTo Exit_Sub
                srFile.Close()


                bolAdd = False
                ' "-" means no filter. Otherwise the stored place must equal the filter text
                ' exactly, and HostInfoSave stores places upper-cased.
                If cmbPlaceWhere.Text = "-" Then
                    bolAdd = True
                ElseIf cmbPlaceWhere.Text = info.strPlaceNm Then
                    bolAdd = True
                Else
                    bolAdd = False
                End If

                If Not bolAdd Then
                    GoTo Continue_Next

                End If

                colWork.Add(info)

Continue_Next:
            Next


            If colWork.Count = 0 Then Exit Try


            ' Sorting here puts rows in place-then-host order, and No is the 1-based position in
            ' that order.
            Dim query = From x In colWork
                        Order By x.strPlaceNm, x.strHostNm

            Dim colWork2 = query.ToList

            For intY = 0 To colWork2.Count - 1
                info = colWork2(intY)

                objGrid.Rows.Add()

                inti = objGrid.Rows.Count - 1

                objGrid(COL_NO, inti).Value = objGrid.Rows.Count
                objGrid(COL_PLACE_NM, inti).Value = info.strPlaceNm
                objGrid(COL_HOST_NM, inti).Value = info.strHostNm

                If Not info.bolVNC Then
                    objGrid(COL_TYPE_VNC, inti).Value = ""
                Else
                    objGrid(COL_TYPE_VNC, inti).Value = pMSG_MARK_OK
                End If

                objGrid(COL_IPADDRESS, inti).Value = info.strIpAddress
                objGrid(COL_USER, inti).Value = info.strUser

                objGrid(COL_SCREEN_W, inti).Value = info.intW.ToString
                objGrid(COL_SCREEN_H, inti).Value = info.intH.ToString

                objGrid(COL_PASSWORD, inti).Value = info.strPassword
                objGrid(COL_FILE_FULL, inti).Value = info.strFileFull
                objGrid(COL_FILE_NM, inti).Value = pGetFilePathName2FileNameNet(info.strFileFull)



                ' Each row's stored colours tint the Place, Host and colour-sample cells.
                objGrid(COL_PLACE_NM, inti).Style.ForeColor = info.objColorFore
                objGrid(COL_PLACE_NM, inti).Style.BackColor = info.objColorBack

                objGrid(COL_HOST_NM, inti).Style.ForeColor = info.objColorFore
                objGrid(COL_HOST_NM, inti).Style.BackColor = info.objColorBack

                objGrid(COL_COLOR, inti).Value = "sample"
                objGrid(COL_COLOR, inti).Style.ForeColor = info.objColorFore
                objGrid(COL_COLOR, inti).Style.BackColor = info.objColorBack

            Next

            'プレース
            If colPlace.Count = 0 Then
            Else
                ' Duplicate places are removed before they feed the edit combo and, on a full
                ' reload, the filter combo.
                colPlace = colPlace.Distinct.ToList
                For intY = 0 To colPlace.Count - 1
                    cmbPlace.Items.Add(colPlace(intY))

                    If bolAddWherePlace Then
                        cmbPlaceWhere.Items.Add(colPlace(intY))
                    End If
                Next
                cmbPlace.Sorted = True

                If bolAddWherePlace Then
                    cmbPlaceWhere.Sorted = True
                    cmbPlaceWhere.SelectedIndex = 0
                End If

            End If

            'IP
            If colIp3.Count = 0 Then
            Else
                colIp3 = colIp3.Distinct.ToList
                For intY = 0 To colIp3.Count - 1
                    lstIp.Items.Add(colIp3(intY))
                Next
                lstIp.Sorted = True

            End If

            '大きさ
            If objGrid.RowCount = 0 Then
            Else

                Dim intC As Integer '列数

                For Each col As DataGridViewColumn In objGrid.Columns

                    intC = col.Index
                    Select Case intC
                        ' Only the Place, Host and IP columns are fitted to their content, then
                        ' widened by 20 pixels.
                        Case COL_PLACE_NM, COL_HOST_NM, COL_IPADDRESS
                        Case Else
                            Continue For

                    End Select

                    Me.objGrid.AutoResizeColumn(col.Index, System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells)

                    col.Width += 20

                Next

                ' Loads the first row into the edit panel so the form opens with a host selected.
                SetGridToText(0)

            End If


            eR = basComm.eRetCode.failed

            eR = basComm.eRetCode.ok

        Catch ex As Exception

        End Try


Exit_Sub:
        pControlRedrawOn(objGrid)

        Return eR

    End Function

#End Region

#Region "データ保存"

    ''' <summary>
    ''' Chooses the target file first. A loaded row (txtFileNameRead set) overwrites its own file.
    ''' Copy mode or a new host gets a timestamped name. When lblFileNameFull shows a file, the
    ''' target is renamed to bk_ plus its name before writing, and that backup is deleted only after
    ''' a successful write.
    ''' </summary>
    Private Function HostInfoSave() As basComm.eRetCode
        Dim eR As basComm.eRetCode = eRetCode.failed
        Dim strPathBase As String = pGetPathAppPathSetting()

        Dim strKeyDate As String = Now.ToString("yyyyMMddHHmmss")
        Dim strFileNameNewData As String = mFileKeyName & "_" & strKeyDate & ".txt"

        Dim strFileNameRead As String = txtFileNameRead.Text.Trim
        Dim strFileNameFull As String = basFile.pAdd_PathFileNet(strPathBase, strFileNameNewData)
        Dim strFileNameFullBackUP As String = ""

        Dim bolReName As Boolean = False
        Dim bolError As Boolean = False

        Dim sw As StreamWriter = Nothing
        Dim bolOpen As Boolean = False

        ' lblRowNo holds the zero-based grid index from SetGridToText. An empty label with no file
        ' turns into -1, meaning a new row is appended after saving.
        Dim intRowNo As Integer = CType(pIn2Number(lblRowNo.Text.Trim), Integer)
        Dim bolModeCopy As Boolean = lblModeCopy.Visible

        '----------------
        '   ファイル名決定
        '----------------

        If strFileNameRead.Trim.Length > 0 Then
            strFileNameFull = basFile.pAdd_PathFileNet(strPathBase, strFileNameRead)
            bolReName = True

        ElseIf bolModeCopy Then
            strFileNameFull = basFile.pAdd_PathFileNet(strPathBase, strFileNameNewData)
            bolReName = False

        End If
        '古いファイルが不明の場合

        If lblFileNameFull.Text.Trim.Length = 0 Then
            If lblRowNo.Text.Length = 0 Then
                intRowNo = -1
            Else
            End If
        Else
            bolReName = True
            strFileNameFullBackUP = basFile.pAdd_PathFileNet(strPathBase, "bk_" & pGetFilePathName2FileNameNet(strFileNameFull))
            basFile.pFileDelete(strFileNameFullBackUP, "")
            basFile.pFileRename(strFileNameFull, strFileNameFullBackUP, False)
        End If

        basFile.pFileDelete(strFileNameFull, "")

        Try
            '------------------
            '書込み
            '------------------
            sw = New StreamWriter(strFileNameFull, False, Encoding.GetEncoding("Shift-JIS"))
            bolOpen = True

            sw.WriteLine("")
            '場所
            sw.WriteLine(mKEY_PLACE & pIn2String(cmbPlace.Text.Trim.ToUpper))

            'ホスト名
            sw.WriteLine(mKEY_HOST & pIn2String(txtHostName.Text.Trim.ToUpper))

            'VNCか
            sw.WriteLine(mKEY_VNC & chkVNC.Checked.ToString)

            'IPアドレス
            sw.WriteLine(mKEY_IPADDRESS & pIn2String(txtIpAddress.Text.Trim.ToUpper))

            'ユーザ
            sw.WriteLine(mKEY_USER & pIn2String(txtUser.Text.Trim.ToString))

            'SIZE
            sw.WriteLine(mKEY_SCREEN_W & pIn2Number(txtRDPW.Text.Trim.ToString))
            sw.WriteLine("")
            sw.WriteLine(mKEY_SCREEN_H & pIn2Number(txtRDPH.Text.Trim.ToString))

            sw.WriteLine(mKEY_COLOR_FORE & pConvertColor2Num(lblColor.ForeColor))
            sw.WriteLine(mKEY_COLOR_BACK & pConvertColor2Num(lblColor.BackColor))

            'パスワード
            If txtPassword.Text.Trim.Length = 0 Then
                sw.WriteLine(mKEY_PASSWORD)
            Else
                sw.WriteLine(mKEY_PASSWORD & basComm.pBase64Encord(txtPassword.Text.Trim))
            End If

            '---------------
            '   時と人
            '---------------
            sw.WriteLine("")
            sw.WriteLine("#---#----#----#----#----#----#----#----#----#----#")
            sw.WriteLine("# Computer Name : " & pGetComputerName)
            sw.WriteLine("# User Name     : " & pGetUserName)
            sw.WriteLine("# Create Date   : " & Now.ToString("yyyy/MM/dd HH:mm:ss"))
            sw.WriteLine("#")
            sw.WriteLine("# Application   : " & pGetAppExeName)
            sw.WriteLine("# Version       : " & pGetAppVersion(True))
            sw.WriteLine("#---#----#----#----#----#----#----#----#----#----#")

            pAddComboBoxItem(cmbPlace.Text.Trim.ToUpper, cmbPlace)


            eR = basComm.eRetCode.ok


        Catch ex As Exception
            Dim strMsg As String

            strMsg = "HostInfoSave.Error "
            strMsg &= vbCrLf & " " & ex.Message
            MessageBox.Show(Me, strMsg, "Check", MessageBoxButtons.OK, MessageBoxIcon.Error)

            bolError = True

        Finally
            If Not bolOpen Then
            Else
                sw.Close() 'アプリケーション終了時にはファイルを閉める 
            End If
        End Try


        ' After a successful write, the backup is removed. For a new or copied host, the row gets
        ' its new file name and loses the copy mark. SetTextToGrid then copies every edited field
        ' into the row. A failed write leaves the backup and the grid as they were.
        If bolError Then
            '失敗
        Else
            basFile.pFileDelete(strFileNameFullBackUP, "")

            If bolReName Then
            Else
                If intRowNo = -1 Then
                    objGrid.Rows.Add()
                    intRowNo = objGrid.Rows.Count - 1
                    If lblRowNo.Text.Length = 0 Then
                        lblRowNo.Text = intRowNo
                    End If
                Else
                End If

                objGrid(COL_FILE_FULL, intRowNo).Value = strFileNameFull
                objGrid(COL_FILE_NM, intRowNo).Value = pGetFilePathName2FileNameNet(strFileNameFull)
                lblFileNameFull.Text = " " & objGrid(COL_FILE_NM, intRowNo).Value
                objGrid(COL_MODE_COPY, intRowNo).Value = ""
                lblModeCopy.Visible = False
            End If

            SetTextToGrid(intRowNo)

        End If


        Return eR

    End Function
    ''' <summary>
    ''' Moves the row's file into a BackUp subfolder, first deleting any file there with the same
    ''' name. The result is ok only when the file exists in BackUp afterwards. An empty file path
    ''' returns failed without moving anything.
    ''' </summary>
    Private Function MoveFile(intRowNo As Integer) As basComm.eRetCode
        Dim eR As basComm.eRetCode = eRetCode.failed

        Try
            Dim strPathBase As String = pGetPathAppPathSetting()
            Dim strPathName As String = pIn2String(objGrid(COL_FILE_FULL, intRowNo).Value)
            Dim strFileNameNet As String = pIn2String(objGrid(COL_FILE_NM, intRowNo).Value)

            '---------
            'Backupフォルダ作成
            '---------
            Dim strPath As String = basFile.pAdd_PathFileNet(strPathBase, "BackUp")
            Dim strFileNameFull As String = ""

            basFile.pCreateFolder(strPath)

            '---------
            'ファイル存在確認
            '---------
            If strPathName.Length = 0 Then
                Exit Try
            End If

            strFileNameNet = basFile.pGetFilePathName2FileNameNet(strPathName)
            strFileNameFull = basFile.pAdd_PathFileNet(strPath, strFileNameNet)

            '---------
            'ファイル削除
            '---------
            pRetVal = basFile.pFileDelete(strFileNameFull, "")

            '---------
            'ファイル移動
            '---------
            basFile.pFileMove(strPathName, strFileNameFull)

            '---------
            'ファイル存在確認
            '---------
            pRetVal = pChk_File(strFileNameFull)
            If pRetVal = eRetCode.failed Then
                eR = basComm.eRetCode.failed
                Exit Try
            End If
            eR = basComm.eRetCode.ok

        Catch ex As Exception

        End Try


        Return eR
    End Function

#End Region

#Region "データ表示"
    ''' <summary>
    ''' Copies one grid row into the edit controls and leaves edit mode. lblRowNo gets the row index
    ''' and txtFileNameRead the file name, which together tell HostInfoSave which file and row a
    ''' later save updates.
    ''' </summary>
    Private Sub SetGridToText(intRowNo As Integer)

        chkEdit.Checked = False
        lstSize.Visible = False
        lstIp.Visible = False

        cmbPlace.Text = objGrid(COL_PLACE_NM, intRowNo).Value
        txtHostName.Text = objGrid(COL_HOST_NM, intRowNo).Value
        txtFileNameRead.Text = objGrid(COL_FILE_NM, intRowNo).Value

        If objGrid(COL_TYPE_VNC, intRowNo).Value = pMSG_MARK_OFF Then
            chkVNC.Checked = False
        Else
            chkVNC.Checked = True
        End If

        txtIpAddress.Text = objGrid(COL_IPADDRESS, intRowNo).Value

        txtUser.Text = objGrid(COL_USER, intRowNo).Value
        txtRDPW.Text = pIn2Number(objGrid(COL_SCREEN_W, intRowNo).Value)
        txtRDPH.Text = pIn2Number(objGrid(COL_SCREEN_H, intRowNo).Value)

        If pIn2String(objGrid(COL_MODE_COPY, intRowNo).Value).Length = 0 Then
            lblModeCopy.Visible = False
        Else
            lblModeCopy.Visible = True
        End If

        lblColor.BackColor = objGrid(COL_COLOR, intRowNo).Style.BackColor
        lblColor.ForeColor = objGrid(COL_COLOR, intRowNo).Style.ForeColor
        txtPassword.Text = objGrid(COL_PASSWORD, intRowNo).Value
        lblRowNo.Text = intRowNo
        lblFileNameFull.Text = " " & objGrid(COL_FILE_NM, intRowNo).Value

    End Sub
    ''' <summary>
    ''' Copies the edit controls back into a row and upper-cases place, host and IP to match what
    ''' was saved. The No cell is set to index+1 only while Place is still empty, which is the case
    ''' for a row just appended by HostInfoSave.
    ''' </summary>
    Private Sub SetTextToGrid(intRowNo As Integer)

        chkEdit.Checked = False
        lstSize.Visible = False
        lstIp.Visible = False

        Try

            If pIn2String(objGrid(COL_PLACE_NM, intRowNo).Value).Length = 0 Then
                objGrid(COL_NO, intRowNo).Value = intRowNo + 1
            End If

            objGrid(COL_PLACE_NM, intRowNo).Value = cmbPlace.Text.Trim.ToUpper
            objGrid(COL_HOST_NM, intRowNo).Value = txtHostName.Text.Trim.ToUpper

            If chkVNC.Checked = False Then
                objGrid(COL_TYPE_VNC, intRowNo).Value = pMSG_MARK_OFF
            Else
                objGrid(COL_TYPE_VNC, intRowNo).Value = pMSG_MARK_OK
            End If

            objGrid(COL_IPADDRESS, intRowNo).Value = txtIpAddress.Text.Trim.ToUpper

            objGrid(COL_USER, intRowNo).Value = txtUser.Text.Trim

            objGrid(COL_SCREEN_W, intRowNo).Value = pIn2Number(txtRDPW.Text)
            objGrid(COL_SCREEN_H, intRowNo).Value = pIn2Number(txtRDPH.Text)

            objGrid(COL_COLOR, intRowNo).Style.BackColor = lblColor.BackColor
            objGrid(COL_COLOR, intRowNo).Style.ForeColor = lblColor.ForeColor
            objGrid(COL_COLOR, intRowNo).Value = "smaple"

            objGrid(COL_PASSWORD, intRowNo).Value = txtPassword.Text.Trim

            objGrid(COL_PLACE_NM, intRowNo).Style.BackColor = lblColor.BackColor
            objGrid(COL_PLACE_NM, intRowNo).Style.ForeColor = lblColor.ForeColor

            objGrid(COL_HOST_NM, intRowNo).Style.BackColor = lblColor.BackColor
            objGrid(COL_HOST_NM, intRowNo).Style.ForeColor = lblColor.ForeColor

        Catch ex As Exception

        End Try


    End Sub
#End Region

#Region "RUN"
    ''' <summary>
    ''' The row is read from objGrid.CurrentCell, and both callers pass that same index. The other
    ''' app is used only when the row carries a VNC mark, a path is set and RDP is not forced.
    ''' Otherwise mstsc is started, or nothing happens when the host name is empty.
    ''' </summary>
    Private Sub RDPConnect(intRowNo As Integer, Optional bolRDPConnect As Boolean = False)
        Dim intRow As Integer = objGrid.CurrentCell.RowIndex
        Dim strHostName As String = pIn2String(objGrid(COL_HOST_NM, intRow).Value)
        Dim strIpAddress As String = pIn2String(objGrid(COL_IPADDRESS, intRow).Value)
        Dim strUser As String = pIn2String(objGrid(COL_USER, intRow).Value)
        Dim strPassword As String = pIn2String(objGrid(COL_PASSWORD, intRow).Value)

        Dim intWidth As Integer = CType(pIn2Number(objGrid(COL_SCREEN_W, intRow).Value), Integer)
        Dim intHeght As Integer = CType(pIn2Number(objGrid(COL_SCREEN_H, intRow).Value), Integer)

        Dim strTypeVNC As String = pIn2String(objGrid(COL_TYPE_VNC, intRow).Value)
        Dim strFileFullVNC As String = txtVNC.Text.Trim

        Dim strAppName = "mstsc"
        Dim strParam As String = "/admin /v:" & strIpAddress & " /prompt "
        Dim strCmdKey As String = ""

        If bolRDPConnect Then
            strTypeVNC = ""
        Else
            If txtVNC.Text.Trim.Length = 0 Then
                If strTypeVNC.Length = 0 Then
                Else
                    strTypeVNC = ""
                End If

            Else

            End If
        End If

        If strTypeVNC.Length > 0 Then

            '別のアプリを立ち上げる
            Try

                System.Diagnostics.Process.Start(strFileFullVNC, strIpAddress)
            Catch ex As Exception
            End Try

        Else

            ' Width and height both 9999 means full screen on all monitors, and width 9999 alone
            ' means full screen. Otherwise each size is passed only above 500. For example, 1280
            ' by 800 adds /W:1280 /H:800, while 9999 by 1080 adds only /f.
            If intWidth = 9999 And intHeght = 9999 Then
                '全画面
                strParam &= " /f /multimon"
            ElseIf intWidth = 9999 Then
                If intWidth > 500 Then
                    strParam &= " /f"
                End If
            Else
                If intWidth > 500 Then
                    strParam &= " /W:" & intWidth.ToString
                End If
                If intHeght > 500 Then
                    strParam &= " /H:" & intHeght.ToString
                End If

            End If

            If strHostName.Length = 0 Then
            Else

                ' The password goes to the clipboard for pasting at the prompt. A stored
                ' credential for TERMSRV/<ip> is added with cmdkey only when both user and
                ' password are present and none of IP, user or password contains a double quote or
                ' percent sign, which would break the quoted arguments.
                If strPassword.Length = 0 Then
                Else
                    'パスワードをクリップボードにコピーする
                    'クリップボードにデータを設定
                    System.Windows.Forms.Clipboard.SetText(strPassword)
                End If

                Try

                    If strUser.Length = 0 Or strPassword.Length = 0 Then
                    ElseIf (strIpAddress & strUser & strPassword).IndexOfAny(New Char() {""""c, "%"c}) >= 0 Then
                    Else
                        strCmdKey = "cmdKey /generic:""TERMSRV/" & strIpAddress & """ /user:""" & strUser & """ /pass:""" & strPassword & """"
                        pRuncmd(strCmdKey)
                    End If

                    System.Diagnostics.Process.Start(strAppName, strParam)
                Catch ex As Exception
                End Try

            End If
        End If

    End Sub

#End Region

#Region "FarmSeting"
    ''' <summary>
    ''' Fills cmbFont with every installed font family name. GridIni uses the chosen name for the
    ''' grid font.
    ''' </summary>
    Private Sub SetFontName()
        ' InstalledFontCollectionオブジェクトの作成
        Dim ifc As New System.Drawing.Text.InstalledFontCollection()

        'インストールされているすべてのフォントファミリーを取得
        Dim ffs As System.Drawing.FontFamily() = ifc.Families

        'すべて列挙する
        Dim ff As System.Drawing.FontFamily
        For Each ff In ffs
            cmbFont.Items.Add(ff.Name)
        Next

    End Sub

    ''' <summary>
    ''' Presets in the form "width × height", which lstSize_DoubleClick splits on the multiplication
    ''' sign. The 9999 entry gives the width-only full-screen case in RDPConnect.
    ''' </summary>
    Private Sub SetDisplaySize()

        lstSize.Items.Clear()
        lstSize.Items.Add("1280 ×  800")
        lstSize.Items.Add(" 800 ×  600")
        lstSize.Items.Add("1024 ×  768")
        lstSize.Items.Add("1280 ×  720")
        lstSize.Items.Add("1280 × 1024")
        lstSize.Items.Add("1400 × 1050")
        lstSize.Items.Add("1440 ×  900")
        lstSize.Items.Add("1680 × 1050")
        lstSize.Items.Add("1920 × 1080")
        lstSize.Items.Add("9999 × 1080")
    End Sub

#End Region

End Class
