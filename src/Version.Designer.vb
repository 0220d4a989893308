<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Version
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Version))
        Me.lblAppName = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblTrial = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnRegister = New System.Windows.Forms.Button
        Me.lblRegistered = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.btnAbout = New System.Windows.Forms.Button
        Me.btnCheckVersionUp = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblOSVersion = New System.Windows.Forms.Label
        Me.lblWvVersion = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblAppName
        '
        Me.lblAppName.AutoSize = True
        Me.lblAppName.Font = New System.Drawing.Font("Meiryo UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAppName.Location = New System.Drawing.Point(84, 14)
        Me.lblAppName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAppName.Name = "lblAppName"
        Me.lblAppName.Size = New System.Drawing.Size(148, 29)
        Me.lblAppName.TabIndex = 8
        Me.lblAppName.Text = "WebCheckM"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(248, 15)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(43, 25)
        Me.lblVersion.TabIndex = 7
        Me.lblVersion.Text = "1.0"
        '
        'lblTrial
        '
        Me.lblTrial.AutoSize = True
        Me.lblTrial.Location = New System.Drawing.Point(87, 130)
        Me.lblTrial.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTrial.Name = "lblTrial"
        Me.lblTrial.Size = New System.Drawing.Size(157, 23)
        Me.lblTrial.TabIndex = 5
        Me.lblTrial.Text = "試行期間の残日数 "
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AutoSize = True
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(411, 258)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(111, 44)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnRegister
        '
        Me.btnRegister.AutoSize = True
        Me.btnRegister.Location = New System.Drawing.Point(411, 157)
        Me.btnRegister.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(111, 44)
        Me.btnRegister.TabIndex = 4
        Me.btnRegister.Text = "登録"
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'lblRegistered
        '
        Me.lblRegistered.AutoSize = True
        Me.lblRegistered.Location = New System.Drawing.Point(162, 154)
        Me.lblRegistered.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRegistered.Name = "lblRegistered"
        Me.lblRegistered.Size = New System.Drawing.Size(140, 23)
        Me.lblRegistered.TabIndex = 3
        Me.lblRegistered.Text = "登録済みユーザー"
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.Location = New System.Drawing.Point(152, 43)
        Me.lblCopyright.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(169, 23)
        Me.lblCopyright.TabIndex = 2
        Me.lblCopyright.Text = "(著作権: MelreLor)"
        '
        'btnAbout
        '
        Me.btnAbout.AutoSize = True
        Me.btnAbout.Location = New System.Drawing.Point(14, 258)
        Me.btnAbout.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(218, 44)
        Me.btnAbout.TabIndex = 1
        Me.btnAbout.Text = "WebCheckM について"
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'btnCheckVersionUp
        '
        Me.btnCheckVersionUp.AutoSize = True
        Me.btnCheckVersionUp.Location = New System.Drawing.Point(240, 258)
        Me.btnCheckVersionUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCheckVersionUp.Name = "btnCheckVersionUp"
        Me.btnCheckVersionUp.Size = New System.Drawing.Size(153, 44)
        Me.btnCheckVersionUp.TabIndex = 0
        Me.btnCheckVersionUp.Text = "最新バージョン"
        Me.ToolTip1.SetToolTip(Me.btnCheckVersionUp, "WebCheckMの最新バージョンが利用可能か否かをチェック")
        Me.btnCheckVersionUp.UseVisualStyleBackColor = True
        '
        'lblOSVersion
        '
        Me.lblOSVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOSVersion.AutoSize = True
        Me.lblOSVersion.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOSVersion.Location = New System.Drawing.Point(96, 70)
        Me.lblOSVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOSVersion.Name = "lblOSVersion"
        Me.lblOSVersion.Size = New System.Drawing.Size(119, 25)
        Me.lblOSVersion.TabIndex = 9
        Me.lblOSVersion.Text = "OS Version"
        Me.lblOSVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblWvVersion
        '
        Me.lblWvVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWvVersion.AutoSize = True
        Me.lblWvVersion.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWvVersion.Location = New System.Drawing.Point(96, 101)
        Me.lblWvVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWvVersion.Name = "lblWvVersion"
        Me.lblWvVersion.Size = New System.Drawing.Size(125, 25)
        Me.lblWvVersion.TabIndex = 10
        Me.lblWvVersion.Text = "WV Version"
        Me.lblWvVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Version
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(542, 315)
        Me.Controls.Add(Me.lblWvVersion)
        Me.Controls.Add(Me.lblOSVersion)
        Me.Controls.Add(Me.btnCheckVersionUp)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblRegistered)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.lblTrial)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblAppName)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Version"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "バージョンとライセンス"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAppName As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTrial As System.Windows.Forms.Label
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents lblRegistered As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents btnCheckVersionUp As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblOSVersion As System.Windows.Forms.Label
    Friend WithEvents lblWvVersion As System.Windows.Forms.Label
End Class
