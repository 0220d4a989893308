<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PauseTimeZone
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PauseTimeZone))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbDay1 = New System.Windows.Forms.ComboBox()
        Me.cmbFromHour1 = New System.Windows.Forms.ComboBox()
        Me.cmbFromMin1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbToMin1 = New System.Windows.Forms.ComboBox()
        Me.cmbToHour1 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbToMin2 = New System.Windows.Forms.ComboBox()
        Me.cmbToHour2 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbFromMin2 = New System.Windows.Forms.ComboBox()
        Me.cmbFromHour2 = New System.Windows.Forms.ComboBox()
        Me.cmbDay2 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbToMin3 = New System.Windows.Forms.ComboBox()
        Me.cmbToHour3 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbFromMin3 = New System.Windows.Forms.ComboBox()
        Me.cmbFromHour3 = New System.Windows.Forms.ComboBox()
        Me.cmbDay3 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbToMin4 = New System.Windows.Forms.ComboBox()
        Me.cmbToHour4 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbFromMin4 = New System.Windows.Forms.ComboBox()
        Me.cmbFromHour4 = New System.Windows.Forms.ComboBox()
        Me.cmbDay4 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClear = New System.Windows.Forms.Button()
        Me.chkResetAfterPause = New System.Windows.Forms.CheckBox()
        Me.cmbToMin7 = New System.Windows.Forms.ComboBox()
        Me.cmbFromMin7 = New System.Windows.Forms.ComboBox()
        Me.cmbToMin6 = New System.Windows.Forms.ComboBox()
        Me.cmbFromMin6 = New System.Windows.Forms.ComboBox()
        Me.cmbToMin5 = New System.Windows.Forms.ComboBox()
        Me.cmbFromMin5 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbToHour7 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbFromHour7 = New System.Windows.Forms.ComboBox()
        Me.cmbDay7 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbToHour6 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbFromHour6 = New System.Windows.Forms.ComboBox()
        Me.cmbDay6 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbToHour5 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbFromHour5 = New System.Windows.Forms.ComboBox()
        Me.cmbDay5 = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(482, 466)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 44)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(328, 466)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(130, 44)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(36, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(545, 23)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "更新チェックを行わない曜日、時間帯(秒単位は切り捨て)を設定してください"
        '
        'cmbDay1
        '
        Me.cmbDay1.Location = New System.Drawing.Point(74, 86)
        Me.cmbDay1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDay1.Name = "cmbDay1"
        Me.cmbDay1.Size = New System.Drawing.Size(103, 31)
        Me.cmbDay1.TabIndex = 60
        '
        'cmbFromHour1
        '
        Me.cmbFromHour1.FormattingEnabled = True
        Me.cmbFromHour1.Location = New System.Drawing.Point(210, 86)
        Me.cmbFromHour1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromHour1.Name = "cmbFromHour1"
        Me.cmbFromHour1.Size = New System.Drawing.Size(60, 31)
        Me.cmbFromHour1.TabIndex = 59
        Me.cmbFromHour1.Text = " 0"
        '
        'cmbFromMin1
        '
        Me.cmbFromMin1.FormattingEnabled = True
        Me.cmbFromMin1.Location = New System.Drawing.Point(286, 86)
        Me.cmbFromMin1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromMin1.Name = "cmbFromMin1"
        Me.cmbFromMin1.Size = New System.Drawing.Size(64, 31)
        Me.cmbFromMin1.TabIndex = 37
        Me.cmbFromMin1.Text = "00"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(272, 90)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 22)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = ":"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(477, 90)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 22)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = ":"
        '
        'cmbToMin1
        '
        Me.cmbToMin1.FormattingEnabled = True
        Me.cmbToMin1.Location = New System.Drawing.Point(494, 86)
        Me.cmbToMin1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToMin1.Name = "cmbToMin1"
        Me.cmbToMin1.Size = New System.Drawing.Size(64, 31)
        Me.cmbToMin1.TabIndex = 36
        Me.cmbToMin1.Text = "00"
        '
        'cmbToHour1
        '
        Me.cmbToHour1.FormattingEnabled = True
        Me.cmbToHour1.Location = New System.Drawing.Point(414, 86)
        Me.cmbToHour1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToHour1.Name = "cmbToHour1"
        Me.cmbToHour1.Size = New System.Drawing.Size(60, 31)
        Me.cmbToHour1.TabIndex = 57
        Me.cmbToHour1.Text = " 0"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(477, 135)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 22)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = ":"
        '
        'cmbToMin2
        '
        Me.cmbToMin2.FormattingEnabled = True
        Me.cmbToMin2.Location = New System.Drawing.Point(494, 130)
        Me.cmbToMin2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToMin2.Name = "cmbToMin2"
        Me.cmbToMin2.Size = New System.Drawing.Size(64, 31)
        Me.cmbToMin2.TabIndex = 34
        Me.cmbToMin2.Text = "00"
        '
        'cmbToHour2
        '
        Me.cmbToHour2.FormattingEnabled = True
        Me.cmbToHour2.Location = New System.Drawing.Point(414, 130)
        Me.cmbToHour2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToHour2.Name = "cmbToHour2"
        Me.cmbToHour2.Size = New System.Drawing.Size(60, 31)
        Me.cmbToHour2.TabIndex = 52
        Me.cmbToHour2.Text = " 0"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(272, 135)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 22)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = ":"
        '
        'cmbFromMin2
        '
        Me.cmbFromMin2.FormattingEnabled = True
        Me.cmbFromMin2.Location = New System.Drawing.Point(286, 130)
        Me.cmbFromMin2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromMin2.Name = "cmbFromMin2"
        Me.cmbFromMin2.Size = New System.Drawing.Size(64, 31)
        Me.cmbFromMin2.TabIndex = 35
        Me.cmbFromMin2.Text = "00"
        '
        'cmbFromHour2
        '
        Me.cmbFromHour2.FormattingEnabled = True
        Me.cmbFromHour2.Location = New System.Drawing.Point(210, 130)
        Me.cmbFromHour2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromHour2.Name = "cmbFromHour2"
        Me.cmbFromHour2.Size = New System.Drawing.Size(60, 31)
        Me.cmbFromHour2.TabIndex = 54
        Me.cmbFromHour2.Text = " 0"
        '
        'cmbDay2
        '
        Me.cmbDay2.FormattingEnabled = True
        Me.cmbDay2.Location = New System.Drawing.Point(72, 130)
        Me.cmbDay2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDay2.Name = "cmbDay2"
        Me.cmbDay2.Size = New System.Drawing.Size(103, 31)
        Me.cmbDay2.TabIndex = 55
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(477, 180)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 22)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = ":"
        '
        'cmbToMin3
        '
        Me.cmbToMin3.FormattingEnabled = True
        Me.cmbToMin3.Location = New System.Drawing.Point(494, 176)
        Me.cmbToMin3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToMin3.Name = "cmbToMin3"
        Me.cmbToMin3.Size = New System.Drawing.Size(64, 31)
        Me.cmbToMin3.TabIndex = 32
        Me.cmbToMin3.Text = "00"
        '
        'cmbToHour3
        '
        Me.cmbToHour3.FormattingEnabled = True
        Me.cmbToHour3.Location = New System.Drawing.Point(414, 176)
        Me.cmbToHour3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToHour3.Name = "cmbToHour3"
        Me.cmbToHour3.Size = New System.Drawing.Size(60, 31)
        Me.cmbToHour3.TabIndex = 47
        Me.cmbToHour3.Text = " 0"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(272, 180)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(18, 22)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = ":"
        '
        'cmbFromMin3
        '
        Me.cmbFromMin3.FormattingEnabled = True
        Me.cmbFromMin3.Location = New System.Drawing.Point(286, 176)
        Me.cmbFromMin3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromMin3.Name = "cmbFromMin3"
        Me.cmbFromMin3.Size = New System.Drawing.Size(64, 31)
        Me.cmbFromMin3.TabIndex = 33
        Me.cmbFromMin3.Text = "00"
        '
        'cmbFromHour3
        '
        Me.cmbFromHour3.FormattingEnabled = True
        Me.cmbFromHour3.Location = New System.Drawing.Point(210, 176)
        Me.cmbFromHour3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromHour3.Name = "cmbFromHour3"
        Me.cmbFromHour3.Size = New System.Drawing.Size(60, 31)
        Me.cmbFromHour3.TabIndex = 49
        Me.cmbFromHour3.Text = " 0"
        '
        'cmbDay3
        '
        Me.cmbDay3.FormattingEnabled = True
        Me.cmbDay3.Location = New System.Drawing.Point(72, 176)
        Me.cmbDay3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDay3.Name = "cmbDay3"
        Me.cmbDay3.Size = New System.Drawing.Size(103, 31)
        Me.cmbDay3.TabIndex = 50
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(477, 225)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 22)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = ":"
        '
        'cmbToMin4
        '
        Me.cmbToMin4.FormattingEnabled = True
        Me.cmbToMin4.Location = New System.Drawing.Point(494, 220)
        Me.cmbToMin4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToMin4.Name = "cmbToMin4"
        Me.cmbToMin4.Size = New System.Drawing.Size(64, 31)
        Me.cmbToMin4.TabIndex = 30
        Me.cmbToMin4.Text = "00"
        '
        'cmbToHour4
        '
        Me.cmbToHour4.FormattingEnabled = True
        Me.cmbToHour4.Location = New System.Drawing.Point(414, 220)
        Me.cmbToHour4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToHour4.Name = "cmbToHour4"
        Me.cmbToHour4.Size = New System.Drawing.Size(60, 31)
        Me.cmbToHour4.TabIndex = 42
        Me.cmbToHour4.Text = " 0"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(272, 225)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 22)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = ":"
        '
        'cmbFromMin4
        '
        Me.cmbFromMin4.FormattingEnabled = True
        Me.cmbFromMin4.Location = New System.Drawing.Point(286, 220)
        Me.cmbFromMin4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromMin4.Name = "cmbFromMin4"
        Me.cmbFromMin4.Size = New System.Drawing.Size(64, 31)
        Me.cmbFromMin4.TabIndex = 31
        Me.cmbFromMin4.Text = "00"
        '
        'cmbFromHour4
        '
        Me.cmbFromHour4.FormattingEnabled = True
        Me.cmbFromHour4.Location = New System.Drawing.Point(210, 220)
        Me.cmbFromHour4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromHour4.Name = "cmbFromHour4"
        Me.cmbFromHour4.Size = New System.Drawing.Size(60, 31)
        Me.cmbFromHour4.TabIndex = 44
        Me.cmbFromHour4.Text = " 0"
        '
        'cmbDay4
        '
        Me.cmbDay4.FormattingEnabled = True
        Me.cmbDay4.Location = New System.Drawing.Point(72, 220)
        Me.cmbDay4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDay4.Name = "cmbDay4"
        Me.cmbDay4.Size = New System.Drawing.Size(103, 31)
        Me.cmbDay4.TabIndex = 45
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(100, 51)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 23)
        Me.Label14.TabIndex = 40
        Me.Label14.Text = "曜日"
        Me.ToolTip1.SetToolTip(Me.Label14, "曜日が空白の場合は休止時間帯として無効")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(362, 66)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 23)
        Me.Label15.TabIndex = 39
        Me.Label15.Text = "から"
        Me.ToolTip1.SetToolTip(Me.Label15, "指定した時刻も休止時間帯に含む")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(568, 66)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 23)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "まで"
        Me.ToolTip1.SetToolTip(Me.Label16, "指定した時刻の直前まで休止時間帯に含む")
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(32, 466)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(92, 44)
        Me.btnClear.TabIndex = 1
        Me.btnClear.Text = "クリア"
        Me.ToolTip1.SetToolTip(Me.btnClear, "設定を全て消去")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'chkResetAfterPause
        '
        Me.chkResetAfterPause.AutoSize = True
        Me.chkResetAfterPause.Location = New System.Drawing.Point(72, 416)
        Me.chkResetAfterPause.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkResetAfterPause.Name = "chkResetAfterPause"
        Me.chkResetAfterPause.Size = New System.Drawing.Size(473, 27)
        Me.chkResetAfterPause.TabIndex = 0
        Me.chkResetAfterPause.Text = "休止時間終了後の更新チェックは、新規チェックとして開始する"
        Me.ToolTip1.SetToolTip(Me.chkResetAfterPause, "休止時間終了後に再開された更新チェックでは、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "そ" &
        "れ以前のwebページを更新判定の基準にしない")
        Me.chkResetAfterPause.UseVisualStyleBackColor = True
        '
        'cmbToMin7
        '
        Me.cmbToMin7.FormattingEnabled = True
        Me.cmbToMin7.Location = New System.Drawing.Point(494, 356)
        Me.cmbToMin7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToMin7.Name = "cmbToMin7"
        Me.cmbToMin7.Size = New System.Drawing.Size(64, 31)
        Me.cmbToMin7.TabIndex = 9
        Me.cmbToMin7.Text = "00"
        '
        'cmbFromMin7
        '
        Me.cmbFromMin7.FormattingEnabled = True
        Me.cmbFromMin7.Location = New System.Drawing.Point(286, 356)
        Me.cmbFromMin7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromMin7.Name = "cmbFromMin7"
        Me.cmbFromMin7.Size = New System.Drawing.Size(64, 31)
        Me.cmbFromMin7.TabIndex = 10
        Me.cmbFromMin7.Text = "00"
        '
        'cmbToMin6
        '
        Me.cmbToMin6.FormattingEnabled = True
        Me.cmbToMin6.Location = New System.Drawing.Point(494, 310)
        Me.cmbToMin6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToMin6.Name = "cmbToMin6"
        Me.cmbToMin6.Size = New System.Drawing.Size(64, 31)
        Me.cmbToMin6.TabIndex = 11
        Me.cmbToMin6.Text = "00"
        '
        'cmbFromMin6
        '
        Me.cmbFromMin6.FormattingEnabled = True
        Me.cmbFromMin6.Location = New System.Drawing.Point(286, 310)
        Me.cmbFromMin6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromMin6.Name = "cmbFromMin6"
        Me.cmbFromMin6.Size = New System.Drawing.Size(64, 31)
        Me.cmbFromMin6.TabIndex = 12
        Me.cmbFromMin6.Text = "00"
        '
        'cmbToMin5
        '
        Me.cmbToMin5.FormattingEnabled = True
        Me.cmbToMin5.Location = New System.Drawing.Point(494, 266)
        Me.cmbToMin5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToMin5.Name = "cmbToMin5"
        Me.cmbToMin5.Size = New System.Drawing.Size(64, 31)
        Me.cmbToMin5.TabIndex = 13
        Me.cmbToMin5.Text = "00"
        '
        'cmbFromMin5
        '
        Me.cmbFromMin5.FormattingEnabled = True
        Me.cmbFromMin5.Location = New System.Drawing.Point(286, 266)
        Me.cmbFromMin5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromMin5.Name = "cmbFromMin5"
        Me.cmbFromMin5.Size = New System.Drawing.Size(64, 31)
        Me.cmbFromMin5.TabIndex = 14
        Me.cmbFromMin5.Text = "00"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(477, 360)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 23)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = ":"
        '
        'cmbToHour7
        '
        Me.cmbToHour7.FormattingEnabled = True
        Me.cmbToHour7.Location = New System.Drawing.Point(414, 356)
        Me.cmbToHour7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToHour7.Name = "cmbToHour7"
        Me.cmbToHour7.Size = New System.Drawing.Size(60, 31)
        Me.cmbToHour7.TabIndex = 16
        Me.cmbToHour7.Text = " 0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(272, 360)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 23)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = ":"
        '
        'cmbFromHour7
        '
        Me.cmbFromHour7.FormattingEnabled = True
        Me.cmbFromHour7.Location = New System.Drawing.Point(210, 356)
        Me.cmbFromHour7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromHour7.Name = "cmbFromHour7"
        Me.cmbFromHour7.Size = New System.Drawing.Size(60, 31)
        Me.cmbFromHour7.TabIndex = 18
        Me.cmbFromHour7.Text = " 0"
        '
        'cmbDay7
        '
        Me.cmbDay7.FormattingEnabled = True
        Me.cmbDay7.Location = New System.Drawing.Point(72, 356)
        Me.cmbDay7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDay7.Name = "cmbDay7"
        Me.cmbDay7.Size = New System.Drawing.Size(103, 31)
        Me.cmbDay7.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(477, 315)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(18, 23)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = ":"
        '
        'cmbToHour6
        '
        Me.cmbToHour6.FormattingEnabled = True
        Me.cmbToHour6.Location = New System.Drawing.Point(414, 310)
        Me.cmbToHour6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToHour6.Name = "cmbToHour6"
        Me.cmbToHour6.Size = New System.Drawing.Size(60, 31)
        Me.cmbToHour6.TabIndex = 21
        Me.cmbToHour6.Text = " 0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(272, 315)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 23)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = ":"
        '
        'cmbFromHour6
        '
        Me.cmbFromHour6.FormattingEnabled = True
        Me.cmbFromHour6.Location = New System.Drawing.Point(210, 310)
        Me.cmbFromHour6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromHour6.Name = "cmbFromHour6"
        Me.cmbFromHour6.Size = New System.Drawing.Size(60, 31)
        Me.cmbFromHour6.TabIndex = 23
        Me.cmbFromHour6.Text = " 0"
        '
        'cmbDay6
        '
        Me.cmbDay6.FormattingEnabled = True
        Me.cmbDay6.Location = New System.Drawing.Point(72, 310)
        Me.cmbDay6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDay6.Name = "cmbDay6"
        Me.cmbDay6.Size = New System.Drawing.Size(103, 31)
        Me.cmbDay6.TabIndex = 24
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(477, 270)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(18, 23)
        Me.Label17.TabIndex = 25
        Me.Label17.Text = ":"
        '
        'cmbToHour5
        '
        Me.cmbToHour5.FormattingEnabled = True
        Me.cmbToHour5.Location = New System.Drawing.Point(414, 266)
        Me.cmbToHour5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbToHour5.Name = "cmbToHour5"
        Me.cmbToHour5.Size = New System.Drawing.Size(60, 31)
        Me.cmbToHour5.TabIndex = 26
        Me.cmbToHour5.Text = " 0"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(272, 272)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(18, 23)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = ":"
        '
        'cmbFromHour5
        '
        Me.cmbFromHour5.FormattingEnabled = True
        Me.cmbFromHour5.Location = New System.Drawing.Point(210, 266)
        Me.cmbFromHour5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbFromHour5.Name = "cmbFromHour5"
        Me.cmbFromHour5.Size = New System.Drawing.Size(60, 31)
        Me.cmbFromHour5.TabIndex = 28
        Me.cmbFromHour5.Text = " 0"
        '
        'cmbDay5
        '
        Me.cmbDay5.FormattingEnabled = True
        Me.cmbDay5.Location = New System.Drawing.Point(72, 266)
        Me.cmbDay5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDay5.Name = "cmbDay5"
        Me.cmbDay5.Size = New System.Drawing.Size(103, 31)
        Me.cmbDay5.TabIndex = 29
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(18, 88)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 22)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "(1)"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(18, 130)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(46, 26)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "(2)"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(18, 178)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(46, 22)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "(3)"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(18, 224)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(46, 22)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "(4)"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(18, 268)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 22)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "(5)"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(18, 315)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(46, 22)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "(6)"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(18, 358)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 22)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "(7)"
        '
        'PauseTimeZone
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(639, 530)
        Me.Controls.Add(Me.chkResetAfterPause)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.cmbToMin7)
        Me.Controls.Add(Me.cmbFromMin7)
        Me.Controls.Add(Me.cmbToMin6)
        Me.Controls.Add(Me.cmbFromMin6)
        Me.Controls.Add(Me.cmbToMin5)
        Me.Controls.Add(Me.cmbFromMin5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbToHour7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbFromHour7)
        Me.Controls.Add(Me.cmbDay7)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmbToHour6)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmbFromHour6)
        Me.Controls.Add(Me.cmbDay6)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmbToHour5)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.cmbFromHour5)
        Me.Controls.Add(Me.cmbDay5)
        Me.Controls.Add(Me.cmbToMin4)
        Me.Controls.Add(Me.cmbFromMin4)
        Me.Controls.Add(Me.cmbToMin3)
        Me.Controls.Add(Me.cmbFromMin3)
        Me.Controls.Add(Me.cmbToMin2)
        Me.Controls.Add(Me.cmbFromMin2)
        Me.Controls.Add(Me.cmbToMin1)
        Me.Controls.Add(Me.cmbFromMin1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmbToHour4)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmbFromHour4)
        Me.Controls.Add(Me.cmbDay4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbToHour3)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbFromHour3)
        Me.Controls.Add(Me.cmbDay3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbToHour2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbFromHour2)
        Me.Controls.Add(Me.cmbDay2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbToHour1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbFromHour1)
        Me.Controls.Add(Me.cmbDay1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "PauseTimeZone"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "休止時間帯"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbDay1 As ComboBox
    Friend WithEvents cmbFromHour1 As ComboBox
    Friend WithEvents cmbFromMin1 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cmbToMin1 As ComboBox
    Friend WithEvents cmbToHour1 As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cmbToMin2 As ComboBox
    Friend WithEvents cmbToHour2 As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbFromMin2 As ComboBox
    Friend WithEvents cmbFromHour2 As ComboBox
    Friend WithEvents cmbDay2 As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cmbToMin3 As ComboBox
    Friend WithEvents cmbToHour3 As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents cmbFromMin3 As ComboBox
    Friend WithEvents cmbFromHour3 As ComboBox
    Friend WithEvents cmbDay3 As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents cmbToMin4 As ComboBox
    Friend WithEvents cmbToHour4 As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents cmbFromMin4 As ComboBox
    Friend WithEvents cmbFromHour4 As ComboBox
    Friend WithEvents cmbDay4 As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents cmbToMin7 As ComboBox
    Friend WithEvents cmbFromMin7 As ComboBox
    Friend WithEvents cmbToMin6 As ComboBox
    Friend WithEvents cmbFromMin6 As ComboBox
    Friend WithEvents cmbToMin5 As ComboBox
    Friend WithEvents cmbFromMin5 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cmbToHour7 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cmbFromHour7 As ComboBox
    Friend WithEvents cmbDay7 As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents cmbToHour6 As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents cmbFromHour6 As ComboBox
    Friend WithEvents cmbDay6 As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents cmbToHour5 As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents cmbFromHour5 As ComboBox
    Friend WithEvents cmbDay5 As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents btnClear As Button
    Friend WithEvents chkResetAfterPause As CheckBox
End Class
