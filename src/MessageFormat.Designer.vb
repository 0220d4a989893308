<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageFormat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessageFormat))
        Me.lblMessageHeader = New System.Windows.Forms.Label()
        Me.txtMessageHeader = New System.Windows.Forms.TextBox()
        Me.lblMailSubject = New System.Windows.Forms.Label()
        Me.txtMailSubject = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDefalut = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMessageBody = New System.Windows.Forms.TextBox()
        Me.lblMessageBody = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.udFontSize = New System.Windows.Forms.NumericUpDown()
        Me.chkLinkOldPage = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        CType(Me.udFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMessageHeader
        '
        Me.lblMessageHeader.AutoSize = True
        Me.lblMessageHeader.Location = New System.Drawing.Point(24, 94)
        Me.lblMessageHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMessageHeader.Name = "lblMessageHeader"
        Me.lblMessageHeader.Size = New System.Drawing.Size(145, 23)
        Me.lblMessageHeader.TabIndex = 12
        Me.lblMessageHeader.Text = "メッセージのヘッダー"
        '
        'txtMessageHeader
        '
        Me.txtMessageHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessageHeader.Location = New System.Drawing.Point(18, 126)
        Me.txtMessageHeader.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMessageHeader.Name = "txtMessageHeader"
        Me.txtMessageHeader.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMessageHeader.Size = New System.Drawing.Size(523, 30)
        Me.txtMessageHeader.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtMessageHeader, "<%C> は使用不可")
        '
        'lblMailSubject
        '
        Me.lblMailSubject.AutoSize = True
        Me.lblMailSubject.Location = New System.Drawing.Point(24, 15)
        Me.lblMailSubject.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMailSubject.Name = "lblMailSubject"
        Me.lblMailSubject.Size = New System.Drawing.Size(103, 23)
        Me.lblMailSubject.TabIndex = 10
        Me.lblMailSubject.Text = "メールの件名"
        '
        'txtMailSubject
        '
        Me.txtMailSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMailSubject.Location = New System.Drawing.Point(18, 45)
        Me.txtMailSubject.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMailSubject.Name = "txtMailSubject"
        Me.txtMailSubject.Size = New System.Drawing.Size(523, 30)
        Me.txtMailSubject.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtMailSubject, "<%C> は使用不可")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(452, 543)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(92, 52)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "ｷｬﾝｾﾙ"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.AutoSize = True
        Me.btnSave.Location = New System.Drawing.Point(332, 543)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(92, 52)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "設 定"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDefalut
        '
        Me.btnDefalut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDefalut.AutoSize = True
        Me.btnDefalut.Location = New System.Drawing.Point(332, 360)
        Me.btnDefalut.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnDefalut.Name = "btnDefalut"
        Me.btnDefalut.Size = New System.Drawing.Size(183, 45)
        Me.btnDefalut.TabIndex = 6
        Me.btnDefalut.Text = "既定の書式に戻す"
        Me.btnDefalut.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(18, 360)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(292, 168)
        Me.Panel1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(279, 135)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "記号の意味" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<%T> ウェブページのタイトル" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<%NT> 番号付ウェブページタイトル" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<%A> ウェブページのアドレス" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<%D> 日時  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<%C> 通知内容"
        '
        'txtMessageBody
        '
        Me.txtMessageBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessageBody.Location = New System.Drawing.Point(18, 204)
        Me.txtMessageBody.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMessageBody.Multiline = True
        Me.txtMessageBody.Name = "txtMessageBody"
        Me.txtMessageBody.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMessageBody.Size = New System.Drawing.Size(523, 88)
        Me.txtMessageBody.TabIndex = 3
        '
        'lblMessageBody
        '
        Me.lblMessageBody.AutoSize = True
        Me.lblMessageBody.Location = New System.Drawing.Point(24, 174)
        Me.lblMessageBody.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMessageBody.Name = "lblMessageBody"
        Me.lblMessageBody.Size = New System.Drawing.Size(128, 23)
        Me.lblMessageBody.TabIndex = 4
        Me.lblMessageBody.Text = "メッセージの本文"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(354, 436)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "フォントサイズ (pt)"
        Me.ToolTip1.SetToolTip(Me.Label2, "ポップアップ通知画面でのメッセージのフォントサイズ")
        '
        'udFontSize
        '
        Me.udFontSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.udFontSize.Location = New System.Drawing.Point(392, 464)
        Me.udFontSize.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.udFontSize.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.udFontSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.udFontSize.Name = "udFontSize"
        Me.udFontSize.Size = New System.Drawing.Size(63, 30)
        Me.udFontSize.TabIndex = 1
        Me.udFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.udFontSize, "既定値は９")
        Me.udFontSize.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'chkLinkOldPage
        '
        Me.chkLinkOldPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkLinkOldPage.AutoSize = True
        Me.chkLinkOldPage.Checked = True
        Me.chkLinkOldPage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLinkOldPage.Location = New System.Drawing.Point(69, 557)
        Me.chkLinkOldPage.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkLinkOldPage.Name = "chkLinkOldPage"
        Me.chkLinkOldPage.Size = New System.Drawing.Size(165, 27)
        Me.chkLinkOldPage.TabIndex = 0
        Me.chkLinkOldPage.Text = "旧ページへのリンク"
        Me.ToolTip1.SetToolTip(Me.chkLinkOldPage, "ポップアップ通知画面に、旧ページへのリンクを表示する")
        Me.chkLinkOldPage.UseVisualStyleBackColor = True
        '
        'MessageFormat
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(558, 616)
        Me.Controls.Add(Me.chkLinkOldPage)
        Me.Controls.Add(Me.udFontSize)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMessageBody)
        Me.Controls.Add(Me.lblMessageBody)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnDefalut)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtMailSubject)
        Me.Controls.Add(Me.lblMailSubject)
        Me.Controls.Add(Me.txtMessageHeader)
        Me.Controls.Add(Me.lblMessageHeader)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(571, 647)
        Me.Name = "MessageFormat"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "メールとメッセージの書式設定"
        Me.Panel1.ResumeLayout(False)
        CType(Me.udFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblMessageHeader As Label
    Friend WithEvents txtMessageHeader As TextBox
    Friend WithEvents lblMailSubject As Label
    Friend WithEvents txtMailSubject As TextBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnDefalut As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents txtMessageBody As TextBox
    Friend WithEvents lblMessageBody As Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As Label
    Friend WithEvents udFontSize As NumericUpDown
    Friend WithEvents chkLinkOldPage As CheckBox
End Class
