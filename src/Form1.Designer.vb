<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.picChipWinScroll = New System.Windows.Forms.VScrollBar()
        Me.status = New System.Windows.Forms.StatusStrip()
        Me.statusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.上書き保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.名前を付けて保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.元に戻すToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.やりなおしToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.マップサイズ変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全体シフトToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.タイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ツールToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.チップセット編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.キャラToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.キャラデータ編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.イベントToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.落とし穴一括ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.picChipWindow = New System.Windows.Forms.PictureBox()
        Me.picMapWindow = New System.Windows.Forms.PictureBox()
        Me.picMapWinScroll_V = New System.Windows.Forms.VScrollBar()
        Me.picMapWinScroll_H = New System.Windows.Forms.HScrollBar()
        Me.btnFillMode0 = New System.Windows.Forms.Button()
        Me.btnFillMode1 = New System.Windows.Forms.Button()
        Me.btnFillMode2 = New System.Windows.Forms.Button()
        Me.btnFillMode3 = New System.Windows.Forms.Button()
        Me.btnLayerMode0 = New System.Windows.Forms.Button()
        Me.btnLayerMode1 = New System.Windows.Forms.Button()
        Me.btnLayerMode2 = New System.Windows.Forms.Button()
        Me.lblFillMode = New System.Windows.Forms.Label()
        Me.lblLayerMode = New System.Windows.Forms.Label()
        Me.btnScaleMode0 = New System.Windows.Forms.Button()
        Me.btnScaleMode1 = New System.Windows.Forms.Button()
        Me.btnScaleMode2 = New System.Windows.Forms.Button()
        Me.btnScaleMode3 = New System.Windows.Forms.Button()
        Me.lblScaleMode = New System.Windows.Forms.Label()
        Me.txtEvID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnLayerMode3 = New System.Windows.Forms.Button()
        Me.status.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.picChipWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMapWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picChipWinScroll
        '
        Me.picChipWinScroll.Location = New System.Drawing.Point(134, 78)
        Me.picChipWinScroll.Name = "picChipWinScroll"
        Me.picChipWinScroll.Size = New System.Drawing.Size(10, 819)
        Me.picChipWinScroll.TabIndex = 0
        '
        'status
        '
        Me.status.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusLabel})
        Me.status.Location = New System.Drawing.Point(0, 899)
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(1264, 22)
        Me.status.TabIndex = 1
        Me.status.Text = "TEST"
        '
        'statusLabel
        '
        Me.statusLabel.Name = "statusLabel"
        Me.statusLabel.Size = New System.Drawing.Size(119, 17)
        Me.statusLabel.Text = "ToolStripStatusLabel1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.編集ToolStripMenuItem, Me.ツールToolStripMenuItem, Me.キャラToolStripMenuItem, Me.イベントToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1264, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.開くToolStripMenuItem, Me.上書き保存ToolStripMenuItem, Me.名前を付けて保存ToolStripMenuItem, Me.FinaleToolStripMenuItem})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.ファイルToolStripMenuItem.Text = "ファイル"
        '
        '開くToolStripMenuItem
        '
        Me.開くToolStripMenuItem.Name = "開くToolStripMenuItem"
        Me.開くToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.開くToolStripMenuItem.Text = "開く"
        '
        '上書き保存ToolStripMenuItem
        '
        Me.上書き保存ToolStripMenuItem.Name = "上書き保存ToolStripMenuItem"
        Me.上書き保存ToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+S"
        Me.上書き保存ToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.上書き保存ToolStripMenuItem.Text = "上書き保存(&S)"
        '
        '名前を付けて保存ToolStripMenuItem
        '
        Me.名前を付けて保存ToolStripMenuItem.Name = "名前を付けて保存ToolStripMenuItem"
        Me.名前を付けて保存ToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.名前を付けて保存ToolStripMenuItem.Text = "名前を付けて保存"
        '
        'FinaleToolStripMenuItem
        '
        Me.FinaleToolStripMenuItem.Name = "FinaleToolStripMenuItem"
        Me.FinaleToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.FinaleToolStripMenuItem.Text = "Finale"
        '
        '編集ToolStripMenuItem
        '
        Me.編集ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.元に戻すToolStripMenuItem, Me.やりなおしToolStripMenuItem, Me.マップサイズ変更ToolStripMenuItem, Me.全体シフトToolStripMenuItem, Me.タイルToolStripMenuItem})
        Me.編集ToolStripMenuItem.Name = "編集ToolStripMenuItem"
        Me.編集ToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.編集ToolStripMenuItem.Text = "マップ"
        '
        '元に戻すToolStripMenuItem
        '
        Me.元に戻すToolStripMenuItem.Name = "元に戻すToolStripMenuItem"
        Me.元に戻すToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+Z"
        Me.元に戻すToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.元に戻すToolStripMenuItem.Text = "元に戻す(&Z)"
        '
        'やりなおしToolStripMenuItem
        '
        Me.やりなおしToolStripMenuItem.Name = "やりなおしToolStripMenuItem"
        Me.やりなおしToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+Y"
        Me.やりなおしToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.やりなおしToolStripMenuItem.Text = "やりなおし(&Y)"
        '
        'マップサイズ変更ToolStripMenuItem
        '
        Me.マップサイズ変更ToolStripMenuItem.Name = "マップサイズ変更ToolStripMenuItem"
        Me.マップサイズ変更ToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.マップサイズ変更ToolStripMenuItem.Text = "マップサイズ変更"
        '
        '全体シフトToolStripMenuItem
        '
        Me.全体シフトToolStripMenuItem.Name = "全体シフトToolStripMenuItem"
        Me.全体シフトToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.全体シフトToolStripMenuItem.Text = "全体シフト"
        '
        'タイルToolStripMenuItem
        '
        Me.タイルToolStripMenuItem.Name = "タイルToolStripMenuItem"
        Me.タイルToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.タイルToolStripMenuItem.Text = "タイル"
        '
        'ツールToolStripMenuItem
        '
        Me.ツールToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.チップセット編集ToolStripMenuItem})
        Me.ツールToolStripMenuItem.Name = "ツールToolStripMenuItem"
        Me.ツールToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.ツールToolStripMenuItem.Text = "チップセット"
        '
        'チップセット編集ToolStripMenuItem
        '
        Me.チップセット編集ToolStripMenuItem.Name = "チップセット編集ToolStripMenuItem"
        Me.チップセット編集ToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.チップセット編集ToolStripMenuItem.Text = "チップセット編集"
        '
        'キャラToolStripMenuItem
        '
        Me.キャラToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.キャラデータ編集ToolStripMenuItem})
        Me.キャラToolStripMenuItem.Name = "キャラToolStripMenuItem"
        Me.キャラToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.キャラToolStripMenuItem.Text = "キャラ"
        '
        'キャラデータ編集ToolStripMenuItem
        '
        Me.キャラデータ編集ToolStripMenuItem.Name = "キャラデータ編集ToolStripMenuItem"
        Me.キャラデータ編集ToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.キャラデータ編集ToolStripMenuItem.Text = "キャラデータ編集"
        '
        'イベントToolStripMenuItem
        '
        Me.イベントToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.落とし穴一括ToolStripMenuItem})
        Me.イベントToolStripMenuItem.Name = "イベントToolStripMenuItem"
        Me.イベントToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.イベントToolStripMenuItem.Text = "イベント"
        '
        '落とし穴一括ToolStripMenuItem
        '
        Me.落とし穴一括ToolStripMenuItem.Name = "落とし穴一括ToolStripMenuItem"
        Me.落とし穴一括ToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.落とし穴一括ToolStripMenuItem.Text = "落とし穴一括"
        '
        'picChipWindow
        '
        Me.picChipWindow.Location = New System.Drawing.Point(5, 79)
        Me.picChipWindow.Name = "picChipWindow"
        Me.picChipWindow.Size = New System.Drawing.Size(129, 717)
        Me.picChipWindow.TabIndex = 3
        Me.picChipWindow.TabStop = False
        '
        'picMapWindow
        '
        Me.picMapWindow.Location = New System.Drawing.Point(147, 79)
        Me.picMapWindow.Name = "picMapWindow"
        Me.picMapWindow.Size = New System.Drawing.Size(1104, 804)
        Me.picMapWindow.TabIndex = 4
        Me.picMapWindow.TabStop = False
        '
        'picMapWinScroll_V
        '
        Me.picMapWinScroll_V.Location = New System.Drawing.Point(1254, 78)
        Me.picMapWinScroll_V.Name = "picMapWinScroll_V"
        Me.picMapWinScroll_V.Size = New System.Drawing.Size(10, 809)
        Me.picMapWinScroll_V.TabIndex = 5
        '
        'picMapWinScroll_H
        '
        Me.picMapWinScroll_H.Location = New System.Drawing.Point(147, 886)
        Me.picMapWinScroll_H.Name = "picMapWinScroll_H"
        Me.picMapWinScroll_H.Size = New System.Drawing.Size(1110, 10)
        Me.picMapWinScroll_H.TabIndex = 6
        '
        'btnFillMode0
        '
        Me.btnFillMode0.Image = My.Resources.Resources.fillmode0
        Me.btnFillMode0.Location = New System.Drawing.Point(3, 45)
        Me.btnFillMode0.Name = "btnFillMode0"
        Me.btnFillMode0.Size = New System.Drawing.Size(32, 32)
        Me.btnFillMode0.TabIndex = 8
        Me.btnFillMode0.UseVisualStyleBackColor = True
        '
        'btnFillMode1
        '
        Me.btnFillMode1.Image = My.Resources.Resources.fillmode1
        Me.btnFillMode1.Location = New System.Drawing.Point(33, 45)
        Me.btnFillMode1.Name = "btnFillMode1"
        Me.btnFillMode1.Size = New System.Drawing.Size(32, 32)
        Me.btnFillMode1.TabIndex = 7
        Me.btnFillMode1.UseVisualStyleBackColor = True
        '
        'btnFillMode2
        '
        Me.btnFillMode2.Image = My.Resources.Resources.fillmode2
        Me.btnFillMode2.Location = New System.Drawing.Point(63, 45)
        Me.btnFillMode2.Name = "btnFillMode2"
        Me.btnFillMode2.Size = New System.Drawing.Size(32, 32)
        Me.btnFillMode2.TabIndex = 9
        Me.btnFillMode2.UseVisualStyleBackColor = True
        '
        'btnFillMode3
        '
        Me.btnFillMode3.Image = My.Resources.Resources.fillmode3
        Me.btnFillMode3.Location = New System.Drawing.Point(92, 45)
        Me.btnFillMode3.Name = "btnFillMode3"
        Me.btnFillMode3.Size = New System.Drawing.Size(32, 32)
        Me.btnFillMode3.TabIndex = 10
        Me.btnFillMode3.UseVisualStyleBackColor = True
        '
        'btnLayerMode0
        '
        Me.btnLayerMode0.Image = My.Resources.Resources.layermode0
        Me.btnLayerMode0.Location = New System.Drawing.Point(145, 45)
        Me.btnLayerMode0.Name = "btnLayerMode0"
        Me.btnLayerMode0.Size = New System.Drawing.Size(32, 32)
        Me.btnLayerMode0.TabIndex = 11
        Me.btnLayerMode0.UseVisualStyleBackColor = True
        '
        'btnLayerMode1
        '
        Me.btnLayerMode1.Image = My.Resources.Resources.layermode1
        Me.btnLayerMode1.Location = New System.Drawing.Point(175, 45)
        Me.btnLayerMode1.Name = "btnLayerMode1"
        Me.btnLayerMode1.Size = New System.Drawing.Size(32, 32)
        Me.btnLayerMode1.TabIndex = 12
        Me.btnLayerMode1.UseVisualStyleBackColor = True
        '
        'btnLayerMode2
        '
        Me.btnLayerMode2.Image = My.Resources.Resources.layermode2
        Me.btnLayerMode2.Location = New System.Drawing.Point(205, 45)
        Me.btnLayerMode2.Name = "btnLayerMode2"
        Me.btnLayerMode2.Size = New System.Drawing.Size(32, 32)
        Me.btnLayerMode2.TabIndex = 13
        Me.btnLayerMode2.UseVisualStyleBackColor = True
        '
        'lblFillMode
        '
        Me.lblFillMode.AutoSize = True
        Me.lblFillMode.Location = New System.Drawing.Point(33, 27)
        Me.lblFillMode.Name = "lblFillMode"
        Me.lblFillMode.Size = New System.Drawing.Size(34, 15)
        Me.lblFillMode.TabIndex = 14
        Me.lblFillMode.Text = "▼Sel"
        '
        'lblLayerMode
        '
        Me.lblLayerMode.AutoSize = True
        Me.lblLayerMode.Location = New System.Drawing.Point(145, 27)
        Me.lblLayerMode.Name = "lblLayerMode"
        Me.lblLayerMode.Size = New System.Drawing.Size(34, 15)
        Me.lblLayerMode.TabIndex = 15
        Me.lblLayerMode.Text = "▼Sel"
        '
        'btnScaleMode0
        '
        Me.btnScaleMode0.Location = New System.Drawing.Point(395, 45)
        Me.btnScaleMode0.Name = "btnScaleMode0"
        Me.btnScaleMode0.Size = New System.Drawing.Size(32, 32)
        Me.btnScaleMode0.TabIndex = 16
        Me.btnScaleMode0.Text = "1/1"
        Me.btnScaleMode0.UseVisualStyleBackColor = True
        '
        'btnScaleMode1
        '
        Me.btnScaleMode1.Location = New System.Drawing.Point(433, 45)
        Me.btnScaleMode1.Name = "btnScaleMode1"
        Me.btnScaleMode1.Size = New System.Drawing.Size(32, 32)
        Me.btnScaleMode1.TabIndex = 17
        Me.btnScaleMode1.Text = "1/2"
        Me.btnScaleMode1.UseVisualStyleBackColor = True
        '
        'btnScaleMode2
        '
        Me.btnScaleMode2.Location = New System.Drawing.Point(471, 45)
        Me.btnScaleMode2.Name = "btnScaleMode2"
        Me.btnScaleMode2.Size = New System.Drawing.Size(32, 32)
        Me.btnScaleMode2.TabIndex = 18
        Me.btnScaleMode2.Text = "1/4"
        Me.btnScaleMode2.UseVisualStyleBackColor = True
        '
        'btnScaleMode3
        '
        Me.btnScaleMode3.Location = New System.Drawing.Point(509, 45)
        Me.btnScaleMode3.Name = "btnScaleMode3"
        Me.btnScaleMode3.Size = New System.Drawing.Size(32, 32)
        Me.btnScaleMode3.TabIndex = 19
        Me.btnScaleMode3.Text = "1/8"
        Me.btnScaleMode3.UseVisualStyleBackColor = True
        '
        'lblScaleMode
        '
        Me.lblScaleMode.AutoSize = True
        Me.lblScaleMode.Location = New System.Drawing.Point(395, 27)
        Me.lblScaleMode.Name = "lblScaleMode"
        Me.lblScaleMode.Size = New System.Drawing.Size(34, 15)
        Me.lblScaleMode.TabIndex = 20
        Me.lblScaleMode.Text = "▼Sel"
        '
        'txtEvID
        '
        Me.txtEvID.Location = New System.Drawing.Point(233, 51)
        Me.txtEvID.Name = "txtEvID"
        Me.txtEvID.Size = New System.Drawing.Size(32, 23)
        Me.txtEvID.TabIndex = 21
        Me.txtEvID.Text = "0"
        Me.txtEvID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(235, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 15)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "evID"
        '
        'btnLayerMode3
        '
        Me.btnLayerMode3.Image = CType(resources.GetObject("btnLayerMode3.Image"), System.Drawing.Image)
        Me.btnLayerMode3.Location = New System.Drawing.Point(280, 45)
        Me.btnLayerMode3.Name = "btnLayerMode3"
        Me.btnLayerMode3.Size = New System.Drawing.Size(32, 32)
        Me.btnLayerMode3.TabIndex = 23
        Me.btnLayerMode3.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 921)
        Me.Controls.Add(Me.btnLayerMode3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtEvID)
        Me.Controls.Add(Me.lblScaleMode)
        Me.Controls.Add(Me.btnScaleMode3)
        Me.Controls.Add(Me.btnScaleMode2)
        Me.Controls.Add(Me.btnScaleMode1)
        Me.Controls.Add(Me.btnScaleMode0)
        Me.Controls.Add(Me.lblLayerMode)
        Me.Controls.Add(Me.lblFillMode)
        Me.Controls.Add(Me.btnLayerMode2)
        Me.Controls.Add(Me.btnLayerMode1)
        Me.Controls.Add(Me.btnLayerMode0)
        Me.Controls.Add(Me.btnFillMode3)
        Me.Controls.Add(Me.btnFillMode2)
        Me.Controls.Add(Me.btnFillMode1)
        Me.Controls.Add(Me.btnFillMode0)
        Me.Controls.Add(Me.picMapWinScroll_H)
        Me.Controls.Add(Me.picMapWinScroll_V)
        Me.Controls.Add(Me.picMapWindow)
        Me.Controls.Add(Me.picChipWindow)
        Me.Controls.Add(Me.status)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.picChipWinScroll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "XXX"
        Me.status.ResumeLayout(False)
        Me.status.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.picChipWindow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMapWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picChipWinScroll As VScrollBar
    Friend WithEvents status As StatusStrip
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents picChipWindow As PictureBox
    Friend WithEvents picMapWindow As PictureBox
    Friend WithEvents picMapWinScroll_V As VScrollBar
    Friend WithEvents picMapWinScroll_H As HScrollBar
    Friend WithEvents btnFillMode0 As Button
    Friend WithEvents btnFillMode1 As Button
    Friend WithEvents btnFillMode2 As Button
    Friend WithEvents btnFillMode3 As Button
    Friend WithEvents btnLayerMode0 As Button
    Friend WithEvents btnLayerMode1 As Button
    Friend WithEvents btnLayerMode2 As Button
    Friend WithEvents lblFillMode As Label
    Friend WithEvents lblLayerMode As Label
    Friend WithEvents ファイルToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 編集ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents statusLabel As ToolStripStatusLabel
    Friend WithEvents 元に戻すToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents やりなおしToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 開くToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 上書き保存ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 名前を付けて保存ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FinaleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnScaleMode0 As Button
    Friend WithEvents btnScaleMode1 As Button
    Friend WithEvents btnScaleMode2 As Button
    Friend WithEvents btnScaleMode3 As Button
    Friend WithEvents lblScaleMode As Label
    Friend WithEvents txtEvID As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents マップサイズ変更ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ツールToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents チップセット編集ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 全体シフトToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents キャラToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents キャラデータ編集ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnLayerMode3 As Button
    Friend WithEvents タイルToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents イベントToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 落とし穴一括ToolStripMenuItem As ToolStripMenuItem
End Class
