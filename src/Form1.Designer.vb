<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tbCheck = New System.Windows.Forms.TabPage()
        Me.lblCheckURL = New System.Windows.Forms.Label()
        Me.lblTip = New System.Windows.Forms.Label()
        Me.lstCheck = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnOnOff = New System.Windows.Forms.Button()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.tbAlert = New System.Windows.Forms.TabPage()
        Me.chkByPopup = New System.Windows.Forms.CheckBox()
        Me.chkTopMost = New System.Windows.Forms.CheckBox()
        Me.chkChime = New System.Windows.Forms.CheckBox()
        Me.chkWaitSoundComplete = New System.Windows.Forms.CheckBox()
        Me.chkOpenWebPage = New System.Windows.Forms.CheckBox()
        Me.btnSetSound = New System.Windows.Forms.Button()
        Me.btnFormat = New System.Windows.Forms.Button()
        Me.chkByMail = New System.Windows.Forms.CheckBox()
        Me.lblMailTo = New System.Windows.Forms.Label()
        Me.txtMailTo = New System.Windows.Forms.TextBox()
        Me.lblMailFrom = New System.Windows.Forms.Label()
        Me.txtMailFrom = New System.Windows.Forms.TextBox()
        Me.lblSmtpServer = New System.Windows.Forms.Label()
        Me.txtSmtpServer = New System.Windows.Forms.TextBox()
        Me.lblServerPort = New System.Windows.Forms.Label()
        Me.cmbServerPort = New System.Windows.Forms.ComboBox()
        Me.chkUseSSL = New System.Windows.Forms.CheckBox()
        Me.lblSmtpUserName = New System.Windows.Forms.Label()
        Me.txtSmtpUserName = New System.Windows.Forms.TextBox()
        Me.lblSmtpPassword = New System.Windows.Forms.Label()
        Me.txtSmtpPassword = New System.Windows.Forms.TextBox()
        Me.chkDisplay = New System.Windows.Forms.CheckBox()
        Me.lblCharSet = New System.Windows.Forms.Label()
        Me.cmbCharSet = New System.Windows.Forms.ComboBox()
        Me.chkAlertHistory = New System.Windows.Forms.CheckBox()
        Me.lblAlertHistorySize = New System.Windows.Forms.Label()
        Me.btnShowAlertHistory = New System.Windows.Forms.Button()
        Me.btnClearAlertHistory = New System.Windows.Forms.Button()
        Me.chkLog = New System.Windows.Forms.CheckBox()
        Me.lblLogSize = New System.Windows.Forms.Label()
        Me.btnShowLog = New System.Windows.Forms.Button()
        Me.btnClearLog = New System.Windows.Forms.Button()
        Me.chkWinStartup = New System.Windows.Forms.CheckBox()
        Me.chkVersionUp = New System.Windows.Forms.CheckBox()
        Me.chkSaveMemory = New System.Windows.Forms.CheckBox()
        Me.chkSaveMht = New System.Windows.Forms.CheckBox()
        Me.chkSkipErr = New System.Windows.Forms.CheckBox()
        Me.btnClearData = New System.Windows.Forms.Button()
        Me.btnClearExit = New System.Windows.Forms.Button()
        Me.lblAlertMethod = New System.Windows.Forms.Label()
        Me.lblProgBar = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmdCheckNow = New System.Windows.Forms.Button()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdRead = New System.Windows.Forms.Button()
        Me.cmdVersion = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.tbCheck.SuspendLayout()
        Me.tbAlert.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tbCheck)
        Me.TabControl1.Controls.Add(Me.tbAlert)
        Me.TabControl1.ItemSize = New System.Drawing.Size(120, 24)
        Me.TabControl1.Location = New System.Drawing.Point(6, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(712, 558)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'tbCheck
        '
        Me.tbCheck.Controls.Add(Me.lblCheckURL)
        Me.tbCheck.Controls.Add(Me.lblTip)
        Me.tbCheck.Controls.Add(Me.lstCheck)
        Me.tbCheck.Controls.Add(Me.btnAdd)
        Me.tbCheck.Controls.Add(Me.btnEdit)
        Me.tbCheck.Controls.Add(Me.btnDelete)
        Me.tbCheck.Controls.Add(Me.btnInsert)
        Me.tbCheck.Controls.Add(Me.btnUp)
        Me.tbCheck.Controls.Add(Me.btnDown)
        Me.tbCheck.Controls.Add(Me.btnOnOff)
        Me.tbCheck.Controls.Add(Me.btnFind)
        Me.tbCheck.Location = New System.Drawing.Point(4, 28)
        Me.tbCheck.Name = "tbCheck"
        Me.tbCheck.Padding = New System.Windows.Forms.Padding(3)
        Me.tbCheck.Size = New System.Drawing.Size(704, 526)
        Me.tbCheck.TabIndex = 0
        Me.tbCheck.Text = "チェックリスト"
        Me.tbCheck.UseVisualStyleBackColor = True
        '
        'lblCheckURL
        '
        Me.lblCheckURL.AutoSize = True
        Me.lblCheckURL.Location = New System.Drawing.Point(8, 8)
        Me.lblCheckURL.Name = "lblCheckURL"
        Me.lblCheckURL.Size = New System.Drawing.Size(160, 15)
        Me.lblCheckURL.TabIndex = 0
        Me.lblCheckURL.Text = "更新をチェックするwebページ"
        '
        'lblTip
        '
        Me.lblTip.AutoSize = True
        Me.lblTip.ForeColor = System.Drawing.Color.Red
        Me.lblTip.Location = New System.Drawing.Point(220, 8)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(0, 15)
        Me.lblTip.TabIndex = 1
        Me.lblTip.Visible = False
        '
        'lstCheck
        '
        Me.lstCheck.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstCheck.ContextMenuStrip = Me.ContextMenuStrip2
        Me.lstCheck.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstCheck.HorizontalScrollbar = True
        Me.lstCheck.IntegralHeight = False
        Me.lstCheck.ItemHeight = 15
        Me.lstCheck.Location = New System.Drawing.Point(8, 28)
        Me.lstCheck.Name = "lstCheck"
        Me.lstCheck.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCheck.Size = New System.Drawing.Size(578, 490)
        Me.lstCheck.TabIndex = 2
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(596, 28)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(100, 30)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "追加"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "webページを追加")
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Location = New System.Drawing.Point(596, 64)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(100, 30)
        Me.btnEdit.TabIndex = 4
        Me.btnEdit.Text = "編集"
        Me.ToolTip1.SetToolTip(Me.btnEdit, "選択した項目の設定を編集")
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(596, 100)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(100, 30)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = My.Resources.Delete
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnInsert
        '
        Me.btnInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInsert.Location = New System.Drawing.Point(596, 136)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(100, 30)
        Me.btnInsert.TabIndex = 6
        Me.btnInsert.Text = "コメント挿入"
        Me.ToolTip1.SetToolTip(Me.btnInsert, "選択した項目の上にコメント行を挿入")
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Location = New System.Drawing.Point(596, 172)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(100, 30)
        Me.btnUp.TabIndex = 7
        Me.btnUp.Text = "上へ"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Location = New System.Drawing.Point(596, 208)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(100, 30)
        Me.btnDown.TabIndex = 8
        Me.btnDown.Text = "下へ"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnOnOff
        '
        Me.btnOnOff.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOnOff.Location = New System.Drawing.Point(596, 244)
        Me.btnOnOff.Name = "btnOnOff"
        Me.btnOnOff.Size = New System.Drawing.Size(100, 30)
        Me.btnOnOff.TabIndex = 9
        Me.btnOnOff.Text = "ON/OFF"
        Me.ToolTip1.SetToolTip(Me.btnOnOff, "選択した項目のチェックを有効/無効に切り替え")
        Me.btnOnOff.UseVisualStyleBackColor = True
        '
        'btnFind
        '
        Me.btnFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFind.Location = New System.Drawing.Point(596, 280)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(100, 30)
        Me.btnFind.TabIndex = 10
        Me.btnFind.Text = "検索"
        Me.ToolTip1.SetToolTip(Me.btnFind, "タイトルを検索")
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'tbAlert
        '
        Me.tbAlert.Controls.Add(Me.chkByPopup)
        Me.tbAlert.Controls.Add(Me.chkTopMost)
        Me.tbAlert.Controls.Add(Me.chkChime)
        Me.tbAlert.Controls.Add(Me.chkWaitSoundComplete)
        Me.tbAlert.Controls.Add(Me.chkOpenWebPage)
        Me.tbAlert.Controls.Add(Me.btnSetSound)
        Me.tbAlert.Controls.Add(Me.btnFormat)
        Me.tbAlert.Controls.Add(Me.chkByMail)
        Me.tbAlert.Controls.Add(Me.lblMailTo)
        Me.tbAlert.Controls.Add(Me.txtMailTo)
        Me.tbAlert.Controls.Add(Me.lblMailFrom)
        Me.tbAlert.Controls.Add(Me.txtMailFrom)
        Me.tbAlert.Controls.Add(Me.lblSmtpServer)
        Me.tbAlert.Controls.Add(Me.txtSmtpServer)
        Me.tbAlert.Controls.Add(Me.lblServerPort)
        Me.tbAlert.Controls.Add(Me.cmbServerPort)
        Me.tbAlert.Controls.Add(Me.chkUseSSL)
        Me.tbAlert.Controls.Add(Me.lblSmtpUserName)
        Me.tbAlert.Controls.Add(Me.txtSmtpUserName)
        Me.tbAlert.Controls.Add(Me.lblSmtpPassword)
        Me.tbAlert.Controls.Add(Me.txtSmtpPassword)
        Me.tbAlert.Controls.Add(Me.chkDisplay)
        Me.tbAlert.Controls.Add(Me.lblCharSet)
        Me.tbAlert.Controls.Add(Me.cmbCharSet)
        Me.tbAlert.Controls.Add(Me.chkAlertHistory)
        Me.tbAlert.Controls.Add(Me.lblAlertHistorySize)
        Me.tbAlert.Controls.Add(Me.btnShowAlertHistory)
        Me.tbAlert.Controls.Add(Me.btnClearAlertHistory)
        Me.tbAlert.Controls.Add(Me.chkLog)
        Me.tbAlert.Controls.Add(Me.lblLogSize)
        Me.tbAlert.Controls.Add(Me.btnShowLog)
        Me.tbAlert.Controls.Add(Me.btnClearLog)
        Me.tbAlert.Controls.Add(Me.chkWinStartup)
        Me.tbAlert.Controls.Add(Me.chkVersionUp)
        Me.tbAlert.Controls.Add(Me.chkSaveMemory)
        Me.tbAlert.Controls.Add(Me.chkSaveMht)
        Me.tbAlert.Controls.Add(Me.chkSkipErr)
        Me.tbAlert.Controls.Add(Me.btnClearData)
        Me.tbAlert.Controls.Add(Me.btnClearExit)
        Me.tbAlert.Location = New System.Drawing.Point(4, 28)
        Me.tbAlert.Name = "tbAlert"
        Me.tbAlert.Padding = New System.Windows.Forms.Padding(3)
        Me.tbAlert.Size = New System.Drawing.Size(704, 526)
        Me.tbAlert.TabIndex = 1
        Me.tbAlert.Text = "通知設定"
        Me.tbAlert.UseVisualStyleBackColor = True
        '
        'chkByPopup
        '
        Me.chkByPopup.AutoSize = True
        Me.chkByPopup.Location = New System.Drawing.Point(12, 14)
        Me.chkByPopup.Name = "chkByPopup"
        Me.chkByPopup.TabIndex = 0
        Me.chkByPopup.Text = "ポップアップで通知"
        Me.chkByPopup.UseVisualStyleBackColor = True
        '
        'chkTopMost
        '
        Me.chkTopMost.AutoSize = True
        Me.chkTopMost.Location = New System.Drawing.Point(36, 40)
        Me.chkTopMost.Name = "chkTopMost"
        Me.chkTopMost.TabIndex = 1
        Me.chkTopMost.Text = "最前面に表示"
        Me.chkTopMost.UseVisualStyleBackColor = True
        '
        'chkChime
        '
        Me.chkChime.AutoSize = True
        Me.chkChime.Location = New System.Drawing.Point(36, 66)
        Me.chkChime.Name = "chkChime"
        Me.chkChime.TabIndex = 2
        Me.chkChime.Text = "音を鳴らす"
        Me.chkChime.UseVisualStyleBackColor = True
        '
        'chkWaitSoundComplete
        '
        Me.chkWaitSoundComplete.AutoSize = True
        Me.chkWaitSoundComplete.Location = New System.Drawing.Point(200, 66)
        Me.chkWaitSoundComplete.Name = "chkWaitSoundComplete"
        Me.chkWaitSoundComplete.TabIndex = 3
        Me.chkWaitSoundComplete.Text = "音の再生終了を待つ"
        Me.chkWaitSoundComplete.UseVisualStyleBackColor = True
        '
        'chkOpenWebPage
        '
        Me.chkOpenWebPage.AutoSize = True
        Me.chkOpenWebPage.Location = New System.Drawing.Point(36, 92)
        Me.chkOpenWebPage.Name = "chkOpenWebPage"
        Me.chkOpenWebPage.TabIndex = 4
        Me.chkOpenWebPage.Text = "更新されたwebページをブラウザーで開く"
        Me.chkOpenWebPage.UseVisualStyleBackColor = True
        '
        'btnSetSound
        '
        Me.btnSetSound.Location = New System.Drawing.Point(440, 10)
        Me.btnSetSound.Name = "btnSetSound"
        Me.btnSetSound.Size = New System.Drawing.Size(160, 30)
        Me.btnSetSound.TabIndex = 5
        Me.btnSetSound.Text = "既定の通知音..."
        Me.btnSetSound.UseVisualStyleBackColor = True
        '
        'btnFormat
        '
        Me.btnFormat.Location = New System.Drawing.Point(440, 46)
        Me.btnFormat.Name = "btnFormat"
        Me.btnFormat.Size = New System.Drawing.Size(160, 30)
        Me.btnFormat.TabIndex = 6
        Me.btnFormat.Text = "メッセージ形式..."
        Me.btnFormat.UseVisualStyleBackColor = True
        '
        'chkByMail
        '
        Me.chkByMail.AutoSize = True
        Me.chkByMail.Location = New System.Drawing.Point(12, 124)
        Me.chkByMail.Name = "chkByMail"
        Me.chkByMail.TabIndex = 7
        Me.chkByMail.Text = "メールで通知"
        Me.chkByMail.UseVisualStyleBackColor = True
        '
        'lblMailTo
        '
        Me.lblMailTo.AutoSize = True
        Me.lblMailTo.Location = New System.Drawing.Point(36, 153)
        Me.lblMailTo.Name = "lblMailTo"
        Me.lblMailTo.TabIndex = 8
        Me.lblMailTo.Text = "宛先"
        '
        'txtMailTo
        '
        Me.txtMailTo.Location = New System.Drawing.Point(160, 150)
        Me.txtMailTo.Name = "txtMailTo"
        Me.txtMailTo.Size = New System.Drawing.Size(320, 23)
        Me.txtMailTo.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtMailTo, "複数の宛先はカンマで区切る")
        '
        'lblMailFrom
        '
        Me.lblMailFrom.AutoSize = True
        Me.lblMailFrom.Location = New System.Drawing.Point(36, 182)
        Me.lblMailFrom.Name = "lblMailFrom"
        Me.lblMailFrom.TabIndex = 10
        Me.lblMailFrom.Text = "送信者"
        '
        'txtMailFrom
        '
        Me.txtMailFrom.Location = New System.Drawing.Point(160, 179)
        Me.txtMailFrom.Name = "txtMailFrom"
        Me.txtMailFrom.Size = New System.Drawing.Size(320, 23)
        Me.txtMailFrom.TabIndex = 11
        '
        'lblSmtpServer
        '
        Me.lblSmtpServer.AutoSize = True
        Me.lblSmtpServer.Location = New System.Drawing.Point(36, 211)
        Me.lblSmtpServer.Name = "lblSmtpServer"
        Me.lblSmtpServer.TabIndex = 12
        Me.lblSmtpServer.Text = "SMTPサーバー"
        '
        'txtSmtpServer
        '
        Me.txtSmtpServer.Location = New System.Drawing.Point(160, 208)
        Me.txtSmtpServer.Name = "txtSmtpServer"
        Me.txtSmtpServer.Size = New System.Drawing.Size(220, 23)
        Me.txtSmtpServer.TabIndex = 13
        '
        'lblServerPort
        '
        Me.lblServerPort.AutoSize = True
        Me.lblServerPort.Location = New System.Drawing.Point(392, 211)
        Me.lblServerPort.Name = "lblServerPort"
        Me.lblServerPort.TabIndex = 14
        Me.lblServerPort.Text = "ポート"
        '
        'cmbServerPort
        '
        Me.cmbServerPort.FormattingEnabled = True
        Me.cmbServerPort.Items.AddRange(New Object() {"25", "465", "587"})
        Me.cmbServerPort.Location = New System.Drawing.Point(440, 208)
        Me.cmbServerPort.Name = "cmbServerPort"
        Me.cmbServerPort.Size = New System.Drawing.Size(70, 23)
        Me.cmbServerPort.TabIndex = 15
        '
        'chkUseSSL
        '
        Me.chkUseSSL.AutoSize = True
        Me.chkUseSSL.Location = New System.Drawing.Point(524, 210)
        Me.chkUseSSL.Name = "chkUseSSL"
        Me.chkUseSSL.TabIndex = 16
        Me.chkUseSSL.Text = "SSL/TLS"
        Me.chkUseSSL.UseVisualStyleBackColor = True
        '
        'lblSmtpUserName
        '
        Me.lblSmtpUserName.AutoSize = True
        Me.lblSmtpUserName.Location = New System.Drawing.Point(36, 240)
        Me.lblSmtpUserName.Name = "lblSmtpUserName"
        Me.lblSmtpUserName.TabIndex = 17
        Me.lblSmtpUserName.Text = "ユーザー名"
        '
        'txtSmtpUserName
        '
        Me.txtSmtpUserName.Location = New System.Drawing.Point(160, 237)
        Me.txtSmtpUserName.Name = "txtSmtpUserName"
        Me.txtSmtpUserName.Size = New System.Drawing.Size(220, 23)
        Me.txtSmtpUserName.TabIndex = 18
        '
        'lblSmtpPassword
        '
        Me.lblSmtpPassword.AutoSize = True
        Me.lblSmtpPassword.Location = New System.Drawing.Point(36, 269)
        Me.lblSmtpPassword.Name = "lblSmtpPassword"
        Me.lblSmtpPassword.TabIndex = 19
        Me.lblSmtpPassword.Text = "パスワード"
        '
        'txtSmtpPassword
        '
        Me.txtSmtpPassword.Location = New System.Drawing.Point(160, 266)
        Me.txtSmtpPassword.Name = "txtSmtpPassword"
        Me.txtSmtpPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSmtpPassword.Size = New System.Drawing.Size(220, 23)
        Me.txtSmtpPassword.TabIndex = 20
        '
        'chkDisplay
        '
        Me.chkDisplay.AutoSize = True
        Me.chkDisplay.Location = New System.Drawing.Point(392, 268)
        Me.chkDisplay.Name = "chkDisplay"
        Me.chkDisplay.TabIndex = 21
        Me.chkDisplay.Text = "表示"
        Me.chkDisplay.UseVisualStyleBackColor = True
        '
        'lblCharSet
        '
        Me.lblCharSet.AutoSize = True
        Me.lblCharSet.Location = New System.Drawing.Point(36, 298)
        Me.lblCharSet.Name = "lblCharSet"
        Me.lblCharSet.TabIndex = 22
        Me.lblCharSet.Text = "文字コード"
        '
        'cmbCharSet
        '
        Me.cmbCharSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCharSet.FormattingEnabled = True
        Me.cmbCharSet.Items.AddRange(New Object() {"ISO-2022-JP", "UTF-8", "Shift_JIS", "EUC-JP", "US-ASCII"})
        Me.cmbCharSet.Location = New System.Drawing.Point(160, 295)
        Me.cmbCharSet.Name = "cmbCharSet"
        Me.cmbCharSet.Size = New System.Drawing.Size(140, 23)
        Me.cmbCharSet.TabIndex = 23
        '
        'chkAlertHistory
        '
        Me.chkAlertHistory.AutoSize = True
        Me.chkAlertHistory.Location = New System.Drawing.Point(12, 336)
        Me.chkAlertHistory.Name = "chkAlertHistory"
        Me.chkAlertHistory.TabIndex = 24
        Me.chkAlertHistory.Text = "通知履歴を保存"
        Me.chkAlertHistory.UseVisualStyleBackColor = True
        '
        'lblAlertHistorySize
        '
        Me.lblAlertHistorySize.AutoSize = True
        Me.lblAlertHistorySize.Location = New System.Drawing.Point(220, 337)
        Me.lblAlertHistorySize.Name = "lblAlertHistorySize"
        Me.lblAlertHistorySize.TabIndex = 25
        Me.lblAlertHistorySize.Text = "0 KB"
        Me.lblAlertHistorySize.Visible = False
        '
        'btnShowAlertHistory
        '
        Me.btnShowAlertHistory.Enabled = False
        Me.btnShowAlertHistory.Location = New System.Drawing.Point(320, 331)
        Me.btnShowAlertHistory.Name = "btnShowAlertHistory"
        Me.btnShowAlertHistory.Size = New System.Drawing.Size(76, 28)
        Me.btnShowAlertHistory.TabIndex = 26
        Me.btnShowAlertHistory.Text = "表示"
        Me.btnShowAlertHistory.UseVisualStyleBackColor = True
        '
        'btnClearAlertHistory
        '
        Me.btnClearAlertHistory.Enabled = False
        Me.btnClearAlertHistory.Location = New System.Drawing.Point(404, 331)
        Me.btnClearAlertHistory.Name = "btnClearAlertHistory"
        Me.btnClearAlertHistory.Size = New System.Drawing.Size(76, 28)
        Me.btnClearAlertHistory.TabIndex = 27
        Me.btnClearAlertHistory.Text = "削除"
        Me.btnClearAlertHistory.UseVisualStyleBackColor = True
        '
        'chkLog
        '
        Me.chkLog.AutoSize = True
        Me.chkLog.Location = New System.Drawing.Point(12, 370)
        Me.chkLog.Name = "chkLog"
        Me.chkLog.TabIndex = 28
        Me.chkLog.Text = "チェックログを保存"
        Me.chkLog.UseVisualStyleBackColor = True
        '
        'lblLogSize
        '
        Me.lblLogSize.AutoSize = True
        Me.lblLogSize.Location = New System.Drawing.Point(220, 371)
        Me.lblLogSize.Name = "lblLogSize"
        Me.lblLogSize.TabIndex = 29
        Me.lblLogSize.Text = "0 KB"
        Me.lblLogSize.Visible = False
        '
        'btnShowLog
        '
        Me.btnShowLog.Enabled = False
        Me.btnShowLog.Location = New System.Drawing.Point(320, 365)
        Me.btnShowLog.Name = "btnShowLog"
        Me.btnShowLog.Size = New System.Drawing.Size(76, 28)
        Me.btnShowLog.TabIndex = 30
        Me.btnShowLog.Text = "表示"
        Me.btnShowLog.UseVisualStyleBackColor = True
        '
        'btnClearLog
        '
        Me.btnClearLog.Enabled = False
        Me.btnClearLog.Location = New System.Drawing.Point(404, 365)
        Me.btnClearLog.Name = "btnClearLog"
        Me.btnClearLog.Size = New System.Drawing.Size(76, 28)
        Me.btnClearLog.TabIndex = 31
        Me.btnClearLog.Text = "削除"
        Me.btnClearLog.UseVisualStyleBackColor = True
        '
        'chkWinStartup
        '
        Me.chkWinStartup.AutoSize = True
        Me.chkWinStartup.Location = New System.Drawing.Point(12, 408)
        Me.chkWinStartup.Name = "chkWinStartup"
        Me.chkWinStartup.TabIndex = 32
        Me.chkWinStartup.Text = "Windows起動時に起動し、チェックを開始"
        Me.chkWinStartup.UseVisualStyleBackColor = True
        '
        'chkVersionUp
        '
        Me.chkVersionUp.AutoSize = True
        Me.chkVersionUp.Location = New System.Drawing.Point(12, 434)
        Me.chkVersionUp.Name = "chkVersionUp"
        Me.chkVersionUp.TabIndex = 33
        Me.chkVersionUp.Text = "起動時に最新バージョンを確認"
        Me.chkVersionUp.UseVisualStyleBackColor = True
        '
        'chkSaveMemory
        '
        Me.chkSaveMemory.AutoSize = True
        Me.chkSaveMemory.Location = New System.Drawing.Point(12, 460)
        Me.chkSaveMemory.Name = "chkSaveMemory"
        Me.chkSaveMemory.TabIndex = 34
        Me.chkSaveMemory.Text = "メモリー使用量を抑える"
        Me.chkSaveMemory.UseVisualStyleBackColor = True
        '
        'chkSaveMht
        '
        Me.chkSaveMht.AutoSize = True
        Me.chkSaveMht.Location = New System.Drawing.Point(320, 434)
        Me.chkSaveMht.Name = "chkSaveMht"
        Me.chkSaveMht.TabIndex = 35
        Me.chkSaveMht.Text = "旧ページをMHT形式で保存"
        Me.chkSaveMht.UseVisualStyleBackColor = True
        '
        'chkSkipErr
        '
        Me.chkSkipErr.AutoSize = True
        Me.chkSkipErr.Location = New System.Drawing.Point(320, 460)
        Me.chkSkipErr.Name = "chkSkipErr"
        Me.chkSkipErr.TabIndex = 36
        Me.chkSkipErr.Text = "エラーを通知しない"
        Me.ToolTip1.SetToolTip(Me.chkSkipErr, "取得エラーはポップアップに出さず、リストに赤で表示")
        Me.chkSkipErr.UseVisualStyleBackColor = True
        '
        'btnClearData
        '
        Me.btnClearData.Location = New System.Drawing.Point(12, 490)
        Me.btnClearData.Name = "btnClearData"
        Me.btnClearData.Size = New System.Drawing.Size(200, 28)
        Me.btnClearData.TabIndex = 37
        Me.btnClearData.Text = "アクセスしたデータを消去"
        Me.btnClearData.UseVisualStyleBackColor = True
        '
        'btnClearExit
        '
        Me.btnClearExit.Location = New System.Drawing.Point(320, 490)
        Me.btnClearExit.Name = "btnClearExit"
        Me.btnClearExit.Size = New System.Drawing.Size(200, 28)
        Me.btnClearExit.TabIndex = 38
        Me.btnClearExit.Text = "全て消去して終了"
        Me.btnClearExit.UseVisualStyleBackColor = True
        '
        'lblAlertMethod
        '
        Me.lblAlertMethod.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAlertMethod.AutoSize = True
        Me.lblAlertMethod.Location = New System.Drawing.Point(10, 570)
        Me.lblAlertMethod.Name = "lblAlertMethod"
        Me.lblAlertMethod.TabIndex = 1
        '
        'lblProgBar
        '
        Me.lblProgBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgBar.AutoSize = True
        Me.lblProgBar.Location = New System.Drawing.Point(380, 570)
        Me.lblProgBar.Name = "lblProgBar"
        Me.lblProgBar.TabIndex = 2
        Me.lblProgBar.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(468, 570)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(250, 16)
        Me.ProgressBar1.TabIndex = 3
        Me.ProgressBar1.Visible = False
        '
        'cmdCheckNow
        '
        Me.cmdCheckNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCheckNow.Location = New System.Drawing.Point(6, 596)
        Me.cmdCheckNow.Name = "cmdCheckNow"
        Me.cmdCheckNow.Size = New System.Drawing.Size(112, 56)
        Me.cmdCheckNow.TabIndex = 4
        Me.cmdCheckNow.Text = "今すぐチェック"
        Me.ToolTip1.SetToolTip(Me.cmdCheckNow, "今すぐ一回だけ更新をチェック")
        Me.cmdCheckNow.UseVisualStyleBackColor = True
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.Location = New System.Drawing.Point(126, 596)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(112, 56)
        Me.cmdStart.TabIndex = 5
        Me.cmdStart.Text = "チェック開始"
        Me.ToolTip1.SetToolTip(Me.cmdStart, "タスクトレイに入り、定期的に更新をチェック")
        Me.cmdStart.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(246, 596)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(112, 56)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "設定を保存"
        Me.ToolTip1.SetToolTip(Me.cmdSave, "設定をファイルに保存")
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdRead
        '
        Me.cmdRead.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRead.Location = New System.Drawing.Point(366, 596)
        Me.cmdRead.Name = "cmdRead"
        Me.cmdRead.Size = New System.Drawing.Size(112, 56)
        Me.cmdRead.TabIndex = 7
        Me.cmdRead.Text = "設定を読込"
        Me.ToolTip1.SetToolTip(Me.cmdRead, "保存した設定をファイルから読み込む")
        Me.cmdRead.UseVisualStyleBackColor = True
        '
        'cmdVersion
        '
        Me.cmdVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVersion.Location = New System.Drawing.Point(486, 596)
        Me.cmdVersion.Name = "cmdVersion"
        Me.cmdVersion.Size = New System.Drawing.Size(112, 56)
        Me.cmdVersion.TabIndex = 8
        Me.cmdVersion.Text = "バージョン"
        Me.cmdVersion.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.Location = New System.Drawing.Point(606, 596)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(112, 56)
        Me.cmdExit.TabIndex = 9
        Me.cmdExit.Text = My.Resources.End_WebCheckM
        Me.ToolTip1.SetToolTip(Me.cmdExit, My.Resources.Exit_WebCheckM)
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "WebCheckM"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(724, 661)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblAlertMethod)
        Me.Controls.Add(Me.lblProgBar)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.cmdCheckNow)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdRead)
        Me.Controls.Add(Me.cmdVersion)
        Me.Controls.Add(Me.cmdExit)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WebCheckM"
        Me.TabControl1.ResumeLayout(False)
        Me.tbCheck.ResumeLayout(False)
        Me.tbCheck.PerformLayout()
        Me.tbAlert.ResumeLayout(False)
        Me.tbAlert.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

        AddHandler Me.Load, AddressOf Form1_Load
        AddHandler Me.FormClosing, AddressOf Form1_FormClosing
        AddHandler Me.FormClosed, AddressOf Form1_FormClosed
        AddHandler Me.VisibleChanged, AddressOf Form1_VisibleChanged
        AddHandler Me.Timer1.Tick, AddressOf Timer1_Tick
    End Sub

    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents tbAlert As TabPage
    Friend WithEvents chkDisplay As CheckBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents chkUseSSL As CheckBox
    Friend WithEvents txtMailFrom As TextBox
    Friend WithEvents txtSmtpPassword As TextBox
    Friend WithEvents txtSmtpUserName As TextBox
    Friend WithEvents txtSmtpServer As TextBox
    Friend WithEvents txtMailTo As TextBox
    Friend WithEvents chkByMail As CheckBox
    Friend WithEvents chkByPopup As CheckBox
    Friend WithEvents lblServerPort As Label
    Friend WithEvents lblMailFrom As Label
    Friend WithEvents lblSmtpPassword As Label
    Friend WithEvents lblSmtpUserName As Label
    Friend WithEvents lblSmtpServer As Label
    Friend WithEvents lblMailTo As Label
    Friend WithEvents chkChime As CheckBox
    Friend WithEvents cmdCheckNow As Button
    Friend WithEvents cmdExit As Button
    Friend WithEvents cmdStart As Button
    Friend WithEvents cmdVersion As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdRead As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnEdit As Button
    Friend WithEvents lblCheckURL As Label
    Friend WithEvents btnClearLog As Button
    Friend WithEvents btnShowLog As Button
    Friend WithEvents chkLog As CheckBox
    Friend WithEvents tbCheck As TabPage
    Friend WithEvents lstCheck As ListBox
    Friend WithEvents btnDown As Button
    Friend WithEvents btnUp As Button
    Friend WithEvents btnInsert As Button
    Friend WithEvents chkWinStartup As CheckBox
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents lblProgBar As Label
    Friend WithEvents cmbServerPort As ComboBox
    Friend WithEvents chkTopMost As CheckBox
    Friend WithEvents btnOnOff As Button
    Friend WithEvents chkVersionUp As CheckBox
    Friend WithEvents lblTip As Label
    Friend WithEvents lblLogSize As Label
    Friend WithEvents btnFormat As Button
    Friend WithEvents lblAlertMethod As Label
End Class
