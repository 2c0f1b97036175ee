<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formChipEdit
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
        Me.picChipWindow = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtChipDat = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rdb0_1 = New System.Windows.Forms.RadioButton()
        Me.rdb0_0 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rdb1_1 = New System.Windows.Forms.RadioButton()
        Me.rdb1_0 = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.rdb2_1 = New System.Windows.Forms.RadioButton()
        Me.rdb2_0 = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.rdb3_1 = New System.Windows.Forms.RadioButton()
        Me.rdb3_0 = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.rdb4_1 = New System.Windows.Forms.RadioButton()
        Me.rdb4_0 = New System.Windows.Forms.RadioButton()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.rdb5_1 = New System.Windows.Forms.RadioButton()
        Me.rdb5_0 = New System.Windows.Forms.RadioButton()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.rdb6_1 = New System.Windows.Forms.RadioButton()
        Me.rdb6_0 = New System.Windows.Forms.RadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.rdb7_1 = New System.Windows.Forms.RadioButton()
        Me.rdb7_0 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.statusLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnOkay = New System.Windows.Forms.Button()
        Me.txtChipID = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.picChipWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.txtChipID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picChipWindow
        '
        Me.picChipWindow.Location = New System.Drawing.Point(7, 7)
        Me.picChipWindow.Name = "picChipWindow"
        Me.picChipWindow.Size = New System.Drawing.Size(384, 384)
        Me.picChipWindow.TabIndex = 0
        Me.picChipWindow.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(397, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "10進数"
        '
        'txtChipDat
        '
        Me.txtChipDat.Font = New System.Drawing.Font("Yu Gothic UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtChipDat.Location = New System.Drawing.Point(397, 49)
        Me.txtChipDat.Name = "txtChipDat"
        Me.txtChipDat.Size = New System.Drawing.Size(75, 32)
        Me.txtChipDat.TabIndex = 12
        Me.txtChipDat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdb0_1)
        Me.Panel1.Controls.Add(Me.rdb0_0)
        Me.Panel1.Location = New System.Drawing.Point(397, 94)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(291, 25)
        Me.Panel1.TabIndex = 4
        '
        'rdb0_1
        '
        Me.rdb0_1.AutoSize = True
        Me.rdb0_1.Location = New System.Drawing.Point(152, 3)
        Me.rdb0_1.Name = "rdb0_1"
        Me.rdb0_1.Size = New System.Drawing.Size(42, 19)
        Me.rdb0_1.TabIndex = 1
        Me.rdb0_1.Text = "0_1"
        Me.rdb0_1.UseVisualStyleBackColor = True
        '
        'rdb0_0
        '
        Me.rdb0_0.AutoSize = True
        Me.rdb0_0.Checked = True
        Me.rdb0_0.Location = New System.Drawing.Point(12, 3)
        Me.rdb0_0.Name = "rdb0_0"
        Me.rdb0_0.Size = New System.Drawing.Size(42, 19)
        Me.rdb0_0.TabIndex = 0
        Me.rdb0_0.TabStop = True
        Me.rdb0_0.Text = "0_0"
        Me.rdb0_0.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rdb1_1)
        Me.Panel2.Controls.Add(Me.rdb1_0)
        Me.Panel2.Location = New System.Drawing.Point(396, 125)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(291, 25)
        Me.Panel2.TabIndex = 5
        '
        'rdb1_1
        '
        Me.rdb1_1.AutoSize = True
        Me.rdb1_1.Location = New System.Drawing.Point(152, 3)
        Me.rdb1_1.Name = "rdb1_1"
        Me.rdb1_1.Size = New System.Drawing.Size(42, 19)
        Me.rdb1_1.TabIndex = 1
        Me.rdb1_1.Text = "1_1"
        Me.rdb1_1.UseVisualStyleBackColor = True
        '
        'rdb1_0
        '
        Me.rdb1_0.AutoSize = True
        Me.rdb1_0.Checked = True
        Me.rdb1_0.Location = New System.Drawing.Point(12, 3)
        Me.rdb1_0.Name = "rdb1_0"
        Me.rdb1_0.Size = New System.Drawing.Size(42, 19)
        Me.rdb1_0.TabIndex = 0
        Me.rdb1_0.TabStop = True
        Me.rdb1_0.Text = "1_0"
        Me.rdb1_0.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rdb2_1)
        Me.Panel3.Controls.Add(Me.rdb2_0)
        Me.Panel3.Location = New System.Drawing.Point(396, 156)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(291, 25)
        Me.Panel3.TabIndex = 5
        '
        'rdb2_1
        '
        Me.rdb2_1.AutoSize = True
        Me.rdb2_1.Location = New System.Drawing.Point(152, 3)
        Me.rdb2_1.Name = "rdb2_1"
        Me.rdb2_1.Size = New System.Drawing.Size(42, 19)
        Me.rdb2_1.TabIndex = 1
        Me.rdb2_1.Text = "2_1"
        Me.rdb2_1.UseVisualStyleBackColor = True
        '
        'rdb2_0
        '
        Me.rdb2_0.AutoSize = True
        Me.rdb2_0.Checked = True
        Me.rdb2_0.Location = New System.Drawing.Point(12, 3)
        Me.rdb2_0.Name = "rdb2_0"
        Me.rdb2_0.Size = New System.Drawing.Size(42, 19)
        Me.rdb2_0.TabIndex = 0
        Me.rdb2_0.TabStop = True
        Me.rdb2_0.Text = "2_0"
        Me.rdb2_0.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.rdb3_1)
        Me.Panel4.Controls.Add(Me.rdb3_0)
        Me.Panel4.Location = New System.Drawing.Point(397, 187)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(291, 25)
        Me.Panel4.TabIndex = 5
        '
        'rdb3_1
        '
        Me.rdb3_1.AutoSize = True
        Me.rdb3_1.Location = New System.Drawing.Point(152, 3)
        Me.rdb3_1.Name = "rdb3_1"
        Me.rdb3_1.Size = New System.Drawing.Size(42, 19)
        Me.rdb3_1.TabIndex = 1
        Me.rdb3_1.Text = "3_1"
        Me.rdb3_1.UseVisualStyleBackColor = True
        '
        'rdb3_0
        '
        Me.rdb3_0.AutoSize = True
        Me.rdb3_0.Checked = True
        Me.rdb3_0.Location = New System.Drawing.Point(12, 3)
        Me.rdb3_0.Name = "rdb3_0"
        Me.rdb3_0.Size = New System.Drawing.Size(42, 19)
        Me.rdb3_0.TabIndex = 0
        Me.rdb3_0.TabStop = True
        Me.rdb3_0.Text = "3_0"
        Me.rdb3_0.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.rdb4_1)
        Me.Panel5.Controls.Add(Me.rdb4_0)
        Me.Panel5.Location = New System.Drawing.Point(397, 218)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(291, 25)
        Me.Panel5.TabIndex = 5
        '
        'rdb4_1
        '
        Me.rdb4_1.AutoSize = True
        Me.rdb4_1.Location = New System.Drawing.Point(152, 3)
        Me.rdb4_1.Name = "rdb4_1"
        Me.rdb4_1.Size = New System.Drawing.Size(42, 19)
        Me.rdb4_1.TabIndex = 1
        Me.rdb4_1.Text = "4_1"
        Me.rdb4_1.UseVisualStyleBackColor = True
        '
        'rdb4_0
        '
        Me.rdb4_0.AutoSize = True
        Me.rdb4_0.Checked = True
        Me.rdb4_0.Location = New System.Drawing.Point(12, 3)
        Me.rdb4_0.Name = "rdb4_0"
        Me.rdb4_0.Size = New System.Drawing.Size(42, 19)
        Me.rdb4_0.TabIndex = 0
        Me.rdb4_0.TabStop = True
        Me.rdb4_0.Text = "4_0"
        Me.rdb4_0.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.rdb5_1)
        Me.Panel6.Controls.Add(Me.rdb5_0)
        Me.Panel6.Location = New System.Drawing.Point(397, 249)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(291, 25)
        Me.Panel6.TabIndex = 5
        '
        'rdb5_1
        '
        Me.rdb5_1.AutoSize = True
        Me.rdb5_1.Location = New System.Drawing.Point(152, 3)
        Me.rdb5_1.Name = "rdb5_1"
        Me.rdb5_1.Size = New System.Drawing.Size(42, 19)
        Me.rdb5_1.TabIndex = 1
        Me.rdb5_1.Text = "5_1"
        Me.rdb5_1.UseVisualStyleBackColor = True
        '
        'rdb5_0
        '
        Me.rdb5_0.AutoSize = True
        Me.rdb5_0.Checked = True
        Me.rdb5_0.Location = New System.Drawing.Point(12, 3)
        Me.rdb5_0.Name = "rdb5_0"
        Me.rdb5_0.Size = New System.Drawing.Size(42, 19)
        Me.rdb5_0.TabIndex = 0
        Me.rdb5_0.TabStop = True
        Me.rdb5_0.Text = "5_0"
        Me.rdb5_0.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.rdb6_1)
        Me.Panel7.Controls.Add(Me.rdb6_0)
        Me.Panel7.Location = New System.Drawing.Point(397, 280)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(291, 25)
        Me.Panel7.TabIndex = 5
        '
        'rdb6_1
        '
        Me.rdb6_1.AutoSize = True
        Me.rdb6_1.Location = New System.Drawing.Point(152, 3)
        Me.rdb6_1.Name = "rdb6_1"
        Me.rdb6_1.Size = New System.Drawing.Size(42, 19)
        Me.rdb6_1.TabIndex = 1
        Me.rdb6_1.Text = "6_1"
        Me.rdb6_1.UseVisualStyleBackColor = True
        '
        'rdb6_0
        '
        Me.rdb6_0.AutoSize = True
        Me.rdb6_0.Checked = True
        Me.rdb6_0.Location = New System.Drawing.Point(12, 3)
        Me.rdb6_0.Name = "rdb6_0"
        Me.rdb6_0.Size = New System.Drawing.Size(42, 19)
        Me.rdb6_0.TabIndex = 0
        Me.rdb6_0.TabStop = True
        Me.rdb6_0.Text = "6_0"
        Me.rdb6_0.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.rdb7_1)
        Me.Panel8.Controls.Add(Me.rdb7_0)
        Me.Panel8.Location = New System.Drawing.Point(396, 311)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(291, 25)
        Me.Panel8.TabIndex = 5
        '
        'rdb7_1
        '
        Me.rdb7_1.AutoSize = True
        Me.rdb7_1.Location = New System.Drawing.Point(152, 3)
        Me.rdb7_1.Name = "rdb7_1"
        Me.rdb7_1.Size = New System.Drawing.Size(42, 19)
        Me.rdb7_1.TabIndex = 1
        Me.rdb7_1.Text = "7_1"
        Me.rdb7_1.UseVisualStyleBackColor = True
        '
        'rdb7_0
        '
        Me.rdb7_0.AutoSize = True
        Me.rdb7_0.Checked = True
        Me.rdb7_0.Location = New System.Drawing.Point(12, 3)
        Me.rdb7_0.Name = "rdb7_0"
        Me.rdb7_0.Size = New System.Drawing.Size(42, 19)
        Me.rdb7_0.TabIndex = 0
        Me.rdb7_0.TabStop = True
        Me.rdb7_0.Text = "7_0"
        Me.rdb7_0.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(397, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "データ"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusLbl})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 395)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(693, 22)
        Me.StatusStrip1.TabIndex = 14
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'statusLbl
        '
        Me.statusLbl.Name = "statusLbl"
        Me.statusLbl.Size = New System.Drawing.Size(0, 17)
        '
        'btnOkay
        '
        Me.btnOkay.Location = New System.Drawing.Point(571, 366)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(117, 26)
        Me.btnOkay.TabIndex = 15
        Me.btnOkay.Text = "適用"
        Me.btnOkay.UseVisualStyleBackColor = True
        '
        'txtChipID
        '
        Me.txtChipID.Location = New System.Drawing.Point(500, 366)
        Me.txtChipID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtChipID.Name = "txtChipID"
        Me.txtChipID.Size = New System.Drawing.Size(65, 23)
        Me.txtChipID.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(424, 368)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 15)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "チップセットID"
        '
        'formChipEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(693, 417)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtChipID)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtChipDat)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picChipWindow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "formChipEdit"
        Me.Text = "チップセットエディタ"
        CType(Me.picChipWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.txtChipID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picChipWindow As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtChipDat As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents rdb0_1 As RadioButton
    Friend WithEvents rdb0_0 As RadioButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents Panel4 As Panel
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents Panel5 As Panel
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents RadioButton8 As RadioButton
    Friend WithEvents Panel6 As Panel
    Friend WithEvents RadioButton9 As RadioButton
    Friend WithEvents RadioButton10 As RadioButton
    Friend WithEvents Panel7 As Panel
    Friend WithEvents RadioButton11 As RadioButton
    Friend WithEvents RadioButton12 As RadioButton
    Friend WithEvents Panel8 As Panel
    Friend WithEvents RadioButton13 As RadioButton
    Friend WithEvents RadioButton14 As RadioButton
    Friend WithEvents rdb1_1 As RadioButton
    Friend WithEvents rdb1_0 As RadioButton
    Friend WithEvents rdb2_1 As RadioButton
    Friend WithEvents rdb2_0 As RadioButton
    Friend WithEvents rdb3_1 As RadioButton
    Friend WithEvents rdb3_0 As RadioButton
    Friend WithEvents rdb4_1 As RadioButton
    Friend WithEvents rdb4_0 As RadioButton
    Friend WithEvents rdb5_1 As RadioButton
    Friend WithEvents rdb5_0 As RadioButton
    Friend WithEvents rdb6_1 As RadioButton
    Friend WithEvents rdb6_0 As RadioButton
    Friend WithEvents rdb7_1 As RadioButton
    Friend WithEvents rdb7_0 As RadioButton
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents txtDummy As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents statusLbl As ToolStripStatusLabel
    Friend WithEvents btnOkay As Button
    Friend WithEvents txtChipID As NumericUpDown
    Friend WithEvents Label3 As Label
End Class
