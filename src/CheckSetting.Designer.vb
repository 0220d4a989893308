<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CheckSetting))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.btnWebSearch = New System.Windows.Forms.Button()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.udInterval = New System.Windows.Forms.NumericUpDown()
        Me.cmbIntervalUnit = New System.Windows.Forms.ComboBox()
        Me.lblTimeout = New System.Windows.Forms.Label()
        Me.udTimeout = New System.Windows.Forms.NumericUpDown()
        Me.lblSec = New System.Windows.Forms.Label()
        Me.lblWaitTime = New System.Windows.Forms.Label()
        Me.udWaitTime = New System.Windows.Forms.NumericUpDown()
        Me.lblWaitTimeUnit = New System.Windows.Forms.Label()
        Me.grpPriority = New System.Windows.Forms.GroupBox()
        Me.rbSpeed = New System.Windows.Forms.RadioButton()
        Me.rbContent = New System.Windows.Forms.RadioButton()
        Me.grpFormat = New System.Windows.Forms.GroupBox()
        Me.rbHTML = New System.Windows.Forms.RadioButton()
        Me.rbTEXT = New System.Windows.Forms.RadioButton()
        Me.rbScreenText = New System.Windows.Forms.RadioButton()
        Me.lblEncode = New System.Windows.Forms.Label()
        Me.cmbEncode = New System.Windows.Forms.ComboBox()
        Me.chkAllowScript = New System.Windows.Forms.CheckBox()
        Me.chkNoCache = New System.Windows.Forms.CheckBox()
        Me.chkNoSkipErr = New System.Windows.Forms.CheckBox()
        Me.grpRegion = New System.Windows.Forms.GroupBox()
        Me.lblRegionTop = New System.Windows.Forms.Label()
        Me.udRegionTop = New System.Windows.Forms.NumericUpDown()
        Me.lblRegionBottom = New System.Windows.Forms.Label()
        Me.udRegionBottom = New System.Windows.Forms.NumericUpDown()
        Me.btnSource = New System.Windows.Forms.Button()
        Me.btnRegion = New System.Windows.Forms.Button()
        Me.lblTopPhrase = New System.Windows.Forms.Label()
        Me.txtTopPhrase = New System.Windows.Forms.TextBox()
        Me.lblBottomPhrase = New System.Windows.Forms.Label()
        Me.txtBottomPhrase = New System.Windows.Forms.TextBox()
        Me.rbMin = New System.Windows.Forms.RadioButton()
        Me.rbMax = New System.Windows.Forms.RadioButton()
        Me.chkSkipEmpty = New System.Windows.Forms.CheckBox()
        Me.grpTarget = New System.Windows.Forms.GroupBox()
        Me.lblTarget = New System.Windows.Forms.Label()
        Me.txtTarget = New System.Windows.Forms.TextBox()
        Me.lblTargetOrder = New System.Windows.Forms.Label()
        Me.udTargetOrder = New System.Windows.Forms.NumericUpDown()
        Me.btnPostProcess = New System.Windows.Forms.Button()
        Me.chkNeglectBlank = New System.Windows.Forms.CheckBox()
        Me.chkOnlyNew = New System.Windows.Forms.CheckBox()
        Me.btnExtract = New System.Windows.Forms.Button()
        Me.chkUp = New System.Windows.Forms.CheckBox()
        Me.chkDown = New System.Windows.Forms.CheckBox()
        Me.chkHigher = New System.Windows.Forms.CheckBox()
        Me.txtValHigher = New System.Windows.Forms.TextBox()
        Me.chkLower = New System.Windows.Forms.CheckBox()
        Me.txtValLower = New System.Windows.Forms.TextBox()
        Me.chkEqual = New System.Windows.Forms.CheckBox()
        Me.txtValEqual = New System.Windows.Forms.TextBox()
        Me.btnPause = New System.Windows.Forms.Button()
        Me.btnSound = New System.Windows.Forms.Button()
        Me.btnOptMail = New System.Windows.Forms.Button()
        Me.btnAuthen = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpPriority.SuspendLayout()
        Me.grpFormat.SuspendLayout()
        Me.grpRegion.SuspendLayout()
        Me.grpTarget.SuspendLayout()
        CType(Me.udInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udWaitTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRegionTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRegionBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udTargetOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(14, 15)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(55, 15)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "タイトル"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(110, 12)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(400, 23)
        Me.txtTitle.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtTitle, "一覧に表示される名前（空欄ならアドレス）")
        '
        'btnWebSearch
        '
        Me.btnWebSearch.Location = New System.Drawing.Point(522, 12)
        Me.btnWebSearch.Name = "btnWebSearch"
        Me.btnWebSearch.Size = New System.Drawing.Size(100, 56)
        Me.btnWebSearch.TabIndex = 2
        Me.btnWebSearch.Text = "ブラウザーで" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "探す"
        Me.ToolTip1.SetToolTip(Me.btnWebSearch, "アドレスのページ（空欄ならタイトルの語句の検索結果）を開き、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「登録」でアドレスとタイトルを取り込む")
        Me.btnWebSearch.UseVisualStyleBackColor = True
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(14, 48)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(80, 15)
        Me.lblAddress.TabIndex = 3
        Me.lblAddress.Text = "アドレス (URL)"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(110, 45)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(400, 23)
        Me.txtAddress.TabIndex = 4
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.Location = New System.Drawing.Point(14, 83)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(55, 15)
        Me.lblInterval.TabIndex = 5
        Me.lblInterval.Text = "確認間隔"
        '
        'udInterval
        '
        Me.udInterval.Location = New System.Drawing.Point(110, 80)
        Me.udInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udInterval.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.udInterval.Name = "udInterval"
        Me.udInterval.Size = New System.Drawing.Size(64, 23)
        Me.udInterval.TabIndex = 6
        Me.udInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbIntervalUnit
        '
        Me.cmbIntervalUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntervalUnit.FormattingEnabled = True
        Me.cmbIntervalUnit.Location = New System.Drawing.Point(180, 80)
        Me.cmbIntervalUnit.Name = "cmbIntervalUnit"
        Me.cmbIntervalUnit.Size = New System.Drawing.Size(60, 23)
        Me.cmbIntervalUnit.TabIndex = 7
        '
        'lblTimeout
        '
        Me.lblTimeout.AutoSize = True
        Me.lblTimeout.Location = New System.Drawing.Point(250, 83)
        Me.lblTimeout.Name = "lblTimeout"
        Me.lblTimeout.Size = New System.Drawing.Size(67, 15)
        Me.lblTimeout.TabIndex = 8
        Me.lblTimeout.Text = "タイムアウト"
        '
        'udTimeout
        '
        Me.udTimeout.Location = New System.Drawing.Point(328, 80)
        Me.udTimeout.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.udTimeout.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.udTimeout.Name = "udTimeout"
        Me.udTimeout.Size = New System.Drawing.Size(60, 23)
        Me.udTimeout.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.udTimeout, "応答を待つ時間（10～300秒）")
        Me.udTimeout.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'lblSec
        '
        Me.lblSec.AutoSize = True
        Me.lblSec.Location = New System.Drawing.Point(391, 83)
        Me.lblSec.Name = "lblSec"
        Me.lblSec.Size = New System.Drawing.Size(19, 15)
        Me.lblSec.TabIndex = 10
        Me.lblSec.Text = "秒"
        '
        'lblWaitTime
        '
        Me.lblWaitTime.AutoSize = True
        Me.lblWaitTime.Location = New System.Drawing.Point(418, 83)
        Me.lblWaitTime.Name = "lblWaitTime"
        Me.lblWaitTime.Size = New System.Drawing.Size(55, 15)
        Me.lblWaitTime.TabIndex = 11
        Me.lblWaitTime.Text = "回復待ち"
        Me.ToolTip1.SetToolTip(Me.lblWaitTime, "エラーの後、次の確認までの待ち時間（0～24時間）")
        '
        'udWaitTime
        '
        Me.udWaitTime.DecimalPlaces = 1
        Me.udWaitTime.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.udWaitTime.Location = New System.Drawing.Point(478, 80)
        Me.udWaitTime.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.udWaitTime.Name = "udWaitTime"
        Me.udWaitTime.Size = New System.Drawing.Size(60, 23)
        Me.udWaitTime.TabIndex = 12
        Me.udWaitTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblWaitTimeUnit
        '
        Me.lblWaitTimeUnit.AutoSize = True
        Me.lblWaitTimeUnit.Location = New System.Drawing.Point(541, 83)
        Me.lblWaitTimeUnit.Name = "lblWaitTimeUnit"
        Me.lblWaitTimeUnit.Size = New System.Drawing.Size(31, 15)
        Me.lblWaitTimeUnit.TabIndex = 13
        Me.lblWaitTimeUnit.Text = "時間"
        '
        'grpPriority
        '
        Me.grpPriority.Controls.Add(Me.rbContent)
        Me.grpPriority.Controls.Add(Me.rbSpeed)
        Me.grpPriority.Location = New System.Drawing.Point(12, 112)
        Me.grpPriority.Name = "grpPriority"
        Me.grpPriority.Size = New System.Drawing.Size(160, 50)
        Me.grpPriority.TabIndex = 14
        Me.grpPriority.Text = "取得方法の優先"
        '
        'rbSpeed
        '
        Me.rbSpeed.AutoSize = True
        Me.rbSpeed.Location = New System.Drawing.Point(12, 21)
        Me.rbSpeed.Name = "rbSpeed"
        Me.rbSpeed.Size = New System.Drawing.Size(55, 19)
        Me.rbSpeed.TabIndex = 0
        Me.rbSpeed.TabStop = True
        Me.rbSpeed.Text = "速度"
        Me.ToolTip1.SetToolTip(Me.rbSpeed, "HTTPで直接取得（速い）")
        Me.rbSpeed.UseVisualStyleBackColor = True
        '
        'rbContent
        '
        Me.rbContent.AutoSize = True
        Me.rbContent.Location = New System.Drawing.Point(80, 21)
        Me.rbContent.Name = "rbContent"
        Me.rbContent.Size = New System.Drawing.Size(55, 19)
        Me.rbContent.TabIndex = 1
        Me.rbContent.TabStop = True
        Me.rbContent.Text = "内容"
        Me.ToolTip1.SetToolTip(Me.rbContent, "ブラウザーで表示して取得（スクリプトで作られるページ向け）")
        Me.rbContent.UseVisualStyleBackColor = True
        '
        'grpFormat
        '
        Me.grpFormat.Controls.Add(Me.rbScreenText)
        Me.grpFormat.Controls.Add(Me.rbTEXT)
        Me.grpFormat.Controls.Add(Me.rbHTML)
        Me.grpFormat.Location = New System.Drawing.Point(180, 112)
        Me.grpFormat.Name = "grpFormat"
        Me.grpFormat.Size = New System.Drawing.Size(250, 50)
        Me.grpFormat.TabIndex = 15
        Me.grpFormat.Text = "形式"
        '
        'rbHTML
        '
        Me.rbHTML.AutoSize = True
        Me.rbHTML.Location = New System.Drawing.Point(12, 21)
        Me.rbHTML.Name = "rbHTML"
        Me.rbHTML.Size = New System.Drawing.Size(54, 19)
        Me.rbHTML.TabIndex = 0
        Me.rbHTML.TabStop = True
        Me.rbHTML.Text = "HTML"
        Me.rbHTML.UseVisualStyleBackColor = True
        '
        'rbTEXT
        '
        Me.rbTEXT.AutoSize = True
        Me.rbTEXT.Location = New System.Drawing.Point(80, 21)
        Me.rbTEXT.Name = "rbTEXT"
        Me.rbTEXT.Size = New System.Drawing.Size(51, 19)
        Me.rbTEXT.TabIndex = 1
        Me.rbTEXT.TabStop = True
        Me.rbTEXT.Text = "TEXT"
        Me.ToolTip1.SetToolTip(Me.rbTEXT, "HTMLタグを除いた文字列で比較")
        Me.rbTEXT.UseVisualStyleBackColor = True
        '
        'rbScreenText
        '
        Me.rbScreenText.AutoSize = True
        Me.rbScreenText.Location = New System.Drawing.Point(145, 21)
        Me.rbScreenText.Name = "rbScreenText"
        Me.rbScreenText.Size = New System.Drawing.Size(98, 19)
        Me.rbScreenText.TabIndex = 2
        Me.rbScreenText.TabStop = True
        Me.rbScreenText.Text = "画面テキスト"
        Me.ToolTip1.SetToolTip(Me.rbScreenText, "ブラウザーの画面に表示された文字列で比較")
        Me.rbScreenText.UseVisualStyleBackColor = True
        '
        'lblEncode
        '
        Me.lblEncode.AutoSize = True
        Me.lblEncode.Location = New System.Drawing.Point(440, 118)
        Me.lblEncode.Name = "lblEncode"
        Me.lblEncode.Size = New System.Drawing.Size(55, 15)
        Me.lblEncode.TabIndex = 16
        Me.lblEncode.Text = "文字コード"
        '
        'cmbEncode
        '
        Me.cmbEncode.FormattingEnabled = True
        Me.cmbEncode.Items.AddRange(New Object() {"", "utf-8", "shift_jis", "euc-jp", "iso-2022-jp"})
        Me.cmbEncode.Location = New System.Drawing.Point(440, 137)
        Me.cmbEncode.Name = "cmbEncode"
        Me.cmbEncode.Size = New System.Drawing.Size(110, 23)
        Me.cmbEncode.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.cmbEncode, "空欄ならページの指定に従う")
        '
        'chkAllowScript
        '
        Me.chkAllowScript.AutoSize = True
        Me.chkAllowScript.Location = New System.Drawing.Point(14, 170)
        Me.chkAllowScript.Name = "chkAllowScript"
        Me.chkAllowScript.Size = New System.Drawing.Size(110, 19)
        Me.chkAllowScript.TabIndex = 18
        Me.chkAllowScript.Text = "スクリプトを許可"
        Me.chkAllowScript.UseVisualStyleBackColor = True
        '
        'chkNoCache
        '
        Me.chkNoCache.AutoSize = True
        Me.chkNoCache.Location = New System.Drawing.Point(160, 170)
        Me.chkNoCache.Name = "chkNoCache"
        Me.chkNoCache.Size = New System.Drawing.Size(130, 19)
        Me.chkNoCache.TabIndex = 19
        Me.chkNoCache.Text = "キャッシュを使わない"
        Me.chkNoCache.UseVisualStyleBackColor = True
        '
        'chkNoSkipErr
        '
        Me.chkNoSkipErr.AutoSize = True
        Me.chkNoSkipErr.Location = New System.Drawing.Point(320, 170)
        Me.chkNoSkipErr.Name = "chkNoSkipErr"
        Me.chkNoSkipErr.Size = New System.Drawing.Size(150, 19)
        Me.chkNoSkipErr.TabIndex = 20
        Me.chkNoSkipErr.Text = "エラーでもスキップしない"
        Me.ToolTip1.SetToolTip(Me.chkNoSkipErr, "エラーの時も回復待ちせずに次の確認を行う")
        Me.chkNoSkipErr.UseVisualStyleBackColor = True
        '
        'grpRegion
        '
        Me.grpRegion.Controls.Add(Me.chkSkipEmpty)
        Me.grpRegion.Controls.Add(Me.rbMax)
        Me.grpRegion.Controls.Add(Me.rbMin)
        Me.grpRegion.Controls.Add(Me.txtBottomPhrase)
        Me.grpRegion.Controls.Add(Me.lblBottomPhrase)
        Me.grpRegion.Controls.Add(Me.txtTopPhrase)
        Me.grpRegion.Controls.Add(Me.lblTopPhrase)
        Me.grpRegion.Controls.Add(Me.btnRegion)
        Me.grpRegion.Controls.Add(Me.btnSource)
        Me.grpRegion.Controls.Add(Me.udRegionBottom)
        Me.grpRegion.Controls.Add(Me.lblRegionBottom)
        Me.grpRegion.Controls.Add(Me.udRegionTop)
        Me.grpRegion.Controls.Add(Me.lblRegionTop)
        Me.grpRegion.Location = New System.Drawing.Point(12, 198)
        Me.grpRegion.Name = "grpRegion"
        Me.grpRegion.Size = New System.Drawing.Size(610, 118)
        Me.grpRegion.TabIndex = 21
        Me.grpRegion.Text = "比較範囲"
        '
        'lblRegionTop
        '
        Me.lblRegionTop.AutoSize = True
        Me.lblRegionTop.Location = New System.Drawing.Point(12, 26)
        Me.lblRegionTop.Name = "lblRegionTop"
        Me.lblRegionTop.Size = New System.Drawing.Size(58, 15)
        Me.lblRegionTop.TabIndex = 0
        Me.lblRegionTop.Text = "上端 (%)"
        '
        'udRegionTop
        '
        Me.udRegionTop.Location = New System.Drawing.Point(76, 23)
        Me.udRegionTop.Name = "udRegionTop"
        Me.udRegionTop.Size = New System.Drawing.Size(60, 23)
        Me.udRegionTop.TabIndex = 1
        '
        'lblRegionBottom
        '
        Me.lblRegionBottom.AutoSize = True
        Me.lblRegionBottom.Location = New System.Drawing.Point(150, 26)
        Me.lblRegionBottom.Name = "lblRegionBottom"
        Me.lblRegionBottom.Size = New System.Drawing.Size(58, 15)
        Me.lblRegionBottom.TabIndex = 2
        Me.lblRegionBottom.Text = "下端 (%)"
        '
        'udRegionBottom
        '
        Me.udRegionBottom.Location = New System.Drawing.Point(214, 23)
        Me.udRegionBottom.Name = "udRegionBottom"
        Me.udRegionBottom.Size = New System.Drawing.Size(60, 23)
        Me.udRegionBottom.TabIndex = 3
        Me.udRegionBottom.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'btnSource
        '
        Me.btnSource.Location = New System.Drawing.Point(390, 18)
        Me.btnSource.Name = "btnSource"
        Me.btnSource.Size = New System.Drawing.Size(100, 30)
        Me.btnSource.TabIndex = 4
        Me.btnSource.Text = "ソース表示"
        Me.ToolTip1.SetToolTip(Me.btnSource, "ページを取得して表示し、範囲や開始・終了語句を選ぶ")
        Me.btnSource.UseVisualStyleBackColor = True
        '
        'btnRegion
        '
        Me.btnRegion.Location = New System.Drawing.Point(498, 18)
        Me.btnRegion.Name = "btnRegion"
        Me.btnRegion.Size = New System.Drawing.Size(100, 30)
        Me.btnRegion.TabIndex = 5
        Me.btnRegion.Text = "範囲表示"
        Me.ToolTip1.SetToolTip(Me.btnRegion, "比較される範囲を表示")
        Me.btnRegion.UseVisualStyleBackColor = True
        '
        'lblTopPhrase
        '
        Me.lblTopPhrase.AutoSize = True
        Me.lblTopPhrase.Location = New System.Drawing.Point(12, 58)
        Me.lblTopPhrase.Name = "lblTopPhrase"
        Me.lblTopPhrase.Size = New System.Drawing.Size(55, 15)
        Me.lblTopPhrase.TabIndex = 6
        Me.lblTopPhrase.Text = "開始語句"
        '
        'txtTopPhrase
        '
        Me.txtTopPhrase.Location = New System.Drawing.Point(76, 55)
        Me.txtTopPhrase.Name = "txtTopPhrase"
        Me.txtTopPhrase.Size = New System.Drawing.Size(220, 23)
        Me.txtTopPhrase.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtTopPhrase, "範囲の始まりの語句（改行は \n）")
        '
        'lblBottomPhrase
        '
        Me.lblBottomPhrase.AutoSize = True
        Me.lblBottomPhrase.Location = New System.Drawing.Point(312, 58)
        Me.lblBottomPhrase.Name = "lblBottomPhrase"
        Me.lblBottomPhrase.Size = New System.Drawing.Size(55, 15)
        Me.lblBottomPhrase.TabIndex = 8
        Me.lblBottomPhrase.Text = "終了語句"
        '
        'txtBottomPhrase
        '
        Me.txtBottomPhrase.Location = New System.Drawing.Point(376, 55)
        Me.txtBottomPhrase.Name = "txtBottomPhrase"
        Me.txtBottomPhrase.Size = New System.Drawing.Size(222, 23)
        Me.txtBottomPhrase.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtBottomPhrase, "範囲の終わりの語句（改行は \n）")
        '
        'rbMin
        '
        Me.rbMin.AutoSize = True
        Me.rbMin.Location = New System.Drawing.Point(14, 88)
        Me.rbMin.Name = "rbMin"
        Me.rbMin.Size = New System.Drawing.Size(79, 19)
        Me.rbMin.TabIndex = 10
        Me.rbMin.TabStop = True
        Me.rbMin.Text = "最小範囲"
        Me.ToolTip1.SetToolTip(Me.rbMin, "開始語句と終了語句に挟まれた最も狭い範囲")
        Me.rbMin.UseVisualStyleBackColor = True
        '
        'rbMax
        '
        Me.rbMax.AutoSize = True
        Me.rbMax.Location = New System.Drawing.Point(104, 88)
        Me.rbMax.Name = "rbMax"
        Me.rbMax.Size = New System.Drawing.Size(79, 19)
        Me.rbMax.TabIndex = 11
        Me.rbMax.TabStop = True
        Me.rbMax.Text = "最大範囲"
        Me.ToolTip1.SetToolTip(Me.rbMax, "最初の開始語句から最後の終了語句まで")
        Me.rbMax.UseVisualStyleBackColor = True
        '
        'chkSkipEmpty
        '
        Me.chkSkipEmpty.AutoSize = True
        Me.chkSkipEmpty.Location = New System.Drawing.Point(214, 88)
        Me.chkSkipEmpty.Name = "chkSkipEmpty"
        Me.chkSkipEmpty.Size = New System.Drawing.Size(190, 19)
        Me.chkSkipEmpty.TabIndex = 12
        Me.chkSkipEmpty.Text = "範囲が空の時は比較しない"
        Me.chkSkipEmpty.UseVisualStyleBackColor = True
        '
        'grpTarget
        '
        Me.grpTarget.Controls.Add(Me.txtValEqual)
        Me.grpTarget.Controls.Add(Me.chkEqual)
        Me.grpTarget.Controls.Add(Me.txtValLower)
        Me.grpTarget.Controls.Add(Me.chkLower)
        Me.grpTarget.Controls.Add(Me.txtValHigher)
        Me.grpTarget.Controls.Add(Me.chkHigher)
        Me.grpTarget.Controls.Add(Me.chkDown)
        Me.grpTarget.Controls.Add(Me.chkUp)
        Me.grpTarget.Controls.Add(Me.btnExtract)
        Me.grpTarget.Controls.Add(Me.chkOnlyNew)
        Me.grpTarget.Controls.Add(Me.chkNeglectBlank)
        Me.grpTarget.Controls.Add(Me.btnPostProcess)
        Me.grpTarget.Controls.Add(Me.udTargetOrder)
        Me.grpTarget.Controls.Add(Me.lblTargetOrder)
        Me.grpTarget.Controls.Add(Me.txtTarget)
        Me.grpTarget.Controls.Add(Me.lblTarget)
        Me.grpTarget.Location = New System.Drawing.Point(12, 324)
        Me.grpTarget.Name = "grpTarget"
        Me.grpTarget.Size = New System.Drawing.Size(610, 124)
        Me.grpTarget.TabIndex = 22
        Me.grpTarget.Text = "抽出"
        '
        'lblTarget
        '
        Me.lblTarget.AutoSize = True
        Me.lblTarget.Location = New System.Drawing.Point(12, 26)
        Me.lblTarget.Name = "lblTarget"
        Me.lblTarget.Size = New System.Drawing.Size(115, 15)
        Me.lblTarget.TabIndex = 0
        Me.lblTarget.Text = "抽出対象（正規表現）"
        '
        'txtTarget
        '
        Me.txtTarget.Location = New System.Drawing.Point(134, 23)
        Me.txtTarget.Name = "txtTarget"
        Me.txtTarget.Size = New System.Drawing.Size(240, 23)
        Me.txtTarget.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtTarget, "比較する文字列または正規表現")
        '
        'lblTargetOrder
        '
        Me.lblTargetOrder.AutoSize = True
        Me.lblTargetOrder.Location = New System.Drawing.Point(384, 26)
        Me.lblTargetOrder.Name = "lblTargetOrder"
        Me.lblTargetOrder.Size = New System.Drawing.Size(31, 15)
        Me.lblTargetOrder.TabIndex = 2
        Me.lblTargetOrder.Text = "順位"
        Me.ToolTip1.SetToolTip(Me.lblTargetOrder, "0 = すべて、1 = 最初、N = N番目、-1 = 最後、-N = 後ろからN番目")
        '
        'udTargetOrder
        '
        Me.udTargetOrder.Location = New System.Drawing.Point(420, 23)
        Me.udTargetOrder.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
        Me.udTargetOrder.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.udTargetOrder.Name = "udTargetOrder"
        Me.udTargetOrder.Size = New System.Drawing.Size(60, 23)
        Me.udTargetOrder.TabIndex = 3
        Me.udTargetOrder.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnPostProcess
        '
        Me.btnPostProcess.Location = New System.Drawing.Point(498, 18)
        Me.btnPostProcess.Name = "btnPostProcess"
        Me.btnPostProcess.Size = New System.Drawing.Size(100, 30)
        Me.btnPostProcess.TabIndex = 4
        Me.btnPostProcess.Text = "後処理"
        Me.ToolTip1.SetToolTip(Me.btnPostProcess, "抽出した文字列の削除・置換")
        Me.btnPostProcess.UseVisualStyleBackColor = True
        '
        'chkNeglectBlank
        '
        Me.chkNeglectBlank.AutoSize = True
        Me.chkNeglectBlank.Location = New System.Drawing.Point(14, 58)
        Me.chkNeglectBlank.Name = "chkNeglectBlank"
        Me.chkNeglectBlank.Size = New System.Drawing.Size(190, 19)
        Me.chkNeglectBlank.TabIndex = 5
        Me.chkNeglectBlank.Text = "抽出結果が空の時は比較しない"
        Me.chkNeglectBlank.UseVisualStyleBackColor = True
        '
        'chkOnlyNew
        '
        Me.chkOnlyNew.AutoSize = True
        Me.chkOnlyNew.Location = New System.Drawing.Point(240, 58)
        Me.chkOnlyNew.Name = "chkOnlyNew"
        Me.chkOnlyNew.Size = New System.Drawing.Size(150, 19)
        Me.chkOnlyNew.TabIndex = 6
        Me.chkOnlyNew.Text = "新しい文字列のみ通知"
        Me.ToolTip1.SetToolTip(Me.chkOnlyNew, "以前に現れた文字列は通知しない")
        Me.chkOnlyNew.UseVisualStyleBackColor = True
        '
        'btnExtract
        '
        Me.btnExtract.Location = New System.Drawing.Point(498, 54)
        Me.btnExtract.Name = "btnExtract"
        Me.btnExtract.Size = New System.Drawing.Size(100, 30)
        Me.btnExtract.TabIndex = 7
        Me.btnExtract.Text = "抽出テスト"
        Me.ToolTip1.SetToolTip(Me.btnExtract, "現在の設定で抽出した文字列を表示")
        Me.btnExtract.UseVisualStyleBackColor = True
        '
        'chkUp
        '
        Me.chkUp.AutoSize = True
        Me.chkUp.Location = New System.Drawing.Point(14, 92)
        Me.chkUp.Name = "chkUp"
        Me.chkUp.Size = New System.Drawing.Size(50, 19)
        Me.chkUp.TabIndex = 8
        Me.chkUp.Text = "増加"
        Me.ToolTip1.SetToolTip(Me.chkUp, "数値が前回より増えた時に通知")
        Me.chkUp.UseVisualStyleBackColor = True
        '
        'chkDown
        '
        Me.chkDown.AutoSize = True
        Me.chkDown.Location = New System.Drawing.Point(70, 92)
        Me.chkDown.Name = "chkDown"
        Me.chkDown.Size = New System.Drawing.Size(50, 19)
        Me.chkDown.TabIndex = 9
        Me.chkDown.Text = "減少"
        Me.ToolTip1.SetToolTip(Me.chkDown, "数値が前回より減った時に通知")
        Me.chkDown.UseVisualStyleBackColor = True
        '
        'chkHigher
        '
        Me.chkHigher.AutoSize = True
        Me.chkHigher.Location = New System.Drawing.Point(130, 92)
        Me.chkHigher.Name = "chkHigher"
        Me.chkHigher.Size = New System.Drawing.Size(62, 19)
        Me.chkHigher.TabIndex = 10
        Me.chkHigher.Text = "超過 >"
        Me.chkHigher.UseVisualStyleBackColor = True
        '
        'txtValHigher
        '
        Me.txtValHigher.Location = New System.Drawing.Point(194, 90)
        Me.txtValHigher.Name = "txtValHigher"
        Me.txtValHigher.Size = New System.Drawing.Size(70, 23)
        Me.txtValHigher.TabIndex = 11
        '
        'chkLower
        '
        Me.chkLower.AutoSize = True
        Me.chkLower.Location = New System.Drawing.Point(278, 92)
        Me.chkLower.Name = "chkLower"
        Me.chkLower.Size = New System.Drawing.Size(62, 19)
        Me.chkLower.TabIndex = 12
        Me.chkLower.Text = "未満 <"
        Me.chkLower.UseVisualStyleBackColor = True
        '
        'txtValLower
        '
        Me.txtValLower.Location = New System.Drawing.Point(342, 90)
        Me.txtValLower.Name = "txtValLower"
        Me.txtValLower.Size = New System.Drawing.Size(70, 23)
        Me.txtValLower.TabIndex = 13
        '
        'chkEqual
        '
        Me.chkEqual.AutoSize = True
        Me.chkEqual.Location = New System.Drawing.Point(426, 92)
        Me.chkEqual.Name = "chkEqual"
        Me.chkEqual.Size = New System.Drawing.Size(62, 19)
        Me.chkEqual.TabIndex = 14
        Me.chkEqual.Text = "一致 ="
        Me.chkEqual.UseVisualStyleBackColor = True
        '
        'txtValEqual
        '
        Me.txtValEqual.Location = New System.Drawing.Point(490, 90)
        Me.txtValEqual.Name = "txtValEqual"
        Me.txtValEqual.Size = New System.Drawing.Size(70, 23)
        Me.txtValEqual.TabIndex = 15
        '
        'btnPause
        '
        Me.btnPause.Location = New System.Drawing.Point(12, 460)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(95, 34)
        Me.btnPause.TabIndex = 23
        Me.btnPause.Text = "休止時間帯"
        Me.btnPause.UseVisualStyleBackColor = True
        '
        'btnSound
        '
        Me.btnSound.Location = New System.Drawing.Point(113, 460)
        Me.btnSound.Name = "btnSound"
        Me.btnSound.Size = New System.Drawing.Size(75, 34)
        Me.btnSound.TabIndex = 24
        Me.btnSound.Text = "通知音"
        Me.ToolTip1.SetToolTip(Me.btnSound, "このページ専用の通知音")
        Me.btnSound.UseVisualStyleBackColor = True
        '
        'btnOptMail
        '
        Me.btnOptMail.Location = New System.Drawing.Point(194, 460)
        Me.btnOptMail.Name = "btnOptMail"
        Me.btnOptMail.Size = New System.Drawing.Size(140, 34)
        Me.btnOptMail.TabIndex = 25
        Me.btnOptMail.Text = "追加メール・コメント"
        Me.btnOptMail.UseVisualStyleBackColor = True
        '
        'btnAuthen
        '
        Me.btnAuthen.Location = New System.Drawing.Point(340, 460)
        Me.btnAuthen.Name = "btnAuthen"
        Me.btnAuthen.Size = New System.Drawing.Size(60, 34)
        Me.btnAuthen.TabIndex = 26
        Me.btnAuthen.Text = "認証"
        Me.ToolTip1.SetToolTip(Me.btnAuthen, "ユーザー名とパスワード")
        Me.btnAuthen.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(434, 460)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 34)
        Me.btnOK.TabIndex = 27
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(532, 460)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 34)
        Me.btnCancel.TabIndex = 28
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'CheckSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(634, 506)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAuthen)
        Me.Controls.Add(Me.btnOptMail)
        Me.Controls.Add(Me.btnSound)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.grpTarget)
        Me.Controls.Add(Me.grpRegion)
        Me.Controls.Add(Me.chkNoSkipErr)
        Me.Controls.Add(Me.chkNoCache)
        Me.Controls.Add(Me.chkAllowScript)
        Me.Controls.Add(Me.cmbEncode)
        Me.Controls.Add(Me.lblEncode)
        Me.Controls.Add(Me.grpFormat)
        Me.Controls.Add(Me.grpPriority)
        Me.Controls.Add(Me.lblWaitTimeUnit)
        Me.Controls.Add(Me.udWaitTime)
        Me.Controls.Add(Me.lblWaitTime)
        Me.Controls.Add(Me.lblSec)
        Me.Controls.Add(Me.udTimeout)
        Me.Controls.Add(Me.lblTimeout)
        Me.Controls.Add(Me.cmbIntervalUnit)
        Me.Controls.Add(Me.udInterval)
        Me.Controls.Add(Me.lblInterval)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.btnWebSearch)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CheckSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "webページの設定"
        CType(Me.udInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udWaitTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRegionTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRegionBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udTargetOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPriority.ResumeLayout(False)
        Me.grpPriority.PerformLayout()
        Me.grpFormat.ResumeLayout(False)
        Me.grpFormat.PerformLayout()
        Me.grpRegion.ResumeLayout(False)
        Me.grpRegion.PerformLayout()
        Me.grpTarget.ResumeLayout(False)
        Me.grpTarget.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTitle As Label
    Friend WithEvents txtTitle As TextBox
    Friend WithEvents btnWebSearch As Button
    Friend WithEvents lblAddress As Label
    Friend WithEvents txtAddress As TextBox
    Friend WithEvents lblInterval As Label
    Friend WithEvents udInterval As NumericUpDown
    Friend WithEvents cmbIntervalUnit As ComboBox
    Friend WithEvents lblTimeout As Label
    Friend WithEvents udTimeout As NumericUpDown
    Friend WithEvents lblSec As Label
    Friend WithEvents lblWaitTime As Label
    Friend WithEvents udWaitTime As NumericUpDown
    Friend WithEvents lblWaitTimeUnit As Label
    Friend WithEvents grpPriority As GroupBox
    Friend WithEvents rbSpeed As RadioButton
    Friend WithEvents rbContent As RadioButton
    Friend WithEvents grpFormat As GroupBox
    Friend WithEvents rbHTML As RadioButton
    Friend WithEvents rbTEXT As RadioButton
    Friend WithEvents rbScreenText As RadioButton
    Friend WithEvents lblEncode As Label
    Friend WithEvents cmbEncode As ComboBox
    Friend WithEvents chkAllowScript As CheckBox
    Friend WithEvents chkNoCache As CheckBox
    Friend WithEvents chkNoSkipErr As CheckBox
    Friend WithEvents grpRegion As GroupBox
    Friend WithEvents lblRegionTop As Label
    Friend WithEvents udRegionTop As NumericUpDown
    Friend WithEvents lblRegionBottom As Label
    Friend WithEvents udRegionBottom As NumericUpDown
    Friend WithEvents btnSource As Button
    Friend WithEvents btnRegion As Button
    Friend WithEvents lblTopPhrase As Label
    Friend WithEvents txtTopPhrase As TextBox
    Friend WithEvents lblBottomPhrase As Label
    Friend WithEvents txtBottomPhrase As TextBox
    Friend WithEvents rbMin As RadioButton
    Friend WithEvents rbMax As RadioButton
    Friend WithEvents chkSkipEmpty As CheckBox
    Friend WithEvents grpTarget As GroupBox
    Friend WithEvents lblTarget As Label
    Friend WithEvents txtTarget As TextBox
    Friend WithEvents lblTargetOrder As Label
    Friend WithEvents udTargetOrder As NumericUpDown
    Friend WithEvents btnPostProcess As Button
    Friend WithEvents chkNeglectBlank As CheckBox
    Friend WithEvents chkOnlyNew As CheckBox
    Friend WithEvents btnExtract As Button
    Friend WithEvents chkUp As CheckBox
    Friend WithEvents chkDown As CheckBox
    Friend WithEvents chkHigher As CheckBox
    Friend WithEvents txtValHigher As TextBox
    Friend WithEvents chkLower As CheckBox
    Friend WithEvents txtValLower As TextBox
    Friend WithEvents chkEqual As CheckBox
    Friend WithEvents txtValEqual As TextBox
    Friend WithEvents btnPause As Button
    Friend WithEvents btnSound As Button
    Friend WithEvents btnOptMail As Button
    Friend WithEvents btnAuthen As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents ToolTip1 As ToolTip
End Class
