<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptMailMsg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptMailMsg))
        Me.txtAdditionalMailTo = New System.Windows.Forms.TextBox()
        Me.lblMailTo = New System.Windows.Forms.Label()
        Me.txtAdditionalComment = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'txtAdditionalMailTo
        '
        Me.txtAdditionalMailTo.BackColor = System.Drawing.SystemColors.Window
        Me.txtAdditionalMailTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdditionalMailTo.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.txtAdditionalMailTo.ForeColor = System.Drawing.Color.Black
        Me.txtAdditionalMailTo.Location = New System.Drawing.Point(16, 36)
        Me.txtAdditionalMailTo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAdditionalMailTo.Name = "txtAdditionalMailTo"
        Me.txtAdditionalMailTo.Size = New System.Drawing.Size(384, 23)
        Me.txtAdditionalMailTo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtAdditionalMailTo, "複数のアドレスはコンマで区切る")
        '
        'lblMailTo
        '
        Me.lblMailTo.AutoSize = True
        Me.lblMailTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblMailTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMailTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMailTo.Location = New System.Drawing.Point(14, 11)
        Me.lblMailTo.Name = "lblMailTo"
        Me.lblMailTo.Size = New System.Drawing.Size(185, 15)
        Me.lblMailTo.TabIndex = 12
        Me.lblMailTo.Text = "追加の通知先ﾒｰﾙｱﾄﾞﾚｽ（ｵﾌﾟｼｮﾝ）"
        '
        'txtAdditionalComment
        '
        Me.txtAdditionalComment.BackColor = System.Drawing.SystemColors.Window
        Me.txtAdditionalComment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdditionalComment.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.txtAdditionalComment.ForeColor = System.Drawing.Color.Black
        Me.txtAdditionalComment.Location = New System.Drawing.Point(16, 119)
        Me.txtAdditionalComment.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAdditionalComment.Multiline = True
        Me.txtAdditionalComment.Name = "txtAdditionalComment"
        Me.txtAdditionalComment.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAdditionalComment.Size = New System.Drawing.Size(384, 53)
        Me.txtAdditionalComment.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(14, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 15)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "通知メッセージに追加するコメント（ｵﾌﾟｼｮﾝ）"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(163, 203)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 35)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "設　定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(311, 203)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 35)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "ｷｬﾝｾﾙ"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'OptMailMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(412, 251)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtAdditionalComment)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtAdditionalMailTo)
        Me.Controls.Add(Me.lblMailTo)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptMailMsg"
        Me.Text = "追加のメール送信先とコメント"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents txtAdditionalMailTo As System.Windows.Forms.TextBox
    Public WithEvents lblMailTo As System.Windows.Forms.Label
    Public WithEvents txtAdditionalComment As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
