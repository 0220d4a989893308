<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PostProcess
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PostProcess))
        Me.chkDelCrLf = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkDelBlank = New System.Windows.Forms.CheckBox()
        Me.chkDelTag = New System.Windows.Forms.CheckBox()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtRepFrom1 = New System.Windows.Forms.TextBox()
        Me.txtRepTo1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblReplacement = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClear = New System.Windows.Forms.Button()
        Me.txtRepFrom2 = New System.Windows.Forms.TextBox()
        Me.txtRepTo2 = New System.Windows.Forms.TextBox()
        Me.grpReplacement = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRepFrom5 = New System.Windows.Forms.TextBox()
        Me.txtRepTo5 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRepFrom4 = New System.Windows.Forms.TextBox()
        Me.txtRepTo4 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRepFrom3 = New System.Windows.Forms.TextBox()
        Me.txtRepTo3 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkDelTab = New System.Windows.Forms.CheckBox()
        Me.grpReplacement.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkDelCrLf
        '
        Me.chkDelCrLf.AutoSize = True
        Me.chkDelCrLf.Location = New System.Drawing.Point(27, 40)
        Me.chkDelCrLf.Name = "chkDelCrLf"
        Me.chkDelCrLf.Size = New System.Drawing.Size(110, 19)
        Me.chkDelCrLf.TabIndex = 1
        Me.chkDelCrLf.Text = "改行コードの削除"
        Me.chkDelCrLf.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "抽出した文字列に対して行う後処理"
        '
        'chkDelBlank
        '
        Me.chkDelBlank.AutoSize = True
        Me.chkDelBlank.Location = New System.Drawing.Point(208, 65)
        Me.chkDelBlank.Name = "chkDelBlank"
        Me.chkDelBlank.Size = New System.Drawing.Size(84, 19)
        Me.chkDelBlank.TabIndex = 9
        Me.chkDelBlank.Text = "空白の削除"
        Me.chkDelBlank.UseVisualStyleBackColor = True
        '
        'chkDelTag
        '
        Me.chkDelTag.AutoSize = True
        Me.chkDelTag.Location = New System.Drawing.Point(27, 65)
        Me.chkDelTag.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkDelTag.Name = "chkDelTag"
        Me.chkDelTag.Size = New System.Drawing.Size(111, 19)
        Me.chkDelTag.TabIndex = 8
        Me.chkDelTag.Text = "HTMLタグの削除"
        Me.chkDelTag.UseVisualStyleBackColor = True
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.Location = New System.Drawing.Point(33, 25)
        Me.lblSearch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(139, 15)
        Me.lblSearch.TabIndex = 17
        Me.lblSearch.Text = "検索文字列（正規表現）"
        Me.ToolTip1.SetToolTip(Me.lblSearch, "文字列または文字列を検索するための正規表現を入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "特殊文字「().^$[]*+?|\」を通常の文字として使う場合は\を前に付ける")
        '
        'txtRepFrom1
        '
        Me.txtRepFrom1.Location = New System.Drawing.Point(28, 46)
        Me.txtRepFrom1.Name = "txtRepFrom1"
        Me.txtRepFrom1.Size = New System.Drawing.Size(144, 23)
        Me.txtRepFrom1.TabIndex = 18
        '
        'txtRepTo1
        '
        Me.txtRepTo1.Location = New System.Drawing.Point(214, 46)
        Me.txtRepTo1.Name = "txtRepTo1"
        Me.txtRepTo1.Size = New System.Drawing.Size(122, 23)
        Me.txtRepTo1.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(178, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 15)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "--->"
        '
        'lblReplacement
        '
        Me.lblReplacement.AutoSize = True
        Me.lblReplacement.Location = New System.Drawing.Point(237, 25)
        Me.lblReplacement.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReplacement.Name = "lblReplacement"
        Me.lblReplacement.Size = New System.Drawing.Size(67, 15)
        Me.lblReplacement.TabIndex = 20
        Me.lblReplacement.Text = "置換文字列"
        Me.ToolTip1.SetToolTip(Me.lblReplacement, "検索した文字列を置換するための新文字列" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（削除の場合は何も入力しない。改行は\n。）")
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(143, 312)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 31)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(263, 312)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 31)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(13, 313)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(63, 29)
        Me.btnClear.TabIndex = 0
        Me.btnClear.Text = "クリア"
        Me.ToolTip1.SetToolTip(Me.btnClear, "設定を全て消去")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'txtRepFrom2
        '
        Me.txtRepFrom2.Location = New System.Drawing.Point(28, 75)
        Me.txtRepFrom2.Name = "txtRepFrom2"
        Me.txtRepFrom2.Size = New System.Drawing.Size(144, 23)
        Me.txtRepFrom2.TabIndex = 13
        '
        'txtRepTo2
        '
        Me.txtRepTo2.Location = New System.Drawing.Point(214, 75)
        Me.txtRepTo2.Name = "txtRepTo2"
        Me.txtRepTo2.Size = New System.Drawing.Size(122, 23)
        Me.txtRepTo2.TabIndex = 14
        '
        'grpReplacement
        '
        Me.grpReplacement.BackColor = System.Drawing.Color.AntiqueWhite
        Me.grpReplacement.Controls.Add(Me.txtRepTo3)
        Me.grpReplacement.Controls.Add(Me.Label10)
        Me.grpReplacement.Controls.Add(Me.txtRepFrom5)
        Me.grpReplacement.Controls.Add(Me.txtRepTo5)
        Me.grpReplacement.Controls.Add(Me.Label11)
        Me.grpReplacement.Controls.Add(Me.Label6)
        Me.grpReplacement.Controls.Add(Me.txtRepFrom4)
        Me.grpReplacement.Controls.Add(Me.txtRepTo4)
        Me.grpReplacement.Controls.Add(Me.Label7)
        Me.grpReplacement.Controls.Add(Me.Label8)
        Me.grpReplacement.Controls.Add(Me.txtRepFrom3)
        Me.grpReplacement.Controls.Add(Me.Label9)
        Me.grpReplacement.Controls.Add(Me.Label4)
        Me.grpReplacement.Controls.Add(Me.txtRepFrom2)
        Me.grpReplacement.Controls.Add(Me.txtRepTo2)
        Me.grpReplacement.Controls.Add(Me.Label5)
        Me.grpReplacement.Controls.Add(Me.Label2)
        Me.grpReplacement.Controls.Add(Me.lblSearch)
        Me.grpReplacement.Controls.Add(Me.txtRepFrom1)
        Me.grpReplacement.Controls.Add(Me.txtRepTo1)
        Me.grpReplacement.Controls.Add(Me.lblReplacement)
        Me.grpReplacement.Controls.Add(Me.Label3)
        Me.grpReplacement.Location = New System.Drawing.Point(13, 100)
        Me.grpReplacement.Name = "grpReplacement"
        Me.grpReplacement.Size = New System.Drawing.Size(349, 202)
        Me.grpReplacement.TabIndex = 2
        Me.grpReplacement.TabStop = False
        Me.grpReplacement.Text = "置換"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(5, 165)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 15)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "5"
        '
        'txtRepFrom5
        '
        Me.txtRepFrom5.Location = New System.Drawing.Point(28, 162)
        Me.txtRepFrom5.Name = "txtRepFrom5"
        Me.txtRepFrom5.Size = New System.Drawing.Size(144, 23)
        Me.txtRepFrom5.TabIndex = 1
        '
        'txtRepTo5
        '
        Me.txtRepTo5.Location = New System.Drawing.Point(214, 162)
        Me.txtRepTo5.Name = "txtRepTo5"
        Me.txtRepTo5.Size = New System.Drawing.Size(122, 23)
        Me.txtRepTo5.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(178, 165)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 15)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "--->"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(5, 107)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "3"
        '
        'txtRepFrom4
        '
        Me.txtRepFrom4.Location = New System.Drawing.Point(28, 133)
        Me.txtRepFrom4.Name = "txtRepFrom4"
        Me.txtRepFrom4.Size = New System.Drawing.Size(144, 23)
        Me.txtRepFrom4.TabIndex = 5
        '
        'txtRepTo4
        '
        Me.txtRepTo4.Location = New System.Drawing.Point(214, 133)
        Me.txtRepTo4.Name = "txtRepTo4"
        Me.txtRepTo4.Size = New System.Drawing.Size(122, 23)
        Me.txtRepTo4.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(178, 107)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 15)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "--->"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(5, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 15)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "4"
        '
        'txtRepFrom3
        '
        Me.txtRepFrom3.Location = New System.Drawing.Point(28, 104)
        Me.txtRepFrom3.Name = "txtRepFrom3"
        Me.txtRepFrom3.Size = New System.Drawing.Size(144, 23)
        Me.txtRepFrom3.TabIndex = 9
        '
        'txtRepTo3
        '
        Me.txtRepTo3.Location = New System.Drawing.Point(214, 104)
        Me.txtRepTo3.Name = "txtRepTo3"
        Me.txtRepTo3.Size = New System.Drawing.Size(122, 23)
        Me.txtRepTo3.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(178, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 15)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "--->"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 15)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "2"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(178, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 15)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "--->"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 15)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "1"
        '
        'chkDelTab
        '
        Me.chkDelTab.AutoSize = True
        Me.chkDelTab.Location = New System.Drawing.Point(208, 40)
        Me.chkDelTab.Name = "chkDelTab"
        Me.chkDelTab.Size = New System.Drawing.Size(103, 19)
        Me.chkDelTab.TabIndex = 1
        Me.chkDelTab.Text = "タブコードの削除"
        Me.chkDelTab.UseVisualStyleBackColor = True
        '
        'PostProcess
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(374, 353)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.chkDelTab)
        Me.Controls.Add(Me.grpReplacement)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.chkDelTag)
        Me.Controls.Add(Me.chkDelBlank)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkDelCrLf)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "PostProcess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "文字列の後処理"
        Me.grpReplacement.ResumeLayout(False)
        Me.grpReplacement.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkDelCrLf As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents chkDelBlank As CheckBox
    Friend WithEvents chkDelTag As CheckBox
    Friend WithEvents lblSearch As Label
    Friend WithEvents txtRepFrom1 As TextBox
    Friend WithEvents txtRepTo1 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lblReplacement As Label
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents grpReplacement As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtRepFrom2 As TextBox
    Friend WithEvents txtRepTo2 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents chkDelTab As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtRepFrom5 As TextBox
    Friend WithEvents txtRepTo5 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtRepFrom4 As TextBox
    Friend WithEvents txtRepTo4 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtRepFrom3 As TextBox
    Friend WithEvents txtRepTo3 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents btnClear As Button
End Class
