<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.panEdit = New System.Windows.Forms.Panel()
        Me.lblModeCopy = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.cmdFullScreen = New System.Windows.Forms.Button()
        Me.cmbPlace = New System.Windows.Forms.ComboBox()
        Me.chkVNC = New System.Windows.Forms.CheckBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRDPH = New System.Windows.Forms.TextBox()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdAddNew = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblIp = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblH = New System.Windows.Forms.Label()
        Me.lblW = New System.Windows.Forms.Label()
        Me.txtHostName = New System.Windows.Forms.TextBox()
        Me.txtRDPW = New System.Windows.Forms.TextBox()
        Me.cmdViewPW = New System.Windows.Forms.Button()
        Me.txtIpAddress = New System.Windows.Forms.TextBox()
        Me.chkEdit = New System.Windows.Forms.CheckBox()
        Me.objGrid = New System.Windows.Forms.DataGridView()
        Me.objMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuCopyROW = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuAddROW = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuDeleteROW = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtVNC = New System.Windows.Forms.TextBox()
        Me.cmdCreateDeskTop = New System.Windows.Forms.Button()
        Me.cmdOpenExplorer = New System.Windows.Forms.Button()
        Me.cmdMin = New System.Windows.Forms.Button()
        Me.cmdSetting = New System.Windows.Forms.Button()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdSearchWhere = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.lblRowNo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblFileNameFull = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lstSize = New System.Windows.Forms.ListBox()
        Me.lstIp = New System.Windows.Forms.ListBox()
        Me.txtFileNameRead = New System.Windows.Forms.TextBox()
        Me.cmbFont = New System.Windows.Forms.ComboBox()
        Me.cmbPlaceWhere = New System.Windows.Forms.ComboBox()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuRDP = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuVNC = New System.Windows.Forms.ToolStripMenuItem()
        Me.panEdit.SuspendLayout()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objMenu.SuspendLayout()
        Me.objStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'panEdit
        '
        Me.panEdit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panEdit.Controls.Add(Me.txtUser)
        Me.panEdit.Controls.Add(Me.cmdFullScreen)
        Me.panEdit.Controls.Add(Me.cmbPlace)
        Me.panEdit.Controls.Add(Me.chkVNC)
        Me.panEdit.Controls.Add(Me.cmdSave)
        Me.panEdit.Controls.Add(Me.Label2)
        Me.panEdit.Controls.Add(Me.txtRDPH)
        Me.panEdit.Controls.Add(Me.lblColor)
        Me.panEdit.Controls.Add(Me.cmdCancel)
        Me.panEdit.Controls.Add(Me.cmdAddNew)
        Me.panEdit.Controls.Add(Me.txtPassword)
        Me.panEdit.Controls.Add(Me.lblIp)
        Me.panEdit.Controls.Add(Me.Label44)
        Me.panEdit.Controls.Add(Me.lblH)
        Me.panEdit.Controls.Add(Me.lblW)
        Me.panEdit.Controls.Add(Me.txtHostName)
        Me.panEdit.Controls.Add(Me.txtRDPW)
        Me.panEdit.Controls.Add(Me.cmdViewPW)
        Me.panEdit.Controls.Add(Me.txtIpAddress)
        Me.panEdit.Location = New System.Drawing.Point(6, 30)
        Me.panEdit.Name = "panEdit"
        Me.panEdit.Size = New System.Drawing.Size(579, 94)
        Me.panEdit.TabIndex = 0
        '
        'lblModeCopy
        '
        Me.lblModeCopy.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblModeCopy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblModeCopy.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModeCopy.ForeColor = System.Drawing.Color.White
        Me.lblModeCopy.Location = New System.Drawing.Point(279, 5)
        Me.lblModeCopy.Name = "lblModeCopy"
        Me.lblModeCopy.Size = New System.Drawing.Size(86, 22)
        Me.lblModeCopy.TabIndex = 332
        Me.lblModeCopy.Text = "Copy MODE"
        Me.lblModeCopy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUser
        '
        Me.txtUser.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtUser.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtUser.Location = New System.Drawing.Point(3, 62)
        Me.txtUser.MaxLength = 50
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(110, 20)
        Me.txtUser.TabIndex = 13
        Me.objToolTip.SetToolTip(Me.txtUser, "User Name")
        '
        'cmdFullScreen
        '
        Me.cmdFullScreen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFullScreen.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFullScreen.Location = New System.Drawing.Point(419, 60)
        Me.cmdFullScreen.Name = "cmdFullScreen"
        Me.cmdFullScreen.Size = New System.Drawing.Size(26, 27)
        Me.cmdFullScreen.TabIndex = 331
        Me.cmdFullScreen.TabStop = False
        Me.cmdFullScreen.Text = "f"
        Me.cmdFullScreen.UseVisualStyleBackColor = False
        '
        'cmbPlace
        '
        Me.cmbPlace.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPlace.FormattingEnabled = True
        Me.cmbPlace.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbPlace.Location = New System.Drawing.Point(323, 30)
        Me.cmbPlace.Name = "cmbPlace"
        Me.cmbPlace.Size = New System.Drawing.Size(179, 21)
        Me.cmbPlace.TabIndex = 12
        '
        'chkVNC
        '
        Me.chkVNC.AutoSize = True
        Me.chkVNC.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVNC.Location = New System.Drawing.Point(450, 65)
        Me.chkVNC.Name = "chkVNC"
        Me.chkVNC.Size = New System.Drawing.Size(51, 19)
        Me.chkVNC.TabIndex = 330
        Me.chkVNC.TabStop = False
        Me.chkVNC.Text = "VNC"
        Me.chkVNC.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSave.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(508, 29)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(63, 27)
        Me.cmdSave.TabIndex = 329
        Me.cmdSave.Text = "Save"
        Me.objToolTip.SetToolTip(Me.cmdSave, "Save")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(323, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 15)
        Me.Label2.TabIndex = 328
        Me.Label2.Text = "Place"
        '
        'txtRDPH
        '
        Me.txtRDPH.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRDPH.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRDPH.Location = New System.Drawing.Point(368, 62)
        Me.txtRDPH.MaxLength = 4
        Me.txtRDPH.Name = "txtRDPH"
        Me.txtRDPH.Size = New System.Drawing.Size(46, 20)
        Me.txtRDPH.TabIndex = 21
        Me.txtRDPH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblColor
        '
        Me.lblColor.BackColor = System.Drawing.Color.White
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColor.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblColor.Location = New System.Drawing.Point(508, 60)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(63, 20)
        Me.lblColor.TabIndex = 326
        Me.lblColor.Text = "Sample"
        Me.lblColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblColor, "Back Color")
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(508, 2)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(63, 27)
        Me.cmdCancel.TabIndex = 325
        Me.cmdCancel.Text = "Cancel"
        Me.objToolTip.SetToolTip(Me.cmdCancel, "Edit Cancel")
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdAddNew
        '
        Me.cmdAddNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAddNew.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddNew.Location = New System.Drawing.Point(450, 2)
        Me.cmdAddNew.Name = "cmdAddNew"
        Me.cmdAddNew.Size = New System.Drawing.Size(52, 27)
        Me.cmdAddNew.TabIndex = 324
        Me.cmdAddNew.TabStop = False
        Me.cmdAddNew.Text = "Add"
        Me.objToolTip.SetToolTip(Me.cmdAddNew, "Add New Host")
        Me.cmdAddNew.UseVisualStyleBackColor = False
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPassword.Location = New System.Drawing.Point(119, 62)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(113, 20)
        Me.txtPassword.TabIndex = 14
        Me.objToolTip.SetToolTip(Me.txtPassword, "Pass word")
        '
        'lblIp
        '
        Me.lblIp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIp.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIp.Location = New System.Drawing.Point(199, 6)
        Me.lblIp.Name = "lblIp"
        Me.lblIp.Size = New System.Drawing.Size(80, 20)
        Me.lblIp.TabIndex = 322
        Me.lblIp.Text = "IpAddress"
        Me.lblIp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(6, 12)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(66, 15)
        Me.Label44.TabIndex = 321
        Me.Label44.Text = "Host Name"
        '
        'lblH
        '
        Me.lblH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH.Location = New System.Drawing.Point(343, 63)
        Me.lblH.Name = "lblH"
        Me.lblH.Size = New System.Drawing.Size(22, 19)
        Me.lblH.TabIndex = 320
        Me.lblH.Text = "H"
        Me.lblH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblW
        '
        Me.lblW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblW.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblW.Location = New System.Drawing.Point(263, 63)
        Me.lblW.Name = "lblW"
        Me.lblW.Size = New System.Drawing.Size(22, 19)
        Me.lblW.TabIndex = 319
        Me.lblW.Text = "W"
        Me.lblW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHostName
        '
        Me.txtHostName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHostName.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtHostName.Location = New System.Drawing.Point(3, 31)
        Me.txtHostName.MaxLength = 50
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.Size = New System.Drawing.Size(195, 20)
        Me.txtHostName.TabIndex = 10
        '
        'txtRDPW
        '
        Me.txtRDPW.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRDPW.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRDPW.Location = New System.Drawing.Point(291, 62)
        Me.txtRDPW.MaxLength = 4
        Me.txtRDPW.Name = "txtRDPW"
        Me.txtRDPW.Size = New System.Drawing.Size(46, 20)
        Me.txtRDPW.TabIndex = 20
        Me.txtRDPW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.objToolTip.SetToolTip(Me.txtRDPW, "9999 = Full Screen")
        '
        'cmdViewPW
        '
        Me.cmdViewPW.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewPW.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewPW.Location = New System.Drawing.Point(235, 60)
        Me.cmdViewPW.Name = "cmdViewPW"
        Me.cmdViewPW.Size = New System.Drawing.Size(26, 27)
        Me.cmdViewPW.TabIndex = 317
        Me.cmdViewPW.TabStop = False
        Me.cmdViewPW.Text = "*"
        Me.cmdViewPW.UseVisualStyleBackColor = False
        '
        'txtIpAddress
        '
        Me.txtIpAddress.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIpAddress.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtIpAddress.Location = New System.Drawing.Point(200, 31)
        Me.txtIpAddress.MaxLength = 50
        Me.txtIpAddress.Name = "txtIpAddress"
        Me.txtIpAddress.Size = New System.Drawing.Size(117, 20)
        Me.txtIpAddress.TabIndex = 11
        Me.txtIpAddress.Text = "xxx.xxx.xxx.xxx"
        Me.objToolTip.SetToolTip(Me.txtIpAddress, "Ipaddress")
        '
        'chkEdit
        '
        Me.chkEdit.AutoSize = True
        Me.chkEdit.Location = New System.Drawing.Point(459, 151)
        Me.chkEdit.Name = "chkEdit"
        Me.chkEdit.Size = New System.Drawing.Size(69, 19)
        Me.chkEdit.TabIndex = 1
        Me.chkEdit.TabStop = False
        Me.chkEdit.Text = "Editable"
        Me.chkEdit.UseVisualStyleBackColor = True
        '
        'objGrid
        '
        Me.objGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.objGrid.ContextMenuStrip = Me.objMenu
        Me.objGrid.Location = New System.Drawing.Point(6, 179)
        Me.objGrid.Name = "objGrid"
        Me.objGrid.RowTemplate.Height = 21
        Me.objGrid.Size = New System.Drawing.Size(579, 325)
        Me.objGrid.TabIndex = 2
        '
        'objMenu
        '
        Me.objMenu.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuEdit, Me.ToolStripMenuItem2, Me.objMenuAddROW, Me.objMenuCopyROW, Me.ToolStripMenuItem1, Me.objMenuDeleteROW, Me.ToolStripMenuItem3, Me.objMenuRDP, Me.objMenuVNC})
        Me.objMenu.Name = "objMenu"
        Me.objMenu.Size = New System.Drawing.Size(181, 176)
        '
        'objMenuEdit
        '
        Me.objMenuEdit.Name = "objMenuEdit"
        Me.objMenuEdit.Size = New System.Drawing.Size(180, 22)
        Me.objMenuEdit.Text = "Edit ROW"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(177, 6)
        '
        'objMenuCopyROW
        '
        Me.objMenuCopyROW.Name = "objMenuCopyROW"
        Me.objMenuCopyROW.Size = New System.Drawing.Size(180, 22)
        Me.objMenuCopyROW.Text = "Copy ROW"
        '
        'objMenuAddROW
        '
        Me.objMenuAddROW.Name = "objMenuAddROW"
        Me.objMenuAddROW.Size = New System.Drawing.Size(180, 22)
        Me.objMenuAddROW.Text = "Add ROW"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(177, 6)
        '
        'objMenuDeleteROW
        '
        Me.objMenuDeleteROW.Name = "objMenuDeleteROW"
        Me.objMenuDeleteROW.Size = New System.Drawing.Size(180, 22)
        Me.objMenuDeleteROW.Text = "Delete ROW"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdClose.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(527, 1)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(58, 27)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "Close"
        Me.objToolTip.SetToolTip(Me.cmdClose, "Close Application")
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'txtVNC
        '
        Me.txtVNC.BackColor = System.Drawing.Color.Navy
        Me.txtVNC.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtVNC.ForeColor = System.Drawing.Color.White
        Me.txtVNC.Location = New System.Drawing.Point(6, 125)
        Me.txtVNC.MaxLength = 50
        Me.txtVNC.Name = "txtVNC"
        Me.txtVNC.Size = New System.Drawing.Size(527, 19)
        Me.txtVNC.TabIndex = 119
        Me.txtVNC.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtVNC, "VNC File")
        '
        'cmdCreateDeskTop
        '
        Me.cmdCreateDeskTop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCreateDeskTop.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreateDeskTop.Location = New System.Drawing.Point(445, 1)
        Me.cmdCreateDeskTop.Name = "cmdCreateDeskTop"
        Me.cmdCreateDeskTop.Size = New System.Drawing.Size(35, 27)
        Me.cmdCreateDeskTop.TabIndex = 120
        Me.cmdCreateDeskTop.TabStop = False
        Me.cmdCreateDeskTop.Text = "d"
        Me.objToolTip.SetToolTip(Me.cmdCreateDeskTop, "Create Shut Cut Icon To DeskTop ")
        Me.cmdCreateDeskTop.UseVisualStyleBackColor = False
        '
        'cmdOpenExplorer
        '
        Me.cmdOpenExplorer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpenExplorer.Image = My.Resources.Resources.EXPLORE2
        Me.cmdOpenExplorer.Location = New System.Drawing.Point(544, 121)
        Me.cmdOpenExplorer.Name = "cmdOpenExplorer"
        Me.cmdOpenExplorer.Size = New System.Drawing.Size(40, 42)
        Me.cmdOpenExplorer.TabIndex = 326
        Me.cmdOpenExplorer.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdOpenExplorer, "Edit Cancel")
        Me.cmdOpenExplorer.UseVisualStyleBackColor = False
        '
        'cmdMin
        '
        Me.cmdMin.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMin.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMin.Location = New System.Drawing.Point(486, 1)
        Me.cmdMin.Name = "cmdMin"
        Me.cmdMin.Size = New System.Drawing.Size(35, 27)
        Me.cmdMin.TabIndex = 4
        Me.cmdMin.TabStop = False
        Me.cmdMin.Text = "-"
        Me.objToolTip.SetToolTip(Me.cmdMin, "Min")
        Me.cmdMin.UseVisualStyleBackColor = False
        '
        'cmdSetting
        '
        Me.cmdSetting.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetting.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetting.Location = New System.Drawing.Point(404, 1)
        Me.cmdSetting.Name = "cmdSetting"
        Me.cmdSetting.Size = New System.Drawing.Size(35, 27)
        Me.cmdSetting.TabIndex = 327
        Me.cmdSetting.TabStop = False
        Me.cmdSetting.Text = "s"
        Me.objToolTip.SetToolTip(Me.cmdSetting, "Setting Folder")
        Me.cmdSetting.UseVisualStyleBackColor = False
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSearch.Location = New System.Drawing.Point(6, 1)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(35, 27)
        Me.cmdSearch.TabIndex = 330
        Me.cmdSearch.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdSearch, "Seach All")
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdSearchWhere
        '
        Me.cmdSearchWhere.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSearchWhere.Location = New System.Drawing.Point(325, 149)
        Me.cmdSearchWhere.Name = "cmdSearchWhere"
        Me.cmdSearchWhere.Size = New System.Drawing.Size(35, 27)
        Me.cmdSearchWhere.TabIndex = 332
        Me.cmdSearchWhere.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdSearchWhere, "Seach Place Name")
        Me.cmdSearchWhere.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(127, 270)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(341, 29)
        Me.lblMessage.TabIndex = 117
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRowNo, Me.lblFileNameFull})
        Me.objStatus.Location = New System.Drawing.Point(0, 511)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(967, 22)
        Me.objStatus.TabIndex = 118
        Me.objStatus.Text = "StatusStrip1"
        '
        'lblRowNo
        '
        Me.lblRowNo.BackColor = System.Drawing.Color.Green
        Me.lblRowNo.ForeColor = System.Drawing.Color.White
        Me.lblRowNo.Name = "lblRowNo"
        Me.lblRowNo.Size = New System.Drawing.Size(12, 17)
        Me.lblRowNo.Text = "-"
        '
        'lblFileNameFull
        '
        Me.lblFileNameFull.BackColor = System.Drawing.Color.Navy
        Me.lblFileNameFull.ForeColor = System.Drawing.Color.White
        Me.lblFileNameFull.Name = "lblFileNameFull"
        Me.lblFileNameFull.Size = New System.Drawing.Size(12, 17)
        Me.lblFileNameFull.Text = "-"
        '
        'lstSize
        '
        Me.lstSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstSize.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSize.FormattingEnabled = True
        Me.lstSize.ItemHeight = 15
        Me.lstSize.Location = New System.Drawing.Point(325, 260)
        Me.lstSize.Name = "lstSize"
        Me.lstSize.Size = New System.Drawing.Size(147, 199)
        Me.lstSize.TabIndex = 122
        '
        'lstIp
        '
        Me.lstIp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstIp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstIp.FormattingEnabled = True
        Me.lstIp.Location = New System.Drawing.Point(172, 260)
        Me.lstIp.Name = "lstIp"
        Me.lstIp.Size = New System.Drawing.Size(147, 316)
        Me.lstIp.TabIndex = 123
        '
        'txtFileNameRead
        '
        Me.txtFileNameRead.BackColor = System.Drawing.Color.Red
        Me.txtFileNameRead.ForeColor = System.Drawing.Color.White
        Me.txtFileNameRead.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFileNameRead.Location = New System.Drawing.Point(590, 121)
        Me.txtFileNameRead.MaxLength = 50
        Me.txtFileNameRead.Multiline = True
        Me.txtFileNameRead.Name = "txtFileNameRead"
        Me.txtFileNameRead.Size = New System.Drawing.Size(356, 51)
        Me.txtFileNameRead.TabIndex = 328
        '
        'cmbFont
        '
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbFont.FormattingEnabled = True
        Me.cmbFont.Location = New System.Drawing.Point(47, 5)
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(226, 21)
        Me.cmbFont.TabIndex = 329
        Me.cmbFont.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmbFont, "Font ")
        '
        'cmbPlaceWhere
        '
        Me.cmbPlaceWhere.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlaceWhere.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPlaceWhere.FormattingEnabled = True
        Me.cmbPlaceWhere.Location = New System.Drawing.Point(6, 150)
        Me.cmbPlaceWhere.Name = "cmbPlaceWhere"
        Me.cmbPlaceWhere.Size = New System.Drawing.Size(313, 21)
        Me.cmbPlaceWhere.TabIndex = 331
        Me.cmbPlaceWhere.TabStop = False
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(177, 6)
        '
        'objMenuRDP
        '
        Me.objMenuRDP.Name = "objMenuRDP"
        Me.objMenuRDP.Size = New System.Drawing.Size(180, 22)
        Me.objMenuRDP.Text = "Remote DeskTop"
        '
        'objMenuVNC
        '
        Me.objMenuVNC.Name = "objMenuVNC"
        Me.objMenuVNC.Size = New System.Drawing.Size(180, 22)
        Me.objMenuVNC.Text = "VNC"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(967, 533)
        Me.Controls.Add(Me.lblModeCopy)
        Me.Controls.Add(Me.txtFileNameRead)
        Me.Controls.Add(Me.cmdSearchWhere)
        Me.Controls.Add(Me.cmbPlaceWhere)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmbFont)
        Me.Controls.Add(Me.cmdSetting)
        Me.Controls.Add(Me.cmdOpenExplorer)
        Me.Controls.Add(Me.lstIp)
        Me.Controls.Add(Me.lstSize)
        Me.Controls.Add(Me.cmdCreateDeskTop)
        Me.Controls.Add(Me.txtVNC)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.cmdMin)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.objGrid)
        Me.Controls.Add(Me.chkEdit)
        Me.Controls.Add(Me.panEdit)
        Me.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "RDP Connect"
        Me.panEdit.ResumeLayout(False)
        Me.panEdit.PerformLayout()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objMenu.ResumeLayout(False)
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents panEdit As System.Windows.Forms.Panel
    Friend WithEvents chkEdit As System.Windows.Forms.CheckBox
    Friend WithEvents objGrid As System.Windows.Forms.DataGridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents lblH As System.Windows.Forms.Label
    Friend WithEvents lblW As System.Windows.Forms.Label
    Friend WithEvents txtHostName As System.Windows.Forms.TextBox
    Friend WithEvents txtRDPH As System.Windows.Forms.TextBox
    Friend WithEvents txtRDPW As System.Windows.Forms.TextBox
    Friend WithEvents cmdViewPW As System.Windows.Forms.Button
    Friend WithEvents txtIpAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblIp As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdAddNew As System.Windows.Forms.Button
    Friend WithEvents cmdMin As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents lblFileNameFull As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVNC As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblRowNo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkVNC As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPlace As System.Windows.Forms.ComboBox
    Friend WithEvents cmdFullScreen As System.Windows.Forms.Button
    Friend WithEvents cmdCreateDeskTop As System.Windows.Forms.Button
    Friend WithEvents objMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenuCopyROW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstSize As System.Windows.Forms.ListBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents objMenuDeleteROW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstIp As System.Windows.Forms.ListBox
    Friend WithEvents cmdOpenExplorer As System.Windows.Forms.Button
    Friend WithEvents objMenuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdSetting As System.Windows.Forms.Button
    Friend WithEvents txtFileNameRead As System.Windows.Forms.TextBox
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents cmbFont As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents lblModeCopy As System.Windows.Forms.Label
    Friend WithEvents cmbPlaceWhere As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSearchWhere As System.Windows.Forms.Button
    Friend WithEvents objMenuAddROW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents objMenuRDP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuVNC As System.Windows.Forms.ToolStripMenuItem
End Class
