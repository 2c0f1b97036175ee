<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formCharaEdit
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCharaHeight = New System.Windows.Forms.TextBox()
        Me.cx = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cy = New System.Windows.Forms.TextBox()
        Me.txtCharaWidth = New System.Windows.Forms.TextBox()
        Me.bEnemy = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.AI = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.HP = New System.Windows.Forms.TextBox()
        Me.bLandingAble = New System.Windows.Forms.CheckBox()
        Me.bNoGravity = New System.Windows.Forms.CheckBox()
        Me.bThroughWall = New System.Windows.Forms.CheckBox()
        Me.bHitableOnlyMap = New System.Windows.Forms.CheckBox()
        Me.throughOK = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.bRideOK = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.iEnemDeadAmin = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GDI_ID = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.iHitOffsetW = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.iHitOffsetH = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(11, 192)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(262, 292)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Yu Gothic UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 20
        Me.ListBox1.Location = New System.Drawing.Point(11, 27)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(262, 144)
        Me.ListBox1.TabIndex = 1
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(329, 27)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(161, 144)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "キャラ画像一覧"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 174)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "画像データ"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(329, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "拡大表示"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(281, 27)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(29, 26)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "↑"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(281, 49)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(29, 26)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "↓"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(295, 20)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(154, 23)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "反映"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(40, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 15)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "cx"
        '
        'txtCharaHeight
        '
        Me.txtCharaHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCharaHeight.Location = New System.Drawing.Point(167, 47)
        Me.txtCharaHeight.Name = "txtCharaHeight"
        Me.txtCharaHeight.Size = New System.Drawing.Size(42, 23)
        Me.txtCharaHeight.TabIndex = 9
        Me.txtCharaHeight.Text = "0"
        '
        'cx
        '
        Me.cx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cx.Location = New System.Drawing.Point(65, 76)
        Me.cx.Name = "cx"
        Me.cx.Size = New System.Drawing.Size(42, 23)
        Me.cx.TabIndex = 14
        Me.cx.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(113, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "高さ[px]"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(142, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(19, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "cy"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "横幅[px]"
        '
        'cy
        '
        Me.cy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cy.Location = New System.Drawing.Point(167, 76)
        Me.cy.Name = "cy"
        Me.cy.Size = New System.Drawing.Size(42, 23)
        Me.cy.TabIndex = 16
        Me.cy.Text = "0"
        '
        'txtCharaWidth
        '
        Me.txtCharaWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCharaWidth.Location = New System.Drawing.Point(65, 47)
        Me.txtCharaWidth.Name = "txtCharaWidth"
        Me.txtCharaWidth.Size = New System.Drawing.Size(42, 23)
        Me.txtCharaWidth.TabIndex = 7
        Me.txtCharaWidth.Text = "0"
        '
        'bEnemy
        '
        Me.bEnemy.AutoSize = True
        Me.bEnemy.Location = New System.Drawing.Point(55, 190)
        Me.bEnemy.Name = "bEnemy"
        Me.bEnemy.Size = New System.Drawing.Size(68, 19)
        Me.bEnemy.TabIndex = 18
        Me.bEnemy.Text = "bEnemy"
        Me.bEnemy.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(40, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 15)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "AI"
        '
        'AI
        '
        Me.AI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AI.Location = New System.Drawing.Point(65, 132)
        Me.AI.Name = "AI"
        Me.AI.Size = New System.Drawing.Size(42, 23)
        Me.AI.TabIndex = 20
        Me.AI.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(40, 163)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 15)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "HP"
        '
        'HP
        '
        Me.HP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HP.Location = New System.Drawing.Point(65, 161)
        Me.HP.Name = "HP"
        Me.HP.Size = New System.Drawing.Size(42, 23)
        Me.HP.TabIndex = 22
        Me.HP.Text = "0"
        '
        'bLandingAble
        '
        Me.bLandingAble.AutoSize = True
        Me.bLandingAble.Location = New System.Drawing.Point(55, 215)
        Me.bLandingAble.Name = "bLandingAble"
        Me.bLandingAble.Size = New System.Drawing.Size(100, 19)
        Me.bLandingAble.TabIndex = 23
        Me.bLandingAble.Text = "bLandingAble"
        Me.bLandingAble.UseVisualStyleBackColor = True
        '
        'bNoGravity
        '
        Me.bNoGravity.AutoSize = True
        Me.bNoGravity.Location = New System.Drawing.Point(55, 240)
        Me.bNoGravity.Name = "bNoGravity"
        Me.bNoGravity.Size = New System.Drawing.Size(86, 19)
        Me.bNoGravity.TabIndex = 24
        Me.bNoGravity.Text = "bNoGravity"
        Me.bNoGravity.UseVisualStyleBackColor = True
        '
        'bThroughWall
        '
        Me.bThroughWall.AutoSize = True
        Me.bThroughWall.Location = New System.Drawing.Point(55, 265)
        Me.bThroughWall.Name = "bThroughWall"
        Me.bThroughWall.Size = New System.Drawing.Size(101, 19)
        Me.bThroughWall.TabIndex = 25
        Me.bThroughWall.Text = "bThroughWall"
        Me.bThroughWall.UseVisualStyleBackColor = True
        '
        'bHitableOnlyMap
        '
        Me.bHitableOnlyMap.AutoSize = True
        Me.bHitableOnlyMap.Location = New System.Drawing.Point(167, 190)
        Me.bHitableOnlyMap.Name = "bHitableOnlyMap"
        Me.bHitableOnlyMap.Size = New System.Drawing.Size(120, 19)
        Me.bHitableOnlyMap.TabIndex = 26
        Me.bHitableOnlyMap.Text = "bHitableOnlyMap"
        Me.bHitableOnlyMap.UseVisualStyleBackColor = True
        '
        'throughOK
        '
        Me.throughOK.AutoSize = True
        Me.throughOK.Location = New System.Drawing.Point(167, 215)
        Me.throughOK.Name = "throughOK"
        Me.throughOK.Size = New System.Drawing.Size(85, 19)
        Me.throughOK.TabIndex = 27
        Me.throughOK.Text = "throughOK"
        Me.throughOK.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(295, 89)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(154, 23)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = "定型：敵　歩行系"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(295, 118)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(154, 23)
        Me.Button5.TabIndex = 29
        Me.Button5.Text = "定型：敵　飛行系"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(295, 147)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(154, 23)
        Me.Button6.TabIndex = 30
        Me.Button6.Text = "定型：アイテム"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'bRideOK
        '
        Me.bRideOK.AutoSize = True
        Me.bRideOK.Location = New System.Drawing.Point(167, 240)
        Me.bRideOK.Name = "bRideOK"
        Me.bRideOK.Size = New System.Drawing.Size(72, 19)
        Me.bRideOK.TabIndex = 31
        Me.bRideOK.Text = "bRideOK"
        Me.bRideOK.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(113, 136)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 15)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "死亡アニメ"
        '
        'iEnemDeadAmin
        '
        Me.iEnemDeadAmin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iEnemDeadAmin.Location = New System.Drawing.Point(167, 134)
        Me.iEnemDeadAmin.Name = "iEnemDeadAmin"
        Me.iEnemDeadAmin.Size = New System.Drawing.Size(42, 23)
        Me.iEnemDeadAmin.TabIndex = 33
        Me.iEnemDeadAmin.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 15)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "GDI-ID"
        '
        'GDI_ID
        '
        Me.GDI_ID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GDI_ID.Location = New System.Drawing.Point(65, 18)
        Me.GDI_ID.Name = "GDI_ID"
        Me.GDI_ID.Size = New System.Drawing.Size(42, 23)
        Me.GDI_ID.TabIndex = 35
        Me.GDI_ID.Text = "0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 107)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(42, 15)
        Me.Label13.TabIndex = 36
        Me.Label13.Text = "当たりx"
        '
        'iHitOffsetW
        '
        Me.iHitOffsetW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iHitOffsetW.Location = New System.Drawing.Point(65, 105)
        Me.iHitOffsetW.Name = "iHitOffsetW"
        Me.iHitOffsetW.Size = New System.Drawing.Size(42, 23)
        Me.iHitOffsetW.TabIndex = 37
        Me.iHitOffsetW.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(119, 107)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 15)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "当たりy"
        '
        'iHitOffsetH
        '
        Me.iHitOffsetH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iHitOffsetH.Location = New System.Drawing.Point(167, 105)
        Me.iHitOffsetH.Name = "iHitOffsetH"
        Me.iHitOffsetH.Size = New System.Drawing.Size(42, 23)
        Me.iHitOffsetH.TabIndex = 39
        Me.iHitOffsetH.Text = "0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.iHitOffsetH)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.iHitOffsetW)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.GDI_ID)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.iEnemDeadAmin)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.bRideOK)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.throughOK)
        Me.GroupBox1.Controls.Add(Me.bHitableOnlyMap)
        Me.GroupBox1.Controls.Add(Me.bThroughWall)
        Me.GroupBox1.Controls.Add(Me.bNoGravity)
        Me.GroupBox1.Controls.Add(Me.bLandingAble)
        Me.GroupBox1.Controls.Add(Me.HP)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.AI)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.bEnemy)
        Me.GroupBox1.Controls.Add(Me.txtCharaWidth)
        Me.GroupBox1.Controls.Add(Me.cy)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cx)
        Me.GroupBox1.Controls.Add(Me.txtCharaHeight)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Location = New System.Drawing.Point(281, 177)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(455, 307)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ステータス"
        '
        'formCharaEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(742, 496)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "formCharaEdit"
        Me.Text = "formCharaEdit"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents chk As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents txtCharaHeight As TextBox
    Friend WithEvents cx As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cy As TextBox
    Friend WithEvents txtCharaWidth As TextBox
    Friend WithEvents bEnemy As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents AI As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents HP As TextBox
    Friend WithEvents bLandingAble As CheckBox
    Friend WithEvents bNoGravity As CheckBox
    Friend WithEvents bThroughWall As CheckBox
    Friend WithEvents bHitableOnlyMap As CheckBox
    Friend WithEvents throughOK As CheckBox
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents bRideOK As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents iEnemDeadAmin As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents GDI_ID As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents iHitOffsetW As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents iHitOffsetH As TextBox
    Friend WithEvents GroupBox1 As GroupBox
End Class
