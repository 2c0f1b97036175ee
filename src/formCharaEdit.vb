''' <summary>
''' Edits the per-character records in Form1's キャラ画像ステータス array through a list box, text boxes and
''' check boxes. Loading fills the list with one row per index below Form1.最大キャラ数, and picking a row
''' copies that record into the controls and repaints both previews. PictureBox1 shows the whole
''' image with its first frame outlined, and PictureBox2 shows that frame at double scale with the
''' hit box drawn inside it. Button1 writes the controls back into the selected record, and Button2
''' and Button3 move the record up or down through Form1.swapキャラデータ. Button4 to Button6 only fill in
''' the AI text and flags; the record changes only when Button1 is pressed afterwards.
''' </summary>
Public Class formCharaEdit


    Private Sub formCharaEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call fixリストボックス()
    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch, so it must run again after any swap that changes the order.
    ''' Each row is the index padded to three characters, followed by the record's Path, for example
    ''' "  7 ： " and then the path.
    ''' </summary>
    Private Sub fixリストボックス()
        ListBox1.Items.Clear()

        For i = 0 To Form1.最大キャラ数 - 1
            ListBox1.Items.Add(i.ToString.PadLeft(3) + " ： " + Form1.キャラ画像ステータス(i).Path)
        Next i

        ' Index 0 must exist, so there must be at least one record. This raises
        ' SelectedIndexChanged, which loads record 0 into the controls.
        ListBox1.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Draws the whole image at 1:1 from the top-left corner. It then outlines the cell at column
    ''' kx and row ky, which is always the first frame, in red, with a blue copy shifted 2 pixels.
    ''' For example, a frame size of 32x48 gives a red rectangle at (0,0) sized 32x48 and a blue one
    ''' at (2,2).
    ''' </summary>
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim n As Integer = ListBox1.SelectedIndex
        Dim w As Integer = Form1.キャラ画像ステータス(n).画像.Width
        Dim h As Integer = Form1.キャラ画像ステータス(n).画像.Height
        Dim dx As Integer = 1  '拡大表示
        Dim region As Rectangle = New Rectangle(0, 0, w, h)
        Dim viewregion As Rectangle = New Rectangle(0, 0, w * dx, h * dx)

        '画像表示　左上
        e.Graphics.DrawImage(Form1.キャラ画像ステータス(n).画像, viewregion, region, GraphicsUnit.Pixel)
        Dim kx As Integer = 0
        Dim ky As Integer = 0
        Dim c1 As Pen = New Pen(Color.Red, 2)
        Dim c2 As Pen = New Pen(Color.Blue, 2)
        Dim w0 As Integer = Form1.キャラ画像ステータス(n).サイズ.X
        Dim h0 As Integer = Form1.キャラ画像ステータス(n).サイズ.Y
        ' The cell position is the cell index times the frame size, so kx 1 would start at x = w0.
        Dim x0 As Integer = (kx + 0) * w0
        Dim y0 As Integer = (ky + 0) * h0
        e.Graphics.DrawRectangle(c1, x0, y0, w0, h0)
        e.Graphics.DrawRectangle(c2, x0 + 2, y0 + 2, w0, h0)
        c1.Dispose()
        c2.Dispose()

    End Sub
    ''' <summary>
    ''' Shows only the first frame, magnified by dx.
    ''' </summary>
    Private Sub PictureBox2_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox2.Paint
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim n As Integer = ListBox1.SelectedIndex

        Dim w As Integer = Form1.キャラ画像ステータス(n).サイズ.X
        Dim h As Integer = Form1.キャラ画像ステータス(n).サイズ.Y
        Dim dx As Double = 2  '拡大表示
        ' The box is sized to twice the frame plus a 4-pixel margin for the shifted outline,
        ' capped at 144. A 32x32 frame gives 68x68, while an 80-pixel width would give 164 and is
        ' clipped to 144.
        PictureBox2.Width = w * 2 + 4
        If PictureBox2.Width > 144 Then
            PictureBox2.Width = 144
        End If
        PictureBox2.Height = h * 2 + 4
        If PictureBox2.Height > 144 Then
            PictureBox2.Height = 144
        End If
        Dim region As Rectangle = New Rectangle(0, 0, w, h)
        Dim viewregion As Rectangle = New Rectangle(0, 0, w * dx, h * dx)

        '画像表示　左上
        e.Graphics.DrawImage(Form1.キャラ画像ステータス(n).画像, viewregion, region, GraphicsUnit.Pixel)
        Dim kx As Integer = 0
        Dim ky As Integer = 0
        Dim c1 As Pen = New Pen(Color.Orange, 2)
        Dim c2 As Pen = New Pen(Color.Green, 2)
        ' The offsets are scaled by dx, so the outline lines up with the magnified frame rather
        ' than the source pixels.
        Dim x0 As Integer = Form1.キャラ画像ステータス(n).iHitOffsetW * dx
        Dim y0 As Integer = Form1.キャラ画像ステータス(n).iHitOffsetH * dx
        ' The hit box is inset by the offset on every side. For example, a 32x32 frame with
        ' offsets 4,4 at dx 2 is drawn at (8,8) with size 48x48.
        Dim w0 As Integer = (Form1.キャラ画像ステータス(n).サイズ.X * dx) - (Form1.キャラ画像ステータス(n).iHitOffsetW * dx * 2)
        Dim h0 As Integer = (Form1.キャラ画像ステータス(n).サイズ.Y * dx) - (Form1.キャラ画像ステータス(n).iHitOffsetH * dx * 2)
        e.Graphics.DrawRectangle(c1, x0, y0, w0, h0)
        e.Graphics.DrawRectangle(c2, x0 + 2, y0 + 2, w0, h0)
        c1.Dispose()
        c2.Dispose()
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call fixキャラ画像サイズ()
    End Sub
    ''' <summary>
    ''' Writes every control into the record at the current list selection. It then repaints both
    ''' previews, so a new size or hit offset shows at once.
    ''' </summary>
    Private Sub fixキャラ画像サイズ()
        ' Every number field is checked first, so text that is empty or not numeric stores
        ' nothing and leaves no record half updated.
        Dim iTmp As Integer
        ' These are the text boxes parsed below. Because TryParse has already passed for each one,
        ' the Integer.Parse calls that follow cannot fail.
        For Each txt In {GDI_ID, txtCharaWidth, txtCharaHeight, cx, cy, iHitOffsetW, iHitOffsetH, AI, HP, iEnemDeadAmin}
            If Not Integer.TryParse(txt.Text, iTmp) Then
                MsgBox("数値を入力してください。")
                Exit Sub
            End If
        Next
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).GDI_ID = Integer.Parse(GDI_ID.Text)
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).サイズ.X = Integer.Parse(txtCharaWidth.Text)
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).サイズ.Y = Integer.Parse(txtCharaHeight.Text)
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).cxcy.X = Integer.Parse(cx.Text)
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).cxcy.Y = Integer.Parse(cy.Text)
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).iHitOffsetW = Integer.Parse(iHitOffsetW.Text)
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).iHitOffsetH = Integer.Parse(iHitOffsetH.Text)
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).AI = Integer.Parse(AI.Text)
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).MHP = Integer.Parse(HP.Text)

        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).iEnemDeadAmin = Integer.Parse(iEnemDeadAmin.Text)

        ' Check boxes need no validation and are copied as they are.
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bEnemy = bEnemy.Checked
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bLandingAble = bLandingAble.Checked
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bNoGravity = bNoGravity.Checked
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bThroughWall = bThroughWall.Checked
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bHitableOnlyMap = bHitableOnlyMap.Checked
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).throughOK = throughOK.Checked
        Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bRideOK = bRideOK.Checked
        PictureBox1.Invalidate()
        PictureBox2.Invalidate()
    End Sub

    ''' <summary>
    ''' Copies the selected record into the controls, and the integer fields are turned into text
    ''' implicitly. Invalidate only queues a repaint, so the order relative to the loads does not
    ''' matter. This handler also runs whenever fixリストボックス or the move buttons set the selection.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        PictureBox1.Invalidate()
        PictureBox2.Invalidate()
        GDI_ID.Text = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).GDI_ID
        txtCharaWidth.Text = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).サイズ.X
        txtCharaHeight.Text = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).サイズ.Y
        cx.Text = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).cxcy.X
        cy.Text = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).cxcy.Y
        iHitOffsetW.Text = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).iHitOffsetW
        iHitOffsetH.Text = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).iHitOffsetH
        AI.Text = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).AI
        HP.Text = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).MHP
        iEnemDeadAmin.Text = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).iEnemDeadAmin
        bEnemy.Checked = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bEnemy
        bLandingAble.Checked = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bLandingAble
        bNoGravity.Checked = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bNoGravity
        bThroughWall.Checked = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bThroughWall
        bHitableOnlyMap.Checked = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bHitableOnlyMap
        throughOK.Checked = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).throughOK
        bRideOK.Checked = Form1.キャラ画像ステータス(ListBox1.SelectedIndex).bRideOK
    End Sub


    ''' <summary>
    ''' Moves the selected record up one place. i is saved because fixリストボックス resets the selection
    ''' to 0. For example, selection 5 swaps records 5 and 4, rebuilds the list and selects 4. The
    ''' first row is skipped.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim i As Integer = ListBox1.SelectedIndex
        If ListBox1.SelectedIndex > 0 Then
            Form1.swapキャラデータ(ListBox1.SelectedIndex, ListBox1.SelectedIndex - 1)
            fixリストボックス()
            ListBox1.SelectedIndex = i - 1
        End If
    End Sub
    ''' <summary>
    ''' Moves the record down one place, mirroring Button2. The last row is excluded so the swap
    ''' index stays within the list.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim i As Integer = ListBox1.SelectedIndex
        If ListBox1.SelectedIndex < ListBox1.Items.Count - 1 Then
            Form1.swapキャラデータ(ListBox1.SelectedIndex, ListBox1.SelectedIndex + 1)
            fixリストボックス()
            ListBox1.SelectedIndex = i + 1
        End If
    End Sub
    ''' <summary>
    ''' Preset for a walking enemy that lands on ground and is stopped by walls. bRideOK and the
    ''' number fields other than AI are left as they are.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        AI.Text = EN定型.歩行系
        bEnemy.Checked = True
        bLandingAble.Checked = True
        bNoGravity.Checked = False
        bThroughWall.Checked = False
        bHitableOnlyMap.Checked = False
        throughOK.Checked = False

    End Sub
    ''' <summary>
    ''' Preset for a flying enemy that ignores gravity, passes through walls and does not land.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        AI.Text = EN定型.飛行系
        bEnemy.Checked = True
        bLandingAble.Checked = False
        bNoGravity.Checked = True
        bThroughWall.Checked = True
        bHitableOnlyMap.Checked = False
        throughOK.Checked = False

    End Sub
    ''' <summary>
    ''' Preset for an item rather than an enemy. It floats, passes through walls, and sets
    ''' bHitableOnlyMap and throughOK.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        AI.Text = EN定型.アイテム
        bEnemy.Checked = False
        bLandingAble.Checked = False
        bNoGravity.Checked = True
        bThroughWall.Checked = True
        bHitableOnlyMap.Checked = True
        throughOK.Checked = True
    End Sub
End Class
