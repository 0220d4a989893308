<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PopupMessage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PopupMessage))
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnStopCheck = New System.Windows.Forms.Button()
        Me.btnUpdHist = New System.Windows.Forms.Button()
        Me.btnStopSound = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.RichTextBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RichTextBox1.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.RichTextBox1.Location = New System.Drawing.Point(2, 2)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(645, 319)
        Me.RichTextBox1.TabIndex = 5
        Me.RichTextBox1.Text = ""
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.Location = New System.Drawing.Point(286, 327)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(98, 51)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.AutoSize = True
        Me.btnCopy.Location = New System.Drawing.Point(18, 332)
        Me.btnCopy.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(85, 44)
        Me.btnCopy.TabIndex = 3
        Me.btnCopy.Text = "コピー"
        Me.ToolTip1.SetToolTip(Me.btnCopy, "クリップボードにコピー")
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnStopCheck
        '
        Me.btnStopCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStopCheck.AutoSize = True
        Me.btnStopCheck.Location = New System.Drawing.Point(120, 332)
        Me.btnStopCheck.Margin = New System.Windows.Forms.Padding(4)
        Me.btnStopCheck.Name = "btnStopCheck"
        Me.btnStopCheck.Size = New System.Drawing.Size(141, 44)
        Me.btnStopCheck.TabIndex = 1
        Me.btnStopCheck.Text = "チェックを停止"
        Me.ToolTip1.SetToolTip(Me.btnStopCheck, "チェックの一時停止/再開")
        Me.btnStopCheck.UseVisualStyleBackColor = True
        '
        'btnUpdHist
        '
        Me.btnUpdHist.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdHist.AutoSize = True
        Me.btnUpdHist.Location = New System.Drawing.Point(406, 332)
        Me.btnUpdHist.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUpdHist.Name = "btnUpdHist"
        Me.btnUpdHist.Size = New System.Drawing.Size(75, 44)
        Me.btnUpdHist.TabIndex = 6
        Me.btnUpdHist.Text = "履歴"
        Me.ToolTip1.SetToolTip(Me.btnUpdHist, "更新履歴の表示")
        Me.btnUpdHist.UseVisualStyleBackColor = True
        '
        'btnStopSound
        '
        Me.btnStopSound.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStopSound.AutoSize = True
        Me.btnStopSound.Location = New System.Drawing.Point(500, 332)
        Me.btnStopSound.Margin = New System.Windows.Forms.Padding(4)
        Me.btnStopSound.Name = "btnStopSound"
        Me.btnStopSound.Size = New System.Drawing.Size(134, 44)
        Me.btnStopSound.TabIndex = 2
        Me.btnStopSound.Text = "通知音停止"
        Me.btnStopSound.UseVisualStyleBackColor = True
        Me.btnStopSound.Visible = False
        '
        'PopupMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(651, 392)
        Me.Controls.Add(Me.btnUpdHist)
        Me.Controls.Add(Me.btnStopCheck)
        Me.Controls.Add(Me.btnStopSound)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.MinimumSize = New System.Drawing.Size(664, 422)
        Me.Name = "PopupMessage"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Webページの更新通知"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnClose As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents btnCopy As Button
    Friend WithEvents btnStopSound As System.Windows.Forms.Button
    Friend WithEvents btnStopCheck As Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnUpdHist As System.Windows.Forms.Button
End Class
