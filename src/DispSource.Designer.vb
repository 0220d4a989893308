<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DispSource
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DispSource))
        Me.btnFind = New System.Windows.Forms.Button()
        Me.lblPosition = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rbDown = New System.Windows.Forms.RadioButton()
        Me.rbUp = New System.Windows.Forms.RadioButton()
        Me.cmbFind = New System.Windows.Forms.ComboBox()
        Me.btnRegion = New System.Windows.Forms.Button()
        Me.btnTopPhrase = New System.Windows.Forms.Button()
        Me.btnBottomPhrase = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'btnFind
        '
        Me.btnFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFind.AutoSize = True
        Me.btnFind.Location = New System.Drawing.Point(264, 18)
        Me.btnFind.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(128, 40)
        Me.btnFind.TabIndex = 8
        Me.btnFind.Text = "語句検索"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'lblPosition
        '
        Me.lblPosition.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPosition.AutoSize = True
        Me.lblPosition.Location = New System.Drawing.Point(454, 13)
        Me.lblPosition.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(46, 23)
        Me.lblPosition.TabIndex = 7
        Me.lblPosition.Text = "0 %"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(744, 64)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(99, 40)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'rbDown
        '
        Me.rbDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbDown.Checked = True
        Me.rbDown.Location = New System.Drawing.Point(344, 72)
        Me.rbDown.Margin = New System.Windows.Forms.Padding(4)
        Me.rbDown.Name = "rbDown"
        Me.rbDown.Size = New System.Drawing.Size(56, 28)
        Me.rbDown.TabIndex = 4
        Me.rbDown.TabStop = True
        Me.rbDown.Text = "↓"
        Me.ToolTip1.SetToolTip(Me.rbDown, "下方向へ検索")
        Me.rbDown.UseVisualStyleBackColor = True
        '
        'rbUp
        '
        Me.rbUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbUp.Location = New System.Drawing.Point(272, 70)
        Me.rbUp.Margin = New System.Windows.Forms.Padding(4)
        Me.rbUp.Name = "rbUp"
        Me.rbUp.Size = New System.Drawing.Size(56, 28)
        Me.rbUp.TabIndex = 3
        Me.rbUp.Text = "↑"
        Me.ToolTip1.SetToolTip(Me.rbUp, "上方向へ検索")
        Me.rbUp.UseVisualStyleBackColor = True
        '
        'cmbFind
        '
        Me.cmbFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFind.FormattingEnabled = True
        Me.cmbFind.Location = New System.Drawing.Point(16, 22)
        Me.cmbFind.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbFind.Name = "cmbFind"
        Me.cmbFind.Size = New System.Drawing.Size(236, 31)
        Me.cmbFind.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmbFind, "検索する語句を記入（または選択）してください")
        '
        'btnRegion
        '
        Me.btnRegion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRegion.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRegion.Location = New System.Drawing.Point(446, 64)
        Me.btnRegion.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRegion.Name = "btnRegion"
        Me.btnRegion.Size = New System.Drawing.Size(142, 40)
        Me.btnRegion.TabIndex = 2
        Me.btnRegion.Text = "% 領域設定"
        Me.ToolTip1.SetToolTip(Me.btnRegion, "更新チェック領域を範囲指定して設定")
        Me.btnRegion.UseVisualStyleBackColor = True
        '
        'btnTopPhrase
        '
        Me.btnTopPhrase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTopPhrase.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTopPhrase.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnTopPhrase.Location = New System.Drawing.Point(610, 13)
        Me.btnTopPhrase.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTopPhrase.Name = "btnTopPhrase"
        Me.btnTopPhrase.Size = New System.Drawing.Size(116, 40)
        Me.btnTopPhrase.TabIndex = 1
        Me.btnTopPhrase.Text = "先頭語句"
        Me.ToolTip1.SetToolTip(Me.btnTopPhrase, "選択した部分を更新チェック領域の先頭語句として登録")
        Me.btnTopPhrase.UseVisualStyleBackColor = True
        '
        'btnBottomPhrase
        '
        Me.btnBottomPhrase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBottomPhrase.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBottomPhrase.Location = New System.Drawing.Point(610, 64)
        Me.btnBottomPhrase.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBottomPhrase.Name = "btnBottomPhrase"
        Me.btnBottomPhrase.Size = New System.Drawing.Size(116, 40)
        Me.btnBottomPhrase.TabIndex = 0
        Me.btnBottomPhrase.Text = "末尾語句"
        Me.ToolTip1.SetToolTip(Me.btnBottomPhrase, "選択した部分を更新チェック領域の末尾語句として登録")
        Me.btnBottomPhrase.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCopy.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCopy.Location = New System.Drawing.Point(750, 16)
        Me.btnCopy.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(86, 40)
        Me.btnCopy.TabIndex = 10
        Me.btnCopy.Text = "コピー"
        Me.ToolTip1.SetToolTip(Me.btnCopy, "選択した部分をクリップボードにコピー")
        Me.btnCopy.UseVisualStyleBackColor = True
        Me.btnCopy.Visible = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(18, 116)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(818, 392)
        Me.RichTextBox1.TabIndex = 9
        Me.RichTextBox1.Text = ""
        '
        'DispSource
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.LightGreen
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(856, 528)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.btnBottomPhrase)
        Me.Controls.Add(Me.btnTopPhrase)
        Me.Controls.Add(Me.btnRegion)
        Me.Controls.Add(Me.rbUp)
        Me.Controls.Add(Me.rbDown)
        Me.Controls.Add(Me.cmbFind)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblPosition)
        Me.Controls.Add(Me.btnFind)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(763, 512)
        Me.Name = "DispSource"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ソースの表示"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnFind As Button
    Friend WithEvents lblPosition As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents cmbFind As ComboBox
    Friend WithEvents rbDown As RadioButton
    Friend WithEvents rbUp As RadioButton
    Friend WithEvents btnRegion As Button
    Friend WithEvents btnTopPhrase As Button
    Friend WithEvents btnBottomPhrase As Button
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents btnCopy As Button
End Class
