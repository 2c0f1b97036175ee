' A modal editor for the per-tile flag values of one tile set. Clicking or dragging over the
' enlarged tile image picks a tile into selChip, which the text box and the eight radio pairs then
' show. Edits from either control are written straight into the shared Form1.iChipDat array. A
' ring of snapshots in Form1.iChipDatBuff is filled once at load, and closing with the X reads it
' back unless the OK button set bBtnClose first.
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' Edits the 16×16 flag values of tile set Form1.iChipID directly in Form1.iChipDat; closing
''' without saving restores the set open at load from the snapshot taken then.
''' </summary>
Public Class formChipEdit

    ''' <summary>
    ''' Grid coordinates of the selected tile, not pixels. Kept inside 0..CHIPDATMAX-1 by
    ''' picChipWin_Sel.
    ''' </summary>
    Public selChip As Point
    ''' <summary>
    ''' True only between MouseDown and MouseUp, so MouseMove changes the selection only while the
    ''' button is held.
    ''' </summary>
    Public picChipWinTapping As Boolean


    Const CHIP_SIZE As Integer = 16
    ''' <summary>
    ''' Each 16 px tile is drawn 24 px wide here (16 × 1.5), and picChipWin_Sel divides by the same
    ''' 24 px to hit-test.
    ''' </summary>
    Const fRenderScale As Single = 1.5 'x1.5ŠgL•\Ž¦

    Private Sub formChipEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtChipID.Maximum = Form1.iChipMax - 1
        txtChipID.Value = Form1.iChipID
        txtChipDat_setVal()
        rdb_setChecked()

        ' Reset before the write so the ring index starts from a known slot. The write then
        ' advances it, storing the load snapshot in slot 1 when iRetryBuffMax is above 1.
        iCurrentRetryBuff = 0
        write_iChipDatBuff()
    End Sub

    Private Sub formChipEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' ‡’†“™‚Å•Â‚¶‚Ä‚à“¯‚¶ˆ—‚đÀs‚·‚é
        Debug.Print("closing" + e.CloseReason.ToString)

        ' Other close reasons skip both the prompt and the restore.
        If e.CloseReason = CloseReason.UserClosing Then

            ' btnOkay_Click sets this flag before calling Close, so a saved close is not prompted.
            If bBtnClose = False Then
                '"X" button pushed
                Dim msgbtn As MsgBoxResult
                msgbtn = MsgBox("チップセットを保存せず閉じてOKですか？", MsgBoxStyle.YesNo, "確認")
                If msgbtn = MsgBoxResult.No Then
                    ' Cancelling keeps the form open with all edits still in Form1.iChipDat.
                    e.Cancel = True
                Else
                    ' Step 0 rereads the load snapshot, undoing every edit made since opening to
                    ' the set that was open then.
                    Read_iChipDatBuff(0)
                End If
            End If

        End If
        ' Cleared on every closing attempt, so a later X close prompts again.
        bBtnClose = False
    End Sub

    Private Sub picChipWindow_Paint(sender As Object, e As PaintEventArgs) Handles picChipWindow.Paint


        Dim wid As Integer = Form1.CHIPDATMAX_X * CHIP_SIZE
        Dim hei As Integer = Form1.CHIPDATMAX_Y * CHIP_SIZE

        ' The source rectangle is the whole grid at Form1.fBaseScale in the cached image, less one
        ' pixel on each side. The destination below scales the same grid by 1.5.
        Dim rBase As Rectangle = New Rectangle(0, 0,
                                               wid * Form1.fBaseScale - 1,
                                               hei * Form1.fBaseScale - 1)


        Dim rRender As Rectangle = New Rectangle(0, 0, wid * fRenderScale, hei * fRenderScale)

        e.Graphics.DrawImage(Form1.imgTemp(Form1.iChipID), rRender, rBase, GraphicsUnit.Pixel)

        ' I‘đU‰ń
        Dim xx As Integer = selChip.X
        Dim yy As Integer = selChip.Y

        Dim p As Pen = New Pen(Color.Red, 2)
        Dim pB As Pen = New Pen(Color.Blue, 2)

        Dim wSize As Integer = 1
        Dim hSize As Integer = 1

        ' With Single math, selChip (3, 2) starts the frame at (72, 48).
        Dim xxF As Single = xx * CHIP_SIZE * fRenderScale
        Dim yyF As Single = yy * CHIP_SIZE * fRenderScale
        e.Graphics.DrawRectangle(p, xxF, yyF, wSize * CHIP_SIZE * fRenderScale, hSize * CHIP_SIZE * fRenderScale)
        ' The blue frame is offset 2 px inside the red one, so both stay visible on any tile
        ' colour.
        e.Graphics.DrawRectangle(pB, xxF + 2, yyF + 2, wSize * CHIP_SIZE * fRenderScale, hSize * CHIP_SIZE * fRenderScale)

        p.Dispose()
        pB.Dispose()


    End Sub

    Private Sub picChipWindow_MouseDown(sender As Object, e As MouseEventArgs) Handles picChipWindow.MouseDown
        picChipWindow.Focus()
        picChipWinTapping = True
        picChipWin_Sel()

        ' Focus moves to the value box with its text selected, so typing after a click replaces
        ' the shown value.
        txtChipDat.Focus()
        txtChipDat.SelectAll()
    End Sub
    Private Sub picChipWindow_MouseMove(sender As Object, e As MouseEventArgs) Handles picChipWindow.MouseMove
        If picChipWinTapping = False Then Exit Sub
        picChipWin_Sel()

    End Sub
    Private Sub picChipWindow_MouseUp(sender As Object, e As MouseEventArgs) Handles picChipWindow.MouseUp
        picChipWinTapping = False

    End Sub

    Private Sub picChipWin_Sel()
        ' Reads the cursor itself rather than event arguments, so MouseDown and MouseMove share
        ' one routine.
        Dim pLoc2 As Point = picChipWindow.PointToClient(Cursor.Position)
        Dim TapX As Integer = pLoc2.X
        Dim TapY As Integer = pLoc2.Y

        Dim sepWidth As Single = CHIP_SIZE * fRenderScale
        ' Int rounds down, so every pixel of a 24 px tile gives that tile; e.g. TapX 52 gives
        ' 52 / 24 = 2.17, which becomes 2.
        selChip.X = Int(TapX / sepWidth)
        selChip.Y = Int(TapY / sepWidth)

        ' Dragging past the image edge is clamped rather than ignored. For TapX = -5, Int(-5 / 24)
        ' = Int(-0.21) = -1, which becomes 0.
        If selChip.X < 0 Then
            selChip.X = 0
        ElseIf selChip.X > Form1.CHIPDATMAX_X - 1 Then
            selChip.X = Form1.CHIPDATMAX_X - 1
        End If

        If selChip.Y < 0 Then
            selChip.Y = 0
        ElseIf selChip.Y > Form1.CHIPDATMAX_Y - 1 Then
            selChip.Y = Form1.CHIPDATMAX_Y - 1
        End If
        ' Repaints the frame, then shows the new tile's value in both the text box and the radio
        ' buttons.
        picChipWindow.Invalidate()
        txtChipDat_setVal()
        rdb_setChecked()
        statusLbl.Text = "x:" & selChip.X & ",Y:" & selChip.Y


    End Sub

    Private Sub txtChipDat_setVal()
        txtChipDat.Text = Form1.iChipDat(Form1.iChipID, selChip.X, selChip.Y)
    End Sub


    Private Sub rdb_setChecked()
        ' ƒ‰ƒWƒIƒ{ƒ^ƒ“‚Ìó‘Ô‚ğƒZƒbƒg
        Dim i As Integer = Form1.iChipDat(Form1.iChipID, selChip.X, selChip.Y)

        ' Each bit from 0 to 7 sets one radio pair. A value of 5 checks rdb0_1, rdb1_0 and rdb2_1,
        ' and the "_0" buttons for all higher bits. Bits above 7 are not shown.
        If (i And 1) Then
            rdb0_1.Checked = True
        Else
            rdb0_0.Checked = True
        End If

        If (i And 2) Then
            rdb1_1.Checked = True
        Else
            rdb1_0.Checked = True
        End If

        If (i And 4) Then
            rdb2_1.Checked = True
        Else
            rdb2_0.Checked = True
        End If

        If (i And 8) Then
            rdb3_1.Checked = True
        Else
            rdb3_0.Checked = True
        End If

        If (i And 16) Then
            rdb4_1.Checked = True
        Else
            rdb4_0.Checked = True
        End If

        If (i And 32) Then
            rdb5_1.Checked = True
        Else
            rdb5_0.Checked = True
        End If

        If (i And 64) Then
            rdb6_1.Checked = True
        Else
            rdb6_0.Checked = True
        End If

        If (i And 128) Then
            rdb7_1.Checked = True
        Else
            rdb7_0.Checked = True
        End If


    End Sub

    Private Sub fixChipDat()
        Dim iVal As Integer
        ' Non-numeric text leaves the stored value unchanged. Any Integer is accepted, including
        ' negative values and values above 255.
        If Integer.TryParse(txtChipDat.Text, iVal) Then
            Form1.iChipDat(Form1.iChipID, selChip.X, selChip.Y) = iVal
        End If

    End Sub
    Private Sub fixTxtChipDat()
        ' A checked button converts to -1 here, so each term is minus its bit weight. With rdb0_1
        ' and rdb2_1 checked the sum is -1 - 4 = -5, and the next line negates it to 5.
        Dim val As Integer = rdb0_1.Checked * 1.0 + rdb1_1.Checked * 2.0 + rdb2_1.Checked * 4.0 + rdb3_1.Checked * 8.0 + rdb4_1.Checked * 16.0 + rdb5_1.Checked * 32.0 + rdb6_1.Checked * 64.0 + rdb7_1.Checked * 128.0
        txtChipDat.Text = -val
        ' Writing through the text box sets the stored value from the radios alone, so any bits
        ' above 7 are cleared.
        fixChipDat()
    End Sub

    Private Sub txtChipDat_LostFocus(sender As Object, e As EventArgs) Handles txtChipDat.LostFocus
        fixChipDat()
    End Sub

    ''' <summary>
    ''' With automatic checking, the clicked radio is already checked by the time Click is raised,
    ''' so every handler just rebuilds the value.
    ''' </summary>
    Private Sub rdbToho0_Click(sender As Object, e As EventArgs) Handles rdb0_0.Click
        fixTxtChipDat()
    End Sub

    Private Sub rdbToho1_Click(sender As Object, e As EventArgs) Handles rdb0_1.Click
        fixTxtChipDat()
    End Sub
    Private Sub rdbFune0_Click(sender As Object, e As EventArgs) Handles rdb1_0.Click
        fixTxtChipDat()
    End Sub

    Private Sub rdbFune1_Click(sender As Object, e As EventArgs) Handles rdb1_1.Click
        fixTxtChipDat()
    End Sub

    Private Sub rdbSky0_Click(sender As Object, e As EventArgs) Handles rdb2_0.Click
        fixTxtChipDat()
    End Sub

    Private Sub rdbSky1_Click(sender As Object, e As EventArgs) Handles rdb2_1.Click
        fixTxtChipDat()
    End Sub
    Private Sub rdbYobi0_0_Click(sender As Object, e As EventArgs) Handles rdb3_0.Click
        fixTxtChipDat()
    End Sub
    Private Sub rdbYobi0_1_Click(sender As Object, e As EventArgs) Handles rdb3_1.Click
        fixTxtChipDat()
    End Sub
    Private Sub rdbDown0_Click(sender As Object, e As EventArgs) Handles rdb4_0.Click
        fixTxtChipDat()
    End Sub
    Private Sub rdbDown1_Click(sender As Object, e As EventArgs) Handles rdb4_1.Click
        fixTxtChipDat()
    End Sub
    Private Sub rdbLeft0_Click(sender As Object, e As EventArgs) Handles rdb5_0.Click
        fixTxtChipDat()
    End Sub
    Private Sub rdbLeft1_Click(sender As Object, e As EventArgs) Handles rdb5_1.Click
        fixTxtChipDat()
    End Sub
    Private Sub rdbUp0_Click(sender As Object, e As EventArgs) Handles rdb6_0.Click
        fixTxtChipDat()
    End Sub

    Private Sub rdbUp1_Click(sender As Object, e As EventArgs) Handles rdb6_1.Click
        fixTxtChipDat()

    End Sub
    Private Sub rdbRight0_Click(sender As Object, e As EventArgs) Handles rdb7_0.Click
        fixTxtChipDat()
    End Sub
    Private Sub rdbRight1_Click(sender As Object, e As EventArgs) Handles rdb7_1.Click
        fixTxtChipDat()
    End Sub

    ' button control
    Public iCurrentRetryBuff As Integer
    ' The set whose values the snapshots hold, read back into that set even after the number
    ' box has picked another.
    Dim iBuffChipID As Integer
    ''' <summary>
    ''' Advances the ring index first, wrapping to 0 at iRetryBuffMax, then copies the whole grid of
    ''' the current set into that slot.
    ''' </summary>
    Private Sub write_iChipDatBuff()
        iBuffChipID = Form1.iChipID

        iCurrentRetryBuff += 1
        If Not (iCurrentRetryBuff < Form1.iRetryBuffMax) Then
            iCurrentRetryBuff = 0
        End If

        Dim i, ii As Integer
        For ii = 0 To Form1.CHIPDATMAX_Y - 1
            For i = 0 To Form1.CHIPDATMAX_X - 1
                Form1.iChipDatBuff(iCurrentRetryBuff, i, ii) = Form1.iChipDat(Form1.iChipID, i, ii)
            Next
        Next

    End Sub
    Private Sub Read_iChipDatBuff(iDirection As Integer)
        ' A direction of 0 rereads the slot last written. A negative step below 0 wraps backwards;
        ' with iRetryBuffMax 10 and direction -1, index 0 becomes 9.
        iCurrentRetryBuff += iDirection
        If iCurrentRetryBuff < 0 Then
            iCurrentRetryBuff = Form1.iRetryBuffMax + iDirection
        ElseIf Not (iCurrentRetryBuff < Form1.iRetryBuffMax) Then
            iCurrentRetryBuff = 0
        End If

        Dim i, ii As Integer
        For ii = 0 To Form1.CHIPDATMAX_Y - 1
            For i = 0 To Form1.CHIPDATMAX_X - 1
                Form1.iChipDat(iBuffChipID, i, ii) = Form1.iChipDatBuff(iCurrentRetryBuff, i, ii)
            Next
        Next

    End Sub

    Public bBtnClose As Boolean
    Private Sub btnOkay_Click(sender As Object, e As EventArgs) Handles btnOkay.Click
        ' Saving happens before bBtnClose is set. The flag must be set before Close, since
        ' FormClosing reads it.
        Form1.saveChipData()
        Form1.saveChipData_BMP()

        bBtnClose = True
        Me.Close()
    End Sub

    Private Sub txtChipID_ValueChanged(sender As Object, e As EventArgs) Handles txtChipID.ValueChanged
        ' Only the shared selection index changes. The same tile position is then shown for the
        ' new set, and both Form1 pictures repaint to show it.
        Form1.iChipID = txtChipID.Value
        txtChipDat_setVal()
        rdb_setChecked()
        Me.picChipWindow.Invalidate()
        Form1.picMapWindow.Invalidate()
        Form1.picChipWindow.Invalidate()
    End Sub
End Class
