' Edits a tile map. The left palette shows either a chip set or the character list, and a drag
' there selects a block of cells. Clicks or drags in the map window write that block into the
' layer picked by iLayerMode: 0 for ground chips, 1 for upper chips, 2 for event IDs and 3 for
' character IDs. The four layer arrays share iMapDatX and iMapDatY, so a change of size must go
' through fixBuffSize before cells are written, and that call also empties the undo ring. Each map
' mouse-up and each whole-map command stores all four layers in the next ring slot, which undo and
' redo step through.
Imports System.Drawing.Imaging

Public Class Form1
    ''' <summary>
    ''' Chip sets numbered 0 to iChipMax - 1 are read and written as files. Because VB array bounds
    ''' are inclusive, imgTemp and iChipDat each have one slot more than that.
    ''' </summary>
    Public iChipMax As Integer = 4
    ''' <summary>
    ''' Chip set images, picked by iChipID when drawing. LoadChipData disposes each old image before
    ''' loading its replacement.
    ''' </summary>
    Public imgTemp(iChipMax) As Image
    ''' <summary>
    ''' Created when the form is built, so chip/chip0.png must already exist relative to the working
    ''' directory. The upper layer is always drawn from this image, whatever iChipID is. Form1_Load
    ''' first makes the colour of its top-left pixel transparent.
    ''' </summary>
    Dim imgTrans As New Bitmap("chip/chip0.png")
    ''' <summary>
    ''' Screen pixels per source chip pixel in the map window. A cell is CHIP_SIZE * fMapScale
    ''' pixels wide, for example 16 * 2 = 32 at scale mode 0 and 16 * 0.25 = 4 at mode 3.
    ''' </summary>
    Public fMapScale As Single = 2
    Const CHIP_SIZE As Integer = 16
    ''' <summary>
    ''' A chip set is a grid of CHIPDATMAX_X by CHIPDATMAX_Y chips. CHIPDATMAX_X is also the row
    ''' stride used to pack a chip position into one number, Y * 16 + X, for the PNG map.
    ''' </summary>
    Public Const CHIPDATMAX_X As Integer = 16
    Public Const CHIPDATMAX_Y As Integer = 16
    ''' <summary>
    ''' Map size in cells. The arrays are indexed (x, y) and declared with these values as upper
    ''' bounds, so each holds one extra column and row that loops stopping at size - 1 do not reach.
    ''' </summary>
    Public iMapDatX As Integer = 32
    Public iMapDatY As Integer = 32
    ''' <summary>
    ''' Ring of snapshots for undo and redo. iCurrentRetryBuff is the slot that matches the map
    ''' after the last store or restore. The index wraps from iRetryBuffMax - 1 back to 0.
    ''' </summary>
    Public iRetryBuffMax As Integer = 100
    Public iCurrentRetryBuff As Integer
    ''' <summary>
    ''' Ground layer: each cell holds the column (X) and row (Y) of its chip in the current chip
    ''' set.
    ''' </summary>
    Public iMatDat(iMapDatX, iMapDatY) As Point
    ''' <summary>
    ''' Each snapshot array adds a leading slot index to the shape of its layer.
    ''' </summary>
    Public iMatDatBuff(iRetryBuffMax, iMapDatX, iMapDatY) As Point
    ''' <summary>
    ''' Upper layer, laid out the same way as the ground layer. A cell holding (0,0) counts as empty
    ''' and is not drawn.
    ''' </summary>
    Public iMatDat_U(iMapDatX, iMapDatY) As Point
    Public iMatDat_UBuff(iRetryBuffMax, iMapDatX, iMapDatY) As Point
    ''' <summary>
    ''' Event layer: one integer per cell, where 0 means no event.
    ''' </summary>
    Public iEvID(iMapDatX, iMapDatY) As Integer
    Public iEvIDBuff(iRetryBuffMax, iMapDatX, iMapDatY) As Integer
    ''' <summary>
    ''' Character layer: a 1-based index into キャラ画像ステータス, where 0 means no character.
    ''' </summary>
    Public iマップキャラID(iMapDatX, iMapDatY) As Integer
    Public iマップキャラIDBuff(iRetryBuffMax, iMapDatX, iMapDatY) As Integer
    ''' <summary>
    ''' Set on mouse-down in the matching window and cleared on mouse-up or when the pointer leaves.
    ''' Moves with no button held, or after leaving, therefore edit nothing.
    ''' </summary>
    Public picChipWinTapping, picMapWinTapping As Boolean
    ''' <summary>
    ''' selChip is the palette cell under the pointer and, during a drag, the bottom-right corner of
    ''' the selected block. selMap is the map cell under the pointer.
    ''' </summary>
    Public selChip, selMap As Point
    ''' <summary>
    ''' pntMousePosFirst is the top-left palette cell of the selection; every written block starts
    ''' from its chip. pntMousePosPrev is the map cell that a pen stroke or rectangle is measured
    ''' from.
    ''' </summary>
    Public pntMousePosPrev, pntMousePosFirst As Point
    ''' <summary>
    ''' Palette cell of the mouse-down, kept so that every move can rebuild the selection from the
    ''' same corner.
    ''' </summary>
    Dim pntChipAnchor As Point
    ''' <summary>
    ''' Mode 1 draws the block along the drag, 2 fills a rectangle from the press cell to the
    ''' current cell, and 3 flood-fills the ground layer. With 0, a map click writes nothing.
    ''' </summary>
    Public iFillMode As Integer = 1
    Public iLayerMode As Integer
    ''' <summary>
    ''' Only records the last scale button pressed. The drawing code reads fMapScale, which the
    ''' buttons set to 2, 1, 0.5 or 0.25.
    ''' </summary>
    Public iScaleMode As Integer
    ''' <summary>
    ''' sCurrentChipDir is a prefix. The set number and an extension are appended to it, for example
    ''' "chip/chip" + 1 + ".png".
    ''' </summary>
    Public sCurrentFile As String = "map/default.txt"
    Public sCurrentChipDir As String = "chip/chip"
    ''' <summary>
    ''' Chip set used to draw the ground layer. It is stored as the first line of the map file and
    ''' as the last pixel row of the PNG map.
    ''' </summary>
    Public iChipID As Integer
    ''' <summary>
    ''' One integer per chip for each set, read from and written to the numbered chip text files.
    ''' </summary>
    Public iChipDat(iChipMax, CHIPDATMAX_X, CHIPDATMAX_Y) As Integer
    Public iChipDatBuff(iRetryBuffMax, CHIPDATMAX_X, CHIPDATMAX_Y) As Integer
    ''' <summary>
    ''' Size of one source chip in units of CHIP_SIZE, taken from the width of chip set 0 in
    ''' Form1_Load. For example, an image 1024 pixels wide gives 1024 / 16 / 16 = 4, so a chip spans
    ''' 64 source pixels.
    ''' </summary>
    Public fBaseScale As Integer = 4
    ''' <summary>
    ''' Number of characters in use. Entries 0 to 最大キャラ数 - 1 are drawn and saved, and character ID n
    ''' on the map refers to entry n - 1.
    ''' </summary>
    Public 最大キャラ数 As Integer = 4
    Public キャラ画像ステータス(最大キャラ数) As キャラデータ
    ''' <summary>
    ''' One character's settings as read from the character list. 画像 and サイズ give the picture and
    ''' the source pixel size that is drawn into one palette or map cell. Path is the file name
    ''' under chara/. The remaining fields are written unchanged to the text list and to the
    ''' generated JavaScript.
    ''' </summary>
    <Serializable()>
    Public Structure キャラデータ
        Dim GDI_ID As Integer
        Dim 画像 As Image
        Dim Path As String
        Dim サイズ As Point
        Dim cxcy As Point
        Dim iHitOffsetW As Integer
        Dim iHitOffsetH As Integer
        Dim AI, MHP, iEnemDeadAmin As Integer
        Dim bEnemy As Boolean
        Dim bLandingAble As Boolean
        Dim bNoGravity As Boolean
        Dim bThroughWall As Boolean
        Dim bHitableOnlyMap As Boolean
        Dim throughOK As Boolean
        Dim bRideOK As Boolean
    End Structure
    ''' <summary>
    ''' Exchanges two character entries. bak holds a copy of the first entry, made through ObjCopy,
    ''' while that slot is overwritten, so the first entry survives the assignment.
    ''' </summary>
    Public Sub swapキャラデータ(idx1 As Integer, idx2 As Integer)
        Dim bak As キャラデータ
        bak = ObjCopy(Of キャラデータ)(キャラ画像ステータス(idx1))
        キャラ画像ステータス(idx1) = ObjCopy(Of キャラデータ)(キャラ画像ステータス(idx2))
        キャラ画像ステータス(idx2) = ObjCopy(Of キャラデータ)(bak)
    End Sub

    ''' <summary>
    ''' Draws the palette. In character mode, each character is shrunk into a 32-pixel cell, four to
    ''' a row, starting at column 1 so the top-left cell stays empty. picMapWin_Write relies on the
    ''' same layout to turn a palette cell into a character ID.
    ''' </summary>
    Private Sub picChipWindow_Paint(sender As Object, e As PaintEventArgs) Handles picChipWindow.Paint
        ' Strip size measured in 16-pixel chips: 64 is four columns and 256 is sixteen rows.
        ' Multiplied by fBaseScale, it gives the source rectangle; doubled, it gives the 128 by
        ' 512 strip on screen.
        Dim srcX As Integer = 16 * 2 * 2
        Dim srcY As Integer = 16 * 8 * 2
        Dim penCut As New System.Drawing.Pen(Color.Blue, 3)
        If iLayerMode = 3 Then
            Dim ix As Integer = 1
            Dim iy As Integer = 0
            For i1 = 0 To 最大キャラ数 - 1
                Dim srcRect = New Rectangle(0, 0, キャラ画像ステータス(i1).サイズ.X - 1, キャラ画像ステータス(i1).サイズ.Y - 1)
                Dim dscRect = New Rectangle(ix * (16 * 2), iy * (16 * 2) - picChipWinScroll.Value, 32, 32)
                e.Graphics.DrawImage(キャラ画像ステータス(i1).画像, dscRect, srcRect, GraphicsUnit.Pixel)
                ix += 1
                If ix > 3 Then
                    ix = 0
                    iy += 1
                End If
            Next
        Else
            ' Otherwise, the 16 by 16 chip set is cut into four strips of four columns and stacked
            ' top to bottom. Palette column c of strip s therefore shows chip column 4 * s + c.
            ' picChipWin_Sel folds a click back the same way, and the blue line marks the bottom
            ' of each strip.
            For i1 = 0 To 3
                Dim srcRect = New Rectangle(i1 * srcX * fBaseScale, 0, srcX * fBaseScale - 1, srcY * fBaseScale - 1)
                Dim dscRect = New Rectangle(0, i1 * (16 * 16 * 2) - picChipWinScroll.Value, srcX * 2, srcY * 2)
                e.Graphics.DrawImage(imgTemp(iChipID), dscRect, srcRect, GraphicsUnit.Pixel)
                e.Graphics.DrawRectangle(penCut, 0, (i1 + 1) * (16 * 16 * 2) - picChipWinScroll.Value, 16 * 8, 1)
            Next
        End If
        penCut.Dispose()

        ' Turns the top-left selected chip back into a palette position using the same folding.
        ' For example, chip (6,2) lies in strip 1, so ix1 = 2 and iy1 = 18, drawn at (64, 576)
        ' before scrolling.
        Dim ix1 As Integer = pntMousePosFirst.X
        Dim iy1 As Integer = pntMousePosFirst.Y
        Do While ix1 > 3
            ix1 -= 4
            iy1 += 16
        Loop
        Dim penChipMouse As New System.Drawing.Pen(Color.Red, 2)
        Dim penChipMouse2 As New System.Drawing.Pen(Color.Blue, 2)
        ' Selection size in chips, never less than 1 so a lone chip still gets a box. The blue
        ' outline is the same box shifted by 2 pixels.
        Dim selX As Integer = selChip.X - pntMousePosFirst.X + 1
        If selX <= 0 Then selX = 1
        Dim selY As Integer = selChip.Y - pntMousePosFirst.Y + 1
        If selY <= 0 Then selY = 1
        e.Graphics.DrawRectangle(penChipMouse, ix1 * 16 * 2, iy1 * 16 * 2 - picChipWinScroll.Value, selX * 16 * 2, selY * 16 * 2)
        e.Graphics.DrawRectangle(penChipMouse2, ix1 * 16 * 2 + 2, iy1 * 16 * 2 - picChipWinScroll.Value + 2, selX * 16 * 2, selY * 16 * 2)
        penChipMouse.Dispose()
        penChipMouse2.Dispose()
    End Sub

    ''' <summary>
    ''' Only repaints; the paint handler reads the scroll bar value directly as the palette's
    ''' vertical offset.
    ''' </summary>
    Private Sub picChipWinScroll_Scroll(sender As Object, e As ScrollEventArgs) Handles picChipWinScroll.Scroll
        picChipWindow.Invalidate()
    End Sub

    ''' <summary>
    ''' Scrolls the palette by the wheel delta in pixels. One usual notch of 120 moves it 120
    ''' pixels, and the result is clamped to the scroll bar range before repainting.
    ''' </summary>
    Private Sub picChipWindow_MouseWheel(sender As Object, e As MouseEventArgs) Handles picChipWindow.MouseWheel
        Dim iTemp As Integer = picChipWinScroll.Value - e.Delta
        If iTemp < 0 Then
            iTemp = 0
        Else
            If iTemp > picChipWinScroll.Maximum Then
                iTemp = picChipWinScroll.Maximum
            End If
        End If
        picChipWinScroll.Value = iTemp
        picChipWindow.Invalidate()
    End Sub
    ''' <summary>
    ''' Order matters here. Chip sets must load before fBaseScale is read from imgTemp(0), and
    ''' fixBuffSize sizes the layer arrays before anything draws them.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "マップメーカー　version 1.03　(c)Evteria 2023"
        LoadChipData(sCurrentChipDir)
        ' The palette is 64 chip rows of 32 pixels (four strips of 16 rows) plus a 16-pixel
        ' margin. For example, a window 400 pixels high gives a maximum of 2048 + 16 - 400 = 1664.
        picChipWinScroll.Maximum = (16 * 2) * (16 * 4) - picChipWindow.Height + 16
        ' The target is an Integer, so the quotient is rounded rather than truncated.
        fBaseScale = imgTemp(0).Width / CHIPDATMAX_X / CHIP_SIZE
        fixBuffSize()
        ' Every pixel that has the same colour as the top-left pixel becomes transparent, which
        ' lets ground chips show through upper chips.
        imgTrans.MakeTransparent(imgTrans.GetPixel(0, 0))
        statusLabel.Text = "Ready."
        fixScrollBarSize()
        Loadキャラデータ()
    End Sub

    ''' <summary>
    ''' Paints the map back to front: the ground layer, then the upper layer, then the tint and
    ''' labels of the active mode, and characters last. Each loop uses the scroll values as the view
    ''' origin and skips cells that lie wholly outside the window.
    ''' </summary>
    Private Sub picMapWindow_Paint(sender As Object, e As PaintEventArgs) Handles picMapWindow.Paint
        Dim x As Integer
        Dim y As Integer
        Dim dw As Integer = CHIP_SIZE * fMapScale
        Dim dh As Integer = CHIP_SIZE * fMapScale
        For v1 = 0 To iMapDatY - 1
            For v2 = 0 To iMapDatX - 1
                x = v2 * dw - picMapWinScroll_H.Value
                y = v1 * dh - picMapWinScroll_V.Value
                ' A cell is skipped when it ends left of or above the window, or starts right of
                ' or below it. For example, at dw 32 and horizontal scroll 100, column 2 has x =
                ' -36 and x + dw = -4 and is skipped, while column 3 at x = -4 is drawn.
                If (((x + dw) < 0) Or (x > picMapWindow.Width Or (y + dh) < 0)) Or (y > picMapWindow.Height) Then Continue For
                ' The source rectangle is the chip's cell in the chip set: column and row times
                ' CHIP_SIZE * fBaseScale. For example, chip (3,2) with fBaseScale 4 starts at
                ' (192, 128).
                Dim srcRect = New Rectangle(iMatDat(v2, v1).X * CHIP_SIZE * fBaseScale, iMatDat(v2, v1).Y * CHIP_SIZE * fBaseScale, CHIP_SIZE * fBaseScale - 1, CHIP_SIZE * fBaseScale - 1)
                Dim dscRect = New Rectangle(x, y, dw, dh)
                e.Graphics.DrawImage(imgTemp(iChipID), dscRect, srcRect, GraphicsUnit.Pixel)
            Next
        Next
        ' The tint goes over the ground layer before the upper chips are drawn, so in upper-layer
        ' mode the upper chips stay bright above a dimmed ground.
        If iLayerMode = 1 Then
            Dim brsh As New SolidBrush(Color.FromArgb(100, 200, 50, 100))
            e.Graphics.FillRectangle(brsh, 0, 0, picMapWindow.Width, picMapWindow.Height)
            brsh.Dispose()
            For v1 = 0 To iMapDatY - 1
                For v2 = 0 To iMapDatX - 1
                    x = v2 * dw - picMapWinScroll_H.Value
                    y = v1 * dh - picMapWinScroll_V.Value
                    If (((x + dw) < 0) Or (x > picMapWindow.Width Or (y + dh) < 0)) Or (y > picMapWindow.Height) Then Continue For
                    ' Because (0,0) means empty, chip (0,0) of the set cannot appear in the upper
                    ' layer.
                    If (iMatDat_U(v2, v1).X <> 0) Or (iMatDat_U(v2, v1).Y <> 0) Then
                        Dim srcRect = New Rectangle(iMatDat_U(v2, v1).X * CHIP_SIZE * fBaseScale, iMatDat_U(v2, v1).Y * CHIP_SIZE * fBaseScale, CHIP_SIZE * fBaseScale - 1, CHIP_SIZE * fBaseScale - 1)
                        Dim dscRect = New Rectangle(x, y, dw, dh)
                        e.Graphics.DrawImage(imgTrans, dscRect, srcRect, GraphicsUnit.Pixel)
                    End If
                Next
            Next
        Else
            ' An identity matrix with Matrix33 = 0.5 halves each pixel's alpha, so outside
            ' upper-layer mode the upper chips are drawn half transparent.
            Dim cm As New ColorMatrix
            cm.Matrix00 = 1.0
            cm.Matrix11 = 1.0
            cm.Matrix22 = 1.0
            cm.Matrix33 = 0.5
            cm.Matrix44 = 1.0
            Dim ia As New ImageAttributes
            ia.SetColorMatrix(cm)
            For v1 = 0 To iMapDatY - 1
                For v2 = 0 To iMapDatX - 1
                    x = v2 * dw - picMapWinScroll_H.Value
                    y = v1 * dh - picMapWinScroll_V.Value
                    If (((x + dw) < 0) Or (x > picMapWindow.Width Or (y + dh) < 0)) Or (y > picMapWindow.Height) Then Continue For
                    If (iMatDat_U(v2, v1).X <> 0) Or (iMatDat_U(v2, v1).Y <> 0) Then
                        Dim srcRect = New Rectangle(iMatDat_U(v2, v1).X * CHIP_SIZE * fBaseScale, iMatDat_U(v2, v1).Y * CHIP_SIZE * fBaseScale, CHIP_SIZE * fBaseScale - 1, CHIP_SIZE * fBaseScale - 1)
                        Dim dscRect = New Rectangle(x, y, dw, dh)
                        ' This DrawImage overload takes the source as separate coordinates rather
                        ' than a Rectangle, because it also accepts the ImageAttributes.
                        e.Graphics.DrawImage(imgTrans, dscRect, srcRect.Left, srcRect.Top, srcRect.Right - srcRect.Left, srcRect.Bottom - srcRect.Top, GraphicsUnit.Pixel, ia)
                    End If
                Next
            Next
            ia.Dispose()
        End If
        ' In event mode the tint covers both chip layers. Each nonzero event ID is then written as
        ' text at its cell's top-left, in a font that scales with the map, for example 20 points
        ' at scale 2.
        If iLayerMode = 2 Then
            Dim brsh As New SolidBrush(Color.FromArgb(100, 200, 50, 100))
            e.Graphics.FillRectangle(brsh, 0, 0, picMapWindow.Width, picMapWindow.Height)
            brsh.Dispose()
            Dim fnt = New Font("MS UI Gothic", 10 * fMapScale)
            For v1 = 0 To iMapDatY - 1
                For v2 = 0 To iMapDatX - 1
                    If iEvID(v2, v1) <> 0 Then
                        e.Graphics.DrawString(iEvID(v2, v1), fnt, Brushes.White, v2 * dw - picMapWinScroll_H.Value, v1 * dh - picMapWinScroll_V.Value)
                    End If
                Next
            Next
            fnt.Dispose()
        End If
        ' In character mode the tint dims all chip layers, so the characters drawn next stand out
        ' at full strength.
        If iLayerMode = 3 Then
            Dim brsh As New SolidBrush(Color.FromArgb(100, 200, 50, 100))
            e.Graphics.FillRectangle(brsh, 0, 0, picMapWindow.Width, picMapWindow.Height)
            brsh.Dispose()
        End If
        'エネミー表示
        Dim varListIndex As Integer
        dw = CHIP_SIZE * fMapScale
        dh = CHIP_SIZE * fMapScale
        ' Characters are drawn in every layer mode, above everything else.
        Dim varFont = New Font("MS UI Gothic", 10 * fMapScale)
        For v1 = 0 To iMapDatY - 1
            For v2 = 0 To iMapDatX - 1
                ' Map character IDs are 1-based, and 0 means no character. An ID past the character
                ' list, as in a map saved before a character's image was removed, is not drawn.
                If (iマップキャラID(v2, v1) <> 0) And (iマップキャラID(v2, v1) <= 最大キャラ数) Then
                    varListIndex = iマップキャラID(v2, v1) - 1
                    x = v2 * dw - picMapWinScroll_H.Value
                    y = v1 * dh - picMapWinScroll_V.Value
                    If (x + dw < 0 Or x > picMapWindow.Width Or y + dh < 0) Or (y > picMapWindow.Height) Then Continue For
                    ' The glyph is drawn first, so the character image drawn next covers it
                    ' wherever that image is opaque.
                    e.Graphics.DrawString("💩", varFont, Brushes.White, v2 * dw - picMapWinScroll_H.Value, v1 * dh - picMapWinScroll_V.Value)
                    ' The whole character image, of size サイズ, is shrunk or stretched to fill one
                    ' map cell.
                    Dim srcRect = New Rectangle(0, 0, キャラ画像ステータス(varListIndex).サイズ.X - 1, キャラ画像ステータス(varListIndex).サイズ.Y - 1)
                    Dim dscRect = New Rectangle(x, y, dw, dh)
                    e.Graphics.DrawImage(キャラ画像ステータス(varListIndex).画像, dscRect, srcRect, GraphicsUnit.Pixel)
                End If
            Next
        Next
        varFont.Dispose()
    End Sub

    ''' <summary>
    ''' A press selects a single chip: the anchor and both corners start on the same palette cell.
    ''' </summary>
    Private Sub picChipWindow_MouseDown(sender As Object, e As MouseEventArgs) Handles picChipWindow.MouseDown
        picChipWinTapping = True
        picChipWin_Sel()
        pntMousePosFirst.X = selChip.X
        pntMousePosFirst.Y = selChip.Y
        pntChipAnchor = pntMousePosFirst
    End Sub

    Private Sub picChipWindow_MouseMove(sender As Object, e As MouseEventArgs) Handles picChipWindow.MouseMove
        If picChipWinTapping = True Then
            picChipWin_Sel()
            pntMousePosFirst = pntChipAnchor
            Dim iTmp As Integer
            ' Keeps pntMousePosFirst as the top-left and selChip as the bottom-right of the
            ' selection, whatever direction the drag goes. The paint and write code rely on this
            ' and take the size as selChip - pntMousePosFirst. Each move starts again from the
            ' cell of mouse-down, so a swap in an earlier move does not move that corner.
            If pntMousePosFirst.X > selChip.X Then
                iTmp = pntMousePosFirst.X
                pntMousePosFirst.X = selChip.X
                selChip.X = iTmp
            End If
            If pntMousePosFirst.Y > selChip.Y Then
                iTmp = pntMousePosFirst.Y
                pntMousePosFirst.Y = selChip.Y
                selChip.Y = iTmp
            End If
        End If
    End Sub

    Private Sub picChipWindow_MouseUp(sender As Object, e As MouseEventArgs) Handles picChipWindow.MouseUp
        picChipWinTapping = False
    End Sub

    Private Sub picChipWindow_MouseLeave(sender As Object, e As EventArgs) Handles picChipWindow.MouseLeave
        picChipWinTapping = False
    End Sub

    ''' <summary>
    ''' Turns the pointer into a chip position in the chip set. The point is clamped to the palette
    ''' area of four 32-pixel columns and four 512-pixel strips. Each full strip below the first
    ''' then moves it 128 pixels, or four chip columns, to the right, undoing the stacking done in
    ''' picChipWindow_Paint.
    ''' </summary>
    Private Sub picChipWin_Sel()
        Dim Position1 As Point = picChipWindow.PointToClient(Cursor.Position)
        Dim iTmpX As Integer = Position1.X
        ' Adding the scroll offset measures y from the top of the whole palette, not from the
        ' visible part.
        Dim iTmpY As Integer = Position1.Y + picChipWinScroll.Value
        If iTmpX < 0 Then
            iTmpX = 0
        Else
            If iTmpX > (16 * 2 * 2 + 16 * 2 * 2 - 16) Then
                iTmpX = (16 * 2 * 2 + 16 * 2 * 2 - 16)
            End If
        End If
        If iTmpY < 0 Then
            iTmpY = 0
        Else
            If iTmpY > (16 * 16 * 2 * 4) Then
                iTmpY = (16 * 16 * 2 * 4)
            End If
        End If
        ' For example, y = 600 becomes y = 88, and x is raised by 128.
        Do While iTmpY > (16 * 16 * 2)
            iTmpY -= (16 * 16 * 2)
            iTmpX += (16 * 2 * 4)
        Loop
        ' Subtracting 16 before dividing makes the Integer rounding act as rounding down of x /
        ' 32. For example, x = 168 gives (168 - 16) / 32 = 4.75, which becomes 5, and y = 88 gives
        ' 2.25, which becomes 2, so the chip is (5,2). An exact half rounds to the even number, so
        ' x = 96 gives 2.5 and column 2.
        selChip.X = ((iTmpX - 16) / (16 * 2))
        selChip.Y = ((iTmpY - 16) / (16 * 2))
        picChipWindow.Invalidate()
    End Sub

    ''' <summary>
    ''' The width and height passed are the extra columns and rows beyond the first, because
    ''' picMapWin_Write loops from 0 to them inclusive. A single selected chip passes 0 and 0.
    ''' </summary>
    Private Sub picMapWindow_MouseDown(sender As Object, e As MouseEventArgs) Handles picMapWindow.MouseDown
        picMapWinTapping = True
        picMapWin_Sel()
        pntMousePosPrev.X = selMap.X
        pntMousePosPrev.Y = selMap.Y
        ' Pen and rectangle modes both write the block once at the pressed cell, so a click
        ' without a move still paints.
        If (iFillMode = 1 Or iFillMode = 2) Then
            picMapWin_Write(selMap.X, selMap.Y, selChip.X - pntMousePosFirst.X, selChip.Y - pntMousePosFirst.Y, pntMousePosFirst)
            picMapWindow.Invalidate()
        ElseIf (iFillMode = 3) Then
            ' Flood fill replaces the region of ground cells equal to the pressed cell's chip with
            ' the selection's top-left chip, whatever the layer mode.
            Dim selMapChip As Point
            selMapChip.X = iMatDat(selMap.X, selMap.Y).X
            selMapChip.Y = iMatDat(selMap.X, selMap.Y).Y
            picMapWin_Fill(selMap.X, selMap.Y, pntMousePosFirst, selMapChip)
            picMapWindow.Invalidate()
        End If
    End Sub

    Private Sub picMapWindow_MouseMove(sender As Object, e As MouseEventArgs) Handles picMapWindow.MouseMove
        If picMapWinTapping = True Then
            Dim iLoop As Integer
            Dim iLoopMax As Integer = 256
            picMapWin_Sel()
            ' Steps along the line from the previous cell to the current one in 256 equal parts,
            ' so a fast drag leaves no gaps. odx and ody skip steps that round to the cell just
            ' written. For example, from (2,3) to (6,3), fx is 4/256 and step 64 gives column 3.
            Dim fx As Single = CSng(selMap.X - pntMousePosPrev.X) / iLoopMax
            Dim fy As Single = CSng(selMap.Y - pntMousePosPrev.Y) / iLoopMax
            Dim ix, iy As Integer
            Dim odx As Integer = -999
            Dim ody As Integer = -999
            If (iFillMode = 1) Then
                ' The loop runs one step past iLoopMax. For moves within a map-sized span, that
                ' extra step still rounds to the end cell.
                For iLoop = 0 To iLoopMax + 1
                    ix = (pntMousePosPrev.X + fx * iLoop)
                    iy = (pntMousePosPrev.Y + fy * iLoop)
                    If ix <> odx Or iy <> ody Then
                        picMapWin_Write(ix, iy, selChip.X - pntMousePosFirst.X, selChip.Y - pntMousePosFirst.Y, pntMousePosFirst)
                    End If
                    odx = ix
                    ody = iy
                Next
                picMapWindow.Invalidate()
                ' The next move continues the stroke from this cell.
                pntMousePosPrev.X = selMap.X
                pntMousePosPrev.Y = selMap.Y
            ElseIf (iFillMode = 2) Then
                ' Rectangle mode never moves pntMousePosPrev after the press, so each move
                ' rewrites the rectangle from the press cell to the current cell. When the current
                ' cell is left of or above the press cell, the rectangle starts there and the
                ' difference is negated. For example, press (5,5) and current (2,7) give x from 2
                ' to 5 and y from 5 to 7.
                Dim difX As Integer = selMap.X - pntMousePosPrev.X
                Dim difY As Integer = selMap.Y - pntMousePosPrev.Y
                Dim iLoopX As Integer
                Dim iLoopY As Integer
                Dim wx As Integer = pntMousePosPrev.X
                Dim wy As Integer = pntMousePosPrev.Y
                If difX < 1 Then
                    wx = selMap.X
                    difX = 0 - difX
                End If
                If difY < 1 Then
                    wy = selMap.Y
                    difY = 0 - difY
                End If
                ' The whole block is written at each cell in turn, each write covering the earlier
                ' ones. Every cell of the rectangle therefore ends with the block's top-left chip,
                ' and the rest of the block lands in the columns and rows just past its right and
                ' bottom edges.
                For iLoopY = 0 To difY
                    For iLoopX = 0 To difX
                        picMapWin_Write(wx + iLoopX, wy + iLoopY, selChip.X - pntMousePosFirst.X, selChip.Y - pntMousePosFirst.Y, pntMousePosFirst)
                    Next
                Next
                picMapWindow.Invalidate()
            End If
        End If
        ' Shows selMap, which is refreshed only while a button is held, so with no button it keeps
        ' the cell of the last drag.
        statusLabel.Text = selMap.X & "," & selMap.Y
    End Sub

    ''' <summary>
    ''' Each release stores a snapshot, including in fill mode 0 where nothing was written.
    ''' </summary>
    Private Sub picMapWindow_MouseUp(sender As Object, e As MouseEventArgs) Handles picMapWindow.MouseUp
        picMapWinTapping = False
        write_iMatDatBuff()
    End Sub

    Private Sub picMapWindow_MouseLeave(sender As Object, e As EventArgs) Handles picMapWindow.MouseLeave
        picMapWinTapping = False
    End Sub
    ''' <summary>
    ''' Turns the pointer into a map cell. Half a cell is subtracted before dividing so that the
    ''' Integer rounding acts as rounding down. For example, with 32-pixel cells, pixel 40 gives (40
    ''' - 16) / 32 = 0.75, which becomes cell 1. The result is clamped into the map.
    ''' </summary>
    Private Sub picMapWin_Sel()
        Dim Position1 As Point = picMapWindow.PointToClient(Cursor.Position)
        Dim iTmpX As Integer = Position1.X + picMapWinScroll_H.Value - CHIP_SIZE * fMapScale / 2
        Dim iTmpY As Integer = Position1.Y + picMapWinScroll_V.Value - CHIP_SIZE * fMapScale / 2
        selMap.X = (iTmpX / (CHIP_SIZE * fMapScale))
        selMap.Y = (iTmpY / (CHIP_SIZE * fMapScale))
        If selMap.X < 0 Then
            selMap.X = 0
        Else
            If selMap.X > (iMapDatX - 1) Then
                selMap.X = (iMapDatX - 1)
            End If
        End If
        If selMap.Y < 0 Then
            selMap.Y = 0
        Else
            If selMap.Y > (iMapDatY - 1) Then
                selMap.Y = (iMapDatY - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the selected block with its top-left at (wx, wy). In layers 0 and 1, each cell gets
    ''' the chip offset by its place in the block, so the block keeps its shape. For example, chips
    ''' (2,3) to (3,4) written at (10,0) put (2,3) in (10,0), (3,3) in (11,0), (2,4) in (10,1) and
    ''' (3,4) in (11,1).
    ''' </summary>
    Private Sub picMapWin_Write(wx As Integer, wy As Integer, width As Integer, height As Integer, chip As Point)
        ' The start cell is clamped into the map, so a stroke that rounds past an edge writes on
        ' the edge cell.
        If wx < 0 Then
            wx = 0
        Else
            If wx > iMapDatX - 1 Then
                wx = iMapDatX - 1
            End If
        End If
        If wy < 0 Then
            wy = 0
        Else
            If wy > iMapDatY - 1 Then
                wy = iMapDatY - 1
            End If
        End If
        Dim iLoopX As Integer
        Dim iLoopY As Integer
        For iLoopY = 0 To height
            For iLoopX = 0 To width
                Dim iTmpX As Integer = wx + iLoopX
                Dim iTmpY As Integer = wy + iLoopY
                ' Exit For leaves only the inner loop. A column past the right edge ends that row,
                ' and rows below the map write nothing.
                If iTmpX >= iMapDatX Or iTmpY >= iMapDatY Then
                    Exit For
                End If
                Select Case iLayerMode
                    Case 0
                        iMatDat(iTmpX, iTmpY).X = chip.X + iLoopX
                        iMatDat(iTmpX, iTmpY).Y = chip.Y + iLoopY
                    Case 1
                        iMatDat_U(iTmpX, iTmpY).X = chip.X + iLoopX
                        iMatDat_U(iTmpX, iTmpY).Y = chip.Y + iLoopY
                    Case 2
                        ' Every cell of the block receives the same ID. Text that is not an
                        ' integer leaves the cell unchanged.
                        Dim iEv As Integer
                        If Integer.TryParse(txtEvID.Text, iEv) Then iEvID(iTmpX, iTmpY) = iEv
                    Case 3
                        ' In character mode the palette shows four slots per row with slot 0 left
                        ' empty, so ID 0 clears the cell and ID n refers to character n-1.
                        ' Example: palette cell (0,1) gives ID 4, which is character index 3.
                        ' A cell past the last character holds none and writes nothing.
                        If (chip.X Mod 4) + (chip.Y * 4) <= 最大キャラ数 Then
                            iマップキャラID(iTmpX, iTmpY) = (chip.X Mod 4) + (chip.Y * 4)
                        End If
                End Select
            Next
        Next
    End Sub

    ''' <summary>
    ''' Four-way flood fill on the ground layer only, whatever the layer mode. It stops at cells
    ''' that differ from prevCol. The check against col stops an endless fill when both colours
    ''' are the same. The cells still to visit wait on a stack of their own instead of the call
    ''' stack, so a large region cannot overflow it.
    ''' </summary>
    Private Sub picMapWin_Fill(x As Integer, y As Integer, col As Point, prevCol As Point)
        Dim stack As New Stack(Of Point)
        stack.Push(New Point(x, y))
        Do While stack.Count > 0
            Dim cell As Point = stack.Pop()
            x = cell.X
            y = cell.Y
            If x < 0 Or y < 0 Or x >= iMapDatX Or y >= iMapDatY Then
                Continue Do
            End If
            If iMatDat(x, y) <> prevCol Then
                Continue Do
            End If
            If iMatDat(x, y) = col Then
                Continue Do
            End If
            ' Writing col before pushing the neighbours makes any cell reached again fail the
            ' prevCol test, so each cell is filled once. Both comparisons test X and Y of the chip
            ' together.
            iMatDat(x, y) = col
            ' Pushed in reverse, so the cells are visited in the order of the former recursion.
            stack.Push(New Point(x + 1, y))
            stack.Push(New Point(x, y - 1))
            stack.Push(New Point(x - 1, y))
            stack.Push(New Point(x, y + 1))
        Loop
    End Sub

    Private Sub picMapWinScroll_V_Scroll(sender As Object, e As ScrollEventArgs) Handles picMapWinScroll_V.Scroll
        picMapWindow.Invalidate()
    End Sub

    ''' <summary>
    ''' Works like the palette wheel, but moves the map's vertical scroll bar.
    ''' </summary>
    Private Sub picMapWindow_MouseWheel(sender As Object, e As MouseEventArgs) Handles picMapWindow.MouseWheel
        Dim iTemp As Integer = picMapWinScroll_V.Value - e.Delta
        If iTemp < 0 Then
            iTemp = 0
        Else
            If iTemp > picMapWinScroll_V.Maximum Then
                iTemp = picMapWinScroll_V.Maximum
            End If
        End If
        picMapWinScroll_V.Value = iTemp
        picMapWindow.Invalidate()
    End Sub

    Private Sub picMapWinScroll_H_Scroll(sender As Object, e As ScrollEventArgs) Handles picMapWinScroll_H.Scroll
        picMapWindow.Invalidate()
        ' Shows the horizontal scroll value in the status bar.
        statusLabel.Text = picMapWinScroll_H.Value
    End Sub

    ''' <summary>
    ''' In mode 0, map clicks have no effect. The status bar shows the vertical scroll value.
    ''' </summary>
    Private Sub btnFillMode0_Click(sender As Object, e As EventArgs) Handles btnFillMode0.Click
        iFillMode = 0
        lblFillMode.Left = btnFillMode0.Left
        statusLabel.Text = picMapWinScroll_V.Value
    End Sub

    Private Sub btnFillMode1_Click(sender As Object, e As EventArgs) Handles btnFillMode1.Click
        iFillMode = 1
        lblFillMode.Left = btnFillMode1.Left
    End Sub
    Private Sub btnFillMode2_Click(sender As Object, e As EventArgs) Handles btnFillMode2.Click
        iFillMode = 2
        lblFillMode.Left = btnFillMode2.Left
    End Sub
    ''' <summary>
    ''' Sets the mode and moves the marker, then shows a message box every time flood fill is
    ''' picked.
    ''' </summary>
    Private Sub btnFillMode3_Click(sender As Object, e As EventArgs) Handles btnFillMode3.Click
        iFillMode = 3
        lblFillMode.Left = btnFillMode3.Left
        MsgBox("この機能は開発中のものだからヨロシク！" & vbCrLf & "もし使う場合、念のためデータを保存してください。")
    End Sub

    ''' <summary>
    ''' Layer buttons also repaint the palette, which shows characters only in mode 3.
    ''' </summary>
    Private Sub btnLayerMode0_Click(sender As Object, e As EventArgs) Handles btnLayerMode0.Click
        iLayerMode = 0
        lblLayerMode.Left = btnLayerMode0.Left
        picMapWindow.Invalidate()
        picChipWindow.Invalidate()
    End Sub

    Private Sub btnLayerMode1_Click(sender As Object, e As EventArgs) Handles btnLayerMode1.Click
        iLayerMode = 1
        lblLayerMode.Left = btnLayerMode1.Left
        picMapWindow.Invalidate()
        picChipWindow.Invalidate()
    End Sub
    ''' <summary>
    ''' This button repaints only the map.
    ''' </summary>
    Private Sub btnLayerMode2_Click(sender As Object, e As EventArgs) Handles btnLayerMode2.Click
        iLayerMode = 2
        lblLayerMode.Left = btnLayerMode2.Left
        picMapWindow.Invalidate()
    End Sub
    Private Sub btnLayerMode3_Click(sender As Object, e As EventArgs) Handles btnLayerMode3.Click
        iLayerMode = 3
        lblLayerMode.Left = btnLayerMode3.Left
        picMapWindow.Invalidate()
        picChipWindow.Invalidate()
    End Sub

    ''' <summary>
    ''' Stores all four layers in the next ring slot, overwriting what it held. After an undo, this
    ''' replaces the state that redo would have restored. With 100 slots, slot 99 is followed by
    ''' slot 0.
    ''' </summary>
    Private Sub write_iMatDatBuff()
        iCurrentRetryBuff += 1
        If iCurrentRetryBuff >= iRetryBuffMax Then
            iCurrentRetryBuff = 0
        End If
        For v1 = 0 To iMapDatY - 1
            For v2 = 0 To iMapDatX - 1
                iMatDatBuff(iCurrentRetryBuff, v2, v1) = iMatDat(v2, v1)
                iMatDat_UBuff(iCurrentRetryBuff, v2, v1) = iMatDat_U(v2, v1)
                iEvIDBuff(iCurrentRetryBuff, v2, v1) = iEvID(v2, v1)
                iマップキャラIDBuff(iCurrentRetryBuff, v2, v1) = iマップキャラID(v2, v1)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Moves iDirection slots through the ring and copies that snapshot back into all four layers.
    ''' The callers pass -1 or 1: from slot 0, -1 gives iRetryBuffMax - 1 = 99, and from 99, +1
    ''' wraps to 0. No count of filled slots is kept, so stepping back past the oldest snapshot
    ''' reaches slots still as fixBuffSize left them, with every cell zero.
    ''' </summary>
    Private Sub Read_iMatDatBuff(iDirection As Integer)
        iCurrentRetryBuff += iDirection
        If iCurrentRetryBuff < 0 Then
            iCurrentRetryBuff = iRetryBuffMax + iDirection
        Else
            If iCurrentRetryBuff >= iRetryBuffMax Then
                iCurrentRetryBuff = 0
            End If
        End If
        For v1 = 0 To iMapDatY - 1
            For v2 = 0 To iMapDatX - 1
                iMatDat(v2, v1) = iMatDatBuff(iCurrentRetryBuff, v2, v1)
                iMatDat_U(v2, v1) = iMatDat_UBuff(iCurrentRetryBuff, v2, v1)
                iEvID(v2, v1) = iEvIDBuff(iCurrentRetryBuff, v2, v1)
                iマップキャラID(v2, v1) = iマップキャラIDBuff(iCurrentRetryBuff, v2, v1)
            Next
        Next
        picMapWindow.Invalidate()
        statusLabel.Text = "元戻し完了。iCurrentRetryBuff=" & iCurrentRetryBuff
    End Sub
    Private Sub 元に戻すToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 元に戻すToolStripMenuItem.Click
        Read_iMatDatBuff(-1)
    End Sub

    Private Sub やりなおしToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles やりなおしToolStripMenuItem.Click
        Read_iMatDatBuff(1)
    End Sub

    ''' <summary>
    ''' Each save writes four files: the map text at sCurrentFile, the PNG at sCurrentFile plus
    ''' ".png", and the character list and JavaScript under chara/. The chara/ paths are relative to
    ''' the working directory, not to the map.
    ''' </summary>
    Private Sub saveFiles()
        saveMapData()
        saveMapData_BMP()
        Saveキャラデータ()
        Saveキャラデータ用JSソースファイル()
        statusLabel.Text = "ファイルを保存しました。" & sCurrentFile & " " & Date.Now
    End Sub
    Private Sub 上書き保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 上書き保存ToolStripMenuItem.Click
        saveFiles()
    End Sub

    ''' <summary>
    ''' Writes one value per line: chip set, width, height, then the ground layer as X and Y per
    ''' cell, the upper layer the same way, then one event ID and one character ID per cell. Each
    ''' layer goes row by row. A 32 by 32 map takes 3 + 32 * 32 * 6 = 6147 lines, and LoadMapData
    ''' reads them back in this order.
    ''' </summary>
    Private Sub saveMapData()
        Dim sw As New System.IO.StreamWriter(sCurrentFile, False, System.Text.Encoding.GetEncoding("UTF-8"))
        'fix (x,y)
        sw.Write(iChipID & vbCrLf)
        sw.Write(iMapDatX & vbCrLf)
        sw.Write(iMapDatY & vbCrLf)
        For v2 = 0 To iMapDatY - 1
            For v1 = 0 To iMapDatX - 1
                sw.Write(iMatDat(v1, v2).X & vbCrLf & iMatDat(v1, v2).Y & vbCrLf)
            Next v1
        Next v2
        For v2 = 0 To iMapDatY - 1
            For v1 = 0 To iMapDatX - 1
                sw.Write(iMatDat_U(v1, v2).X & vbCrLf & iMatDat_U(v1, v2).Y & vbCrLf)
            Next v1
        Next v2
        For v2 = 0 To iMapDatY - 1
            For v1 = 0 To iMapDatX - 1
                sw.Write(iEvID(v1, v2) & vbCrLf)
            Next v1
        Next v2
        For v2 = 0 To iMapDatY - 1
            For v1 = 0 To iMapDatX - 1
                sw.Write(iマップキャラID(v1, v2) & vbCrLf)
            Next v1
        Next v2
        sw.Close()
    End Sub

    ''' <summary>
    ''' Packs the map into a PNG iMapDatX wide and 2 * iMapDatY + 1 high. The top half has one pixel
    ''' per cell: red is the event ID, green the upper chip and blue the ground chip. Each chip is
    ''' packed as Y * 16 + X, so (3,2) gives 35. Color.FromArgb throws for a component outside 0 to
    ''' 255, so these values must stay in that range.
    ''' </summary>
    Private Sub saveMapData_BMP()
        Dim varTmp As Integer
        Dim sampleImg As New Bitmap(iMapDatX, iMapDatY * 2 + 1)
        For v2 = 0 To iMapDatY - 1
            For v1 = 0 To iMapDatX - 1
                Dim newC As Color = Color.FromArgb(iEvID(v1, v2), (iMatDat_U(v1, v2).Y * CHIPDATMAX_X + iMatDat_U(v1, v2).X), (iMatDat(v1, v2).Y * CHIPDATMAX_X + iMatDat(v1, v2).X))
                sampleImg.SetPixel(v1, v2, newC)
            Next v1
        Next v2
        ' The second half holds the character IDs, with bits from 16 up in green and the low 16
        ' bits in blue. Because blue cannot exceed 255, only IDs up to 255 fit.
        For v2 = iMapDatY To iMapDatY * 2 - 1
            For v1 = 0 To iMapDatX - 1
                varTmp = iマップキャラID(v1, v2 - iMapDatY)
                Dim newC As Color = Color.FromArgb(0, varTmp >> &H10, varTmp And &HFFFF)
                sampleImg.SetPixel(v1, v2, newC)
            Next v1
        Next v2
        ' The single pixel below both halves carries the chip set number in red.
        sampleImg.SetPixel(0, iMapDatY * 2, Color.FromArgb(iChipID, 0, 0))
        ' The PNG name is the map name with ".png" appended, so "map/default.txt" gives
        ' "map/default.txt.png".
        sampleImg.Save(sCurrentFile & ".png", System.Drawing.Imaging.ImageFormat.Png)
        sampleImg.Dispose()

    End Sub

    ''' <summary>
    ''' Writes the count, then 19 lines per character: its 1-based number, then the fields in
    ''' structure order, with サイズ and cxcy taking two lines each and 画像 left out. Booleans come out
    ''' as True or False, which Boolean.Parse in Loadキャラデータ reads back.
    ''' </summary>
    Private Sub Saveキャラデータ()
        Dim sw As New System.IO.StreamWriter("chara/キャラのデータ.txt", False, System.Text.Encoding.GetEncoding("UTF-8"))
        'fix (x,y)
        sw.Write(最大キャラ数 & vbCrLf)
        For v1 = 0 To 最大キャラ数 - 1
            sw.Write((v1 + 1) & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).GDI_ID & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).Path & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).サイズ.X & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).サイズ.Y & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).cxcy.X & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).cxcy.Y & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).iHitOffsetW & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).iHitOffsetH & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).AI & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).MHP & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).iEnemDeadAmin & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).bEnemy & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).bLandingAble & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).bNoGravity & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).bThroughWall & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).bHitableOnlyMap & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).throughOK & vbCrLf)
            sw.Write(キャラ画像ステータス(v1).bRideOK & vbCrLf)
        Next v1
        sw.Close()

    End Sub
    ''' <summary>
    ''' Turns a Boolean into a JavaScript literal. Without an As clause the function returns Object,
    ''' which the string concatenation converts.
    ''' </summary>
    Function jsのBOOLEANに変換(bool As Boolean)
        If bool = False Then
            Return "false"
        End If
        Return "true"
    End Function
    ''' <summary>
    ''' Builds chara/src/loadCharaST.js from header.txt, then a switch on ID with one case per
    ''' character, then footer.txt. The cases are numbered from 1, like the map's character IDs. The
    ''' generated lines use ID, NUM, x and y, none of which is declared by the lines written here.
    ''' </summary>
    Private Sub Saveキャラデータ用JSソースファイル()
        Dim sSrcTmp1 As String

        ' Reads the file line by line and rejoins the lines with CRLF, so the text keeps its line
        ' breaks. An empty file gives Nothing, which concatenates as an empty string.
        Dim sr As New System.IO.StreamReader("chara/src/header.txt", System.Text.Encoding.GetEncoding("UTF-8"))
        sSrcTmp1 = sr.ReadLine
        Do While Not sr.EndOfStream
            sSrcTmp1 &= vbCrLf & sr.ReadLine
        Loop
        sr.Close()
        Dim sSrcTmp2 As String
        sr = New System.IO.StreamReader("chara/src/footer.txt", System.Text.Encoding.GetEncoding("UTF-8"))
        sSrcTmp2 = sr.ReadLine
        Do While Not sr.EndOfStream
            sSrcTmp2 &= vbCrLf & sr.ReadLine
        Loop
        sr.Close()
        Dim sw As New System.IO.StreamWriter("chara/src/loadCharaST.js", False, System.Text.Encoding.GetEncoding("UTF-8"))
        sw.Write(sSrcTmp1 & vbCrLf)
        sw.Write(vbTab & "switch(ID){" & vbCrLf)
        Dim sTab2 As String = vbTab & vbTab
        Dim sTab3 As String = sTab2 & vbTab
        For v1 = 0 To 最大キャラ数 - 1
            ' The image path follows the case label as a JavaScript line comment.
            sw.Write(sTab2 & "case " & (v1 + 1) & "://" & キャラ画像ステータス(v1).Path & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].putForFld(" & キャラ画像ステータス(v1).GDI_ID & ",x,y,0,0);" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].w = " & キャラ画像ステータス(v1).サイズ.X & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].h = " & キャラ画像ステータス(v1).サイズ.Y & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].iHitOffsetW = " & キャラ画像ステータス(v1).iHitOffsetW & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].iHitOffsetH = " & キャラ画像ステータス(v1).iHitOffsetH & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].AI.setAI(NUM," & キャラ画像ステータス(v1).AI & ");" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].MHP = " & キャラ画像ステータス(v1).MHP & "; NBtl.chara[NUM].HP=NBtl.chara[NUM].MHP;" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].cx = " & キャラ画像ステータス(v1).cxcy.X & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].cy = " & キャラ画像ステータス(v1).cxcy.Y & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].iEnemDeadAmin = " & キャラ画像ステータス(v1).iEnemDeadAmin & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].bEnemy = " & jsのBOOLEANに変換(キャラ画像ステータス(v1).bEnemy) & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].bLandingAble = " & jsのBOOLEANに変換(キャラ画像ステータス(v1).bLandingAble) & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].bNoGravity = " & jsのBOOLEANに変換(キャラ画像ステータス(v1).bNoGravity) & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].bThroughWall = " & jsのBOOLEANに変換(キャラ画像ステータス(v1).bThroughWall) & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].bHitableOnlyMap = " & jsのBOOLEANに変換(キャラ画像ステータス(v1).bHitableOnlyMap) & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].throughOK = " & jsのBOOLEANに変換(キャラ画像ステータス(v1).throughOK) & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].bHitableOnlyMap = " & jsのBOOLEANに変換(キャラ画像ステータス(v1).bHitableOnlyMap) & ";" & vbCrLf)
            sw.Write(sTab3 & "pMode.chara[NUM].bRideOK = " & jsのBOOLEANに変換(キャラ画像ステータス(v1).bRideOK) & ";" & vbCrLf)
            sw.Write(sTab2 & "break;" & vbCrLf)
        Next v1
        sw.Write(sSrcTmp2 & vbCrLf)
        sw.Close()
    End Sub
    ''' <summary>
    ''' Writes one text file per chip set, one integer per line, row by row. This is the layout
    ''' LoadChipData reads.
    ''' </summary>
    Sub saveChipData()
        For v1 = 0 To iChipMax - 1
            Dim sw As New System.IO.StreamWriter(sCurrentChipDir & v1 & ".txt", False, System.Text.Encoding.GetEncoding("UTF-8"))
            For v3 = 0 To CHIPDATMAX_Y - 1
                For v2 = 0 To CHIPDATMAX_X - 1
                    sw.Write(iChipDat(v1, v2, v3) & vbCrLf)
                Next v2
            Next v3
            sw.Close()
        Next v1
    End Sub

    ''' <summary>
    ''' Writes each set's integers as a 16 by 16 PNG, with bits 8 to 15 in green and bits 0 to 7 in
    ''' blue. Each image is saved under the text file's name plus ".png".
    ''' </summary>
    Sub saveChipData_BMP()
        Dim sampleImg As Bitmap
        For v1 = 0 To iChipMax - 1
            sampleImg = New Bitmap(CHIPDATMAX_X, CHIPDATMAX_Y)
            For v3 = 0 To CHIPDATMAX_Y - 1
                For v2 = 0 To CHIPDATMAX_X - 1
                    Dim newC As Color = Color.FromArgb(0, ((iChipDat(v1, v2, v3) >> 8) And 255), (iChipDat(v1, v2, v3) And 255))
                    sampleImg.SetPixel(v2, v3, newC)
                Next v2
            Next v3
            sampleImg.Save(sCurrentChipDir & v1 & ".txt.png", System.Drawing.Imaging.ImageFormat.Png)
            sampleImg.Dispose()
        Next v1
    End Sub

    ''' <summary>
    ''' ReDim without Preserve replaces every layer and snapshot array with zeroed ones, clearing
    ''' both the map and the whole undo ring. Callers that keep cells copy them out first and write
    ''' them back afterwards.
    ''' </summary>
    Private Sub fixBuffSize()
        ReDim iMatDat(iMapDatX, iMapDatY)
        ReDim iMatDatBuff(iRetryBuffMax, iMapDatX, iMapDatY)
        ReDim iMatDat_U(iMapDatX, iMapDatY)
        ReDim iMatDat_UBuff(iRetryBuffMax, iMapDatX, iMapDatY)
        ReDim iEvID(iMapDatX, iMapDatY)
        ReDim iEvIDBuff(iRetryBuffMax, iMapDatX, iMapDatY)
        ReDim iマップキャラID(iMapDatX, iMapDatY)
        ReDim iマップキャラIDBuff(iRetryBuffMax, iMapDatX, iMapDatY)
        fixScrollBarSize()
    End Sub
    ''' <summary>
    ''' The range is the map's size in screen pixels plus a 16-pixel margin, less the window size.
    ''' For example, 32 cells of 32 pixels in a 600-pixel window give 1024 + 16 - 600 = 440.
    ''' </summary>
    Private Sub fixScrollBarSize()
        picMapWinScroll_H.Maximum = ((CHIP_SIZE * fMapScale) * iMapDatX) + 16 - picMapWindow.Width
        picMapWinScroll_H.Minimum = 0
        picMapWinScroll_V.Maximum = ((CHIP_SIZE * fMapScale) * iMapDatY) + 16 - picMapWindow.Height
        picMapWinScroll_V.Minimum = 0
    End Sub

    ''' <summary>
    ''' Reads the layout written by saveMapData. Cancelling the dialog changes nothing.
    ''' sCurrentChipDir returns to the default prefix, and the menu handler reloads the chip sets
    ''' after this call.
    ''' </summary>
    Private Sub LoadMapData()
        Dim sTemp As String
        statusLabel.Text = "ファイルを読み込み中・・・"

        Dim sr As System.IO.StreamReader
        Dim ofd = New OpenFileDialog()
        ofd.FileName = "default.txt"
        ofd.InitialDirectory = Environment.CurrentDirectory
        ofd.InitialDirectory &= "/map/"
        ofd.Filter = "テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
        ofd.FilterIndex = 1
        ofd.Title = "マップファイルを開く"
        ofd.RestoreDirectory = True
        If ofd.ShowDialog() = DialogResult.OK Then
            sCurrentFile = ofd.FileName
            sr = New System.IO.StreamReader(sCurrentFile, System.Text.Encoding.GetEncoding("UTF-8"))


            sTemp = sr.ReadLine
            iChipID = Integer.Parse(sTemp)
            sCurrentChipDir = "chip/chip"
            sTemp = sr.ReadLine
            iMapDatX = Integer.Parse(sTemp)
            sTemp = sr.ReadLine
            iMapDatY = Integer.Parse(sTemp)
            ' Sizes the arrays before any cell is read. This also clears the undo history, and the
            ' map as read becomes its first snapshot below.
            Call fixBuffSize()
            For v2 = 0 To iMapDatY - 1
                For v1 = 0 To iMapDatX - 1
                    sTemp = sr.ReadLine
                    iMatDat(v1, v2).X = Integer.Parse(sTemp)
                    sTemp = sr.ReadLine
                    iMatDat(v1, v2).Y = Integer.Parse(sTemp)
                Next v1
            Next v2
            For v2 = 0 To iMapDatY - 1
                For v1 = 0 To iMapDatX - 1
                    sTemp = sr.ReadLine
                    iMatDat_U(v1, v2).X = Integer.Parse(sTemp)
                    sTemp = sr.ReadLine
                    iMatDat_U(v1, v2).Y = Integer.Parse(sTemp)
                Next v1
            Next v2
            For v2 = 0 To iMapDatY - 1
                For v1 = 0 To iMapDatX - 1
                    sTemp = sr.ReadLine
                    iEvID(v1, v2) = Integer.Parse(sTemp)
                Next v1
            Next v2
            For v2 = 0 To iMapDatY - 1
                For v1 = 0 To iMapDatX - 1
                    sTemp = sr.ReadLine
                    iマップキャラID(v1, v2) = Integer.Parse(sTemp)
                Next v1
            Next v2
            sr.Close()
            ' Stores the loaded map as the first snapshot, so undo can return to it.
            write_iMatDatBuff()
            picMapWindow.Invalidate()
            statusLabel.Text = "ファイル読み込みが完了しました。"
        End If
    End Sub

    ''' <summary>
    ''' sFileName has no declared type, so it arrives as Object and is concatenated into each path.
    ''' Each set's text file gives its integer grid, and its PNG gives the image drawn by the
    ''' palette and the map.
    ''' </summary>
    Public Sub LoadChipData(sFileName)
        Dim sTemp As String
        statusLabel.Text = "ファイルを読み込み中・・・"

        Dim sr As System.IO.StreamReader
        For v1 = 0 To iChipMax - 1
            sCurrentChipDir = sFileName
            sr = New System.IO.StreamReader(sCurrentChipDir & v1 & ".txt", System.Text.Encoding.GetEncoding("UTF-8"))
            For v3 = 0 To CHIPDATMAX_Y - 1
                For v2 = 0 To CHIPDATMAX_X - 1
                    sTemp = sr.ReadLine
                    iChipDat(v1, v2, v3) = Integer.Parse(sTemp)
                Next v2
            Next v3
            sr.Close()
            ' Sets 0 to iChipMax - 1 each need both a .txt and a .png with the same numbered
            ' prefix. The image loaded before is released, and with it its file.
            If imgTemp(v1) IsNot Nothing Then imgTemp(v1).Dispose()
            imgTemp(v1) = Image.FromFile(sCurrentChipDir & v1 & ".png")
        Next v1
        statusLabel.Text = "ファイル読み込みが完了しました。"
    End Sub

    ''' <summary>
    ''' Reads the character list written by Saveキャラデータ, then adds PNG files found under chara/ that
    ''' the list does not name. The array gets one spare slot beyond 最大キャラ数, as the other arrays
    ''' here do.
    ''' </summary>
    Public Sub Loadキャラデータ()
        Dim sTemp As String
        Dim sr As System.IO.StreamReader

        sr = New System.IO.StreamReader("chara/キャラのデータ.txt", System.Text.Encoding.GetEncoding("UTF-8"))

        sTemp = sr.ReadLine()
        最大キャラ数 = Integer.Parse(sTemp)

        ReDim キャラ画像ステータス(最大キャラ数)
        For v1 = 0 To 最大キャラ数 - 1
            Dim bFileExist As Boolean
            ' The first line of each entry is its number and is discarded; entries fill slots in
            ' file order.
            sTemp = sr.ReadLine()
            sTemp = sr.ReadLine()
            キャラ画像ステータス(v1).GDI_ID = Integer.Parse(sTemp)
            sTemp = sr.ReadLine()
            ' An entry whose image file is missing is still read to its end, so the next entry
            ' starts on the right line, and is then dropped.
            If (System.IO.File.Exists("chara/" & sTemp) = True) Then
                キャラ画像ステータス(v1).Path = sTemp
                キャラ画像ステータス(v1).画像 = Image.FromFile("chara/" & sTemp)
                bFileExist = True
            Else
                bFileExist = False
            End If
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).サイズ.X = Integer.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).サイズ.Y = Integer.Parse(sTemp)
            sTemp = sr.ReadLine

            キャラ画像ステータス(v1).cxcy.X = Integer.Parse(sTemp)
            sTemp = sr.ReadLine

            キャラ画像ステータス(v1).cxcy.Y = Integer.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).iHitOffsetW = Integer.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).iHitOffsetH = Integer.Parse(sTemp)

            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).AI = Integer.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).MHP = Integer.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).iEnemDeadAmin = Integer.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).bEnemy = Boolean.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).bLandingAble = Boolean.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).bNoGravity = Boolean.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).bThroughWall = Boolean.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).bHitableOnlyMap = Boolean.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).throughOK = Boolean.Parse(sTemp)
            sTemp = sr.ReadLine
            キャラ画像ステータス(v1).bRideOK = Boolean.Parse(sTemp)

            '存在しないファイルについては飛ばす。
            If bFileExist = False Then
                ' Stepping the loop variable back makes the next entry land in the same slot. For
                ' example, with three entries and the second missing, A goes to slot 0, B is read
                ' into slot 1 and dropped, and C then fills slot 1, leaving a count of 2.
                v1 -= 1
                最大キャラ数 -= 1
            End If

            '最大キャラ数よりも現在のインデックスが小さかったらループ継続
            If v1 < 最大キャラ数 - 1 Then
                Continue For
            End If
            ' The For limit was fixed when the loop began, so this test against the shrinking
            ' count decides when reading stops. With a count of 0, the loop body never runs.
            Exit For
        Next v1
        sr.Close()

        'フォルダ上にあるが未登録のキャラデータを追加する
        Dim dir As System.IO.DirectoryInfo = New System.IO.DirectoryInfo("chara/")
        ' AllDirectories also finds PNGs in subfolders, and every file found counts toward
        ' fileCount.
        Dim files() As System.IO.FileInfo =
            dir.GetFiles("*.png", System.IO.SearchOption.AllDirectories)

        '展開したファイルの検索
        Dim fileCount As Integer = 0
        Dim file As System.IO.FileInfo
        For Each file In files
            fileCount += 1
        Next

        'ファイルリストよりキャラデータの方が小さいとき、不足分のキャラデータを擬似生成する
        If fileCount > 最大キャラ数 Then
            Dim tmp0 As Integer
            Dim enableFile As Boolean
            ' ReDim Preserve keeps the loaded entries and adds slots up to fileCount.
            ReDim Preserve キャラ画像ステータス(fileCount)
            For v1 = 最大キャラ数 To fileCount - 1
                Dim tmpFile As System.IO.FileInfo
                ' For each new slot, takes the first file whose Name matches no Path in the slots
                ' before it. It gets a 32 by 32 size, and its other fields stay at zero or False.
                ' For example, a list naming a.png and b.png, with a folder holding a.png, b.png
                ' and c.png, gives slot 2 to c.png.
                For Each tmpFile In files
                    enableFile = False
                    For tmp0 = 0 To v1 - 1
                        If (tmpFile.Name = キャラ画像ステータス(tmp0).Path) Then
                            enableFile = True
                        End If
                    Next

                    If enableFile = False Then
                        キャラ画像ステータス(v1).Path = tmpFile.Name
                        キャラ画像ステータス(v1).画像 = Image.FromFile("chara/" & tmpFile.Name)
                        キャラ画像ステータス(v1).サイズ.X = 32
                        キャラ画像ステータス(v1).サイズ.Y = 32
                        Exit For
                    End If
                Next
            Next
            最大キャラ数 = fileCount
        End If
    End Sub

    ''' <summary>
    ''' Chip sets are reloaded after the dialog whether or not a map was opened.
    ''' </summary>
    Private Sub 開くToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 開くToolStripMenuItem.Click
        LoadMapData()
        LoadChipData(sCurrentChipDir)
    End Sub

    ''' <summary>
    ''' Each scale button saves the point at the window's centre in scale-1 map pixels, changes
    ''' fMapScale, resizes the scroll ranges and scrolls back to that point. The ranges must be set
    ''' before the restore, because the restore clamps against them.
    ''' </summary>
    Private Sub btnScaleMode0_Click(sender As Object, e As EventArgs) Handles btnScaleMode0.Click
        iScaleMode = 0
        Dim svX As Integer
        Dim svY As Integer
        スケール変更時のビュー位置修正１(svX, svY)
        lblScaleMode.Left = btnScaleMode0.Left
        fMapScale = 2
        fixScrollBarSize()
        スケール変更時のビュー位置修正２(svX, svY)
        picMapWindow.Invalidate()
    End Sub

    Private Sub btnScaleMode1_Click(sender As Object, e As EventArgs) Handles btnScaleMode1.Click
        iScaleMode = 1
        Dim svX As Integer
        Dim svY As Integer
        スケール変更時のビュー位置修正１(svX, svY)
        lblScaleMode.Left = btnScaleMode1.Left
        fMapScale = 1
        fixScrollBarSize()
        スケール変更時のビュー位置修正２(svX, svY)
        picMapWindow.Invalidate()
    End Sub

    Private Sub btnScaleMode2_Click(sender As Object, e As EventArgs) Handles btnScaleMode2.Click
        iScaleMode = 2
        Dim svX As Integer
        Dim svY As Integer
        スケール変更時のビュー位置修正１(svX, svY)
        lblScaleMode.Left = btnScaleMode2.Left
        fMapScale = 0.5
        fixScrollBarSize()
        スケール変更時のビュー位置修正２(svX, svY)
        picMapWindow.Invalidate()
    End Sub

    Private Sub btnScaleMode3_Click(sender As Object, e As EventArgs) Handles btnScaleMode3.Click
        iScaleMode = 3
        Dim svX As Integer
        Dim svY As Integer
        スケール変更時のビュー位置修正１(svX, svY)
        lblScaleMode.Left = btnScaleMode3.Left
        fMapScale = 0.25
        fixScrollBarSize()
        スケール変更時のビュー位置修正２(svX, svY)
        picMapWindow.Invalidate()
    End Sub

    ''' <summary>
    ''' For example, a 600-pixel window with horizontal scroll 400 at scale 2 gives svX = (400 +
    ''' 300) / 2 = 350.
    ''' </summary>
    Private Sub スケール変更時のビュー位置修正１(ByRef svX As Integer, ByRef svY As Integer)
        Dim w = CInt(picMapWindow.Width / 2)
        Dim h = CInt(picMapWindow.Height / 2)

        svX = (picMapWinScroll_H.Value + w) / fMapScale
        svY = (picMapWinScroll_V.Value + h) / fMapScale
    End Sub

    ''' <summary>
    ''' Continuing that example, at scale 1 the new scroll is 350 * 1 - 300 = 50, clamped into the
    ''' new range.
    ''' </summary>
    Private Sub スケール変更時のビュー位置修正２(svX As Integer, svY As Integer)
        Dim tmp = svX * fMapScale - picMapWindow.Width / 2
        If tmp > picMapWinScroll_H.Maximum Then
            tmp = picMapWinScroll_H.Maximum
        Else
            If tmp < 0 Then
                tmp = 0
            End If
        End If
        picMapWinScroll_H.Value = CInt(tmp)

        tmp = svY * fMapScale - picMapWindow.Height / 2
        If tmp > picMapWinScroll_V.Maximum Then
            tmp = picMapWinScroll_V.Maximum
        Else
            If tmp < 0 Then
                tmp = 0
            End If
        End If
        picMapWinScroll_V.Value = CInt(tmp)
    End Sub

    ''' <summary>
    ''' Asks for a new width and height and keeps the overlapping part of the old map. The backup
    ''' arrays get the old size because they are declared before the prompts.
    ''' </summary>
    Private Sub マップサイズ変更ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles マップサイズ変更ToolStripMenuItem.Click
        Dim sTemp As String
        Dim bakX As Integer, bakY As Integer

        bakX = iMapDatX
        bakY = iMapDatY
        Dim bakMatDat(iMapDatX, iMapDatY) As Point
        Dim bakMatDat_U(iMapDatX, iMapDatY) As Point
        Dim bakEvID(iMapDatX, iMapDatY) As Integer
        Dim bakマップキャラID(iMapDatX, iMapDatY) As Integer

        For v2 = 0 To bakY - 1
            For v1 = 0 To bakX - 1
                bakMatDat(v1, v2).X = iMatDat(v1, v2).X
                bakMatDat(v1, v2).Y = iMatDat(v1, v2).Y
                bakMatDat_U(v1, v2).X = iMatDat_U(v1, v2).X
                bakMatDat_U(v1, v2).Y = iMatDat_U(v1, v2).Y
                bakEvID(v1, v2) = iEvID(v1, v2)
                bakマップキャラID(v1, v2) = iマップキャラID(v1, v2)
            Next
        Next
        Dim newX As Integer
        sTemp = InputBox("マップサイズ　X軸を入力してください", "マップサイズ", iMapDatX, 0, 0)
        If sTemp = "" Then Exit Sub
        ' A width that is not a number throws here, before anything has changed.
        newX = Integer.Parse(sTemp)
        ' The map repaints while the second prompt is open, so the width changes only after it,
        ' together with the arrays. Cancelling it, or a height that is no number, leaves the map
        ' untouched.
        sTemp = InputBox("マップサイズ　Y軸を入力してください", "マップサイズ", iMapDatY, 0, 0)
        If sTemp = "" Then Exit Sub
        iMapDatY = Integer.Parse(sTemp)
        iMapDatX = newX

        ' This empties the undo buffers too. The resized map is stored as the first snapshot below,
        ' so undo goes back to it but to no state before the resize.
        Call fixBuffSize()
        ' Only the overlap is copied back. For example, resizing 32 by 32 to 20 by 40 keeps
        ' columns 0 to 19 and rows 0 to 31, and rows 32 to 39 stay zero.
        For v2 = 0 To Math.Min(bakY, iMapDatY) - 1
            For v1 = 0 To Math.Min(bakX, iMapDatX) - 1
                iMatDat(v1, v2).X = bakMatDat(v1, v2).X
                iMatDat(v1, v2).Y = bakMatDat(v1, v2).Y
                iMatDat_U(v1, v2).X = bakMatDat_U(v1, v2).X
                iMatDat_U(v1, v2).Y = bakMatDat_U(v1, v2).Y
                iEvID(v1, v2) = bakEvID(v1, v2)
                iマップキャラID(v1, v2) = bakマップキャラID(v1, v2)
            Next
        Next
        write_iMatDatBuff()
        picMapWindow.Invalidate()
    End Sub

    ''' <summary>
    ''' Opens the chip set editor as a modal dialog owned by this form and disposes it once closed.
    ''' </summary>
    Private Sub チップセット編集ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles チップセット編集ToolStripMenuItem.Click
        Dim f As Form
        f = New formChipEdit
        Call f.ShowDialog(Me)
        f.Dispose()
    End Sub

    Private Sub FinaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FinaleToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a confirmed dialog changes sCurrentFile and saves. All four files are written, with the
    ''' PNG placed beside the new map name.
    ''' </summary>
    Private Sub 名前を付けて保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 名前を付けて保存ToolStripMenuItem.Click
        Dim sfd = New SaveFileDialog()
        sfd.FileName = sCurrentFile
        sfd.InitialDirectory = Environment.CurrentDirectory
        sfd.InitialDirectory &= "/map/"
        sfd.Filter = "テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
        sfd.FilterIndex = 1
        sfd.Title = "マップファイルを保存"
        sfd.RestoreDirectory = True
        If sfd.ShowDialog() = DialogResult.OK Then
            sCurrentFile = sfd.FileName
            saveFiles()
        End If
    End Sub

    ''' <summary>
    ''' Shifts every layer by the given number of cells, X first and then Y. Each pass copies the
    ''' current map before reading from it, so the two shifts compose. Source positions are clamped,
    ''' so the edge the map moves away from repeats. With ShiftX = 2, columns 0 and 1 both take old
    ''' column 0; with ShiftX = -2, columns 29 to 31 all take old column 31.
    ''' </summary>
    Private Sub 全体シフトToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全体シフトToolStripMenuItem.Click
        Dim sTemp As String
        Dim x As Integer, y As Integer
        Dim ShiftX, ShiftY As Integer
        sTemp = InputBox("X方向のシフト数", "全体シフト", 0, 0, 0)
        ' Empty input, as from Cancel, stops before anything changes.
        If sTemp = "" Then Exit Sub
        ShiftX = Integer.Parse(sTemp)
        sTemp = InputBox("Y方向のシフト数", "全体シフト", 0, 0, 0)
        If sTemp = "" Then Exit Sub
        ShiftY = Integer.Parse(sTemp)

        Dim bakX As Integer = iMapDatX
        Dim bakY As Integer = iMapDatY
        Dim bakMatDat(iMapDatX, iMapDatY) As Point
        Dim bakMatDat_U(iMapDatX, iMapDatY) As Point
        Dim bakEvID(iMapDatX, iMapDatY) As Integer
        Dim bakマップキャラID(iMapDatX, iMapDatY) As Integer

        If ShiftX <> 0 Then
            For y = 0 To bakY - 1
                For x = 0 To bakX - 1
                    bakMatDat(x, y).X = iMatDat(x, y).X
                    bakMatDat(x, y).Y = iMatDat(x, y).Y
                    bakMatDat_U(x, y).X = iMatDat_U(x, y).X
                    bakMatDat_U(x, y).Y = iMatDat_U(x, y).Y
                    bakEvID(x, y) = iEvID(x, y)
                    bakマップキャラID(x, y) = iマップキャラID(x, y)
                Next x
            Next y

            For y = 0 To iMapDatY - 1
                For x = 0 To iMapDatX - 1
                    Dim zx As Integer = x - ShiftX
                    If zx < 0 Then
                        zx = 0
                    Else
                        If zx >= (iMapDatX - 1) Then
                            zx = iMapDatX - 1
                        End If
                    End If
                    iMatDat(x, y).X = bakMatDat(zx, y).X
                    iMatDat(x, y).Y = bakMatDat(zx, y).Y
                    iMatDat_U(x, y).X = bakMatDat_U(zx, y).X
                    iMatDat_U(x, y).Y = bakMatDat_U(zx, y).Y
                    iEvID(x, y) = bakEvID(zx, y)
                    iマップキャラID(x, y) = bakマップキャラID(zx, y)
                Next
            Next y
        End If

        If ShiftY <> 0 Then
            For y = 0 To bakY - 1
                For x = 0 To bakX - 1
                    bakMatDat(x, y).X = iMatDat(x, y).X
                    bakMatDat(x, y).Y = iMatDat(x, y).Y
                    bakMatDat_U(x, y).X = iMatDat_U(x, y).X
                    bakMatDat_U(x, y).Y = iMatDat_U(x, y).Y
                    bakEvID(x, y) = iEvID(x, y)
                    bakマップキャラID(x, y) = iマップキャラID(x, y)
                Next x
            Next y

            For y = 0 To iMapDatY - 1
                For x = 0 To iMapDatX - 1
                    Dim zy As Integer = y - ShiftY
                    If zy < 0 Then
                        zy = 0
                    Else
                        If zy >= (iMapDatY - 1) Then
                            zy = iMapDatY - 1
                        End If
                    End If
                    iMatDat(x, y).X = bakMatDat(x, zy).X
                    iMatDat(x, y).Y = bakMatDat(x, zy).Y
                    iMatDat_U(x, y).X = bakMatDat_U(x, zy).X
                    iMatDat_U(x, y).Y = bakMatDat_U(x, zy).Y
                    iEvID(x, y) = bakEvID(x, zy)
                    iマップキャラID(x, y) = bakマップキャラID(x, zy)
                Next
            Next y
        End If
        write_iMatDatBuff()
        picMapWindow.Invalidate()
    End Sub

    Private Sub タイルToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles タイルToolStripMenuItem.Click
        Dim sTemp As String
        Dim x As Integer, y As Integer
        Dim MaxX, MaxY As Integer
        sTemp = InputBox("最大横幅（X軸）", "タイル", iMapDatX, 0, 0)
        If sTemp = "" Then Exit Sub
        MaxX = Integer.Parse(sTemp)
        sTemp = InputBox("最大縦幅（Y軸）", "タイル", iMapDatY, 0, 0)
        If sTemp = "" Then Exit Sub
        MaxY = Integer.Parse(sTemp)

        Dim bakX As Integer = iMapDatX
        Dim bakY As Integer = iMapDatY
        Dim bakMatDat(iMapDatX, iMapDatY) As Point
        Dim bakMatDat_U(iMapDatX, iMapDatY) As Point
        Dim bakEvID(iMapDatX, iMapDatY) As Integer
        Dim bakマップキャラID(iMapDatX, iMapDatY) As Integer

        ' With implicit conversion, True becomes -1 and -1 And MaxY is MaxY, so the block runs
        ' only when both sizes are nonzero. Otherwise only a snapshot is stored.
        If MaxX <> 0 And MaxY Then
            For y = 0 To bakY - 1
                For x = 0 To bakX - 1
                    bakMatDat(x, y).X = iMatDat(x, y).X
                    bakMatDat(x, y).Y = iMatDat(x, y).Y
                    bakMatDat_U(x, y).X = iMatDat_U(x, y).X
                    bakMatDat_U(x, y).Y = iMatDat_U(x, y).Y
                    bakEvID(x, y) = iEvID(x, y)
                    bakマップキャラID(x, y) = iマップキャラID(x, y)
                Next x
            Next y
            ' A smaller size crops the map, so tiling down to 10 by 10 keeps the top-left 10 by 10
            ' cells.
            iMapDatX = MaxX
            iMapDatY = MaxY
            fixBuffSize()

            Dim NumX As Integer = 0
            Dim NumY As Integer = 0

            ' Fills the new size by repeating the old map. Example: a 4 wide map tiled to 8 gives
            ' columns 0,1,2,3,0,1,2,3. Every row starts again from column 0.
            For y = 0 To iMapDatY - 1
                NumX = 0
                For x = 0 To iMapDatX - 1
                    iMatDat(x, y).X = bakMatDat(NumX, NumY).X
                    iMatDat(x, y).Y = bakMatDat(NumX, NumY).Y
                    iMatDat_U(x, y).X = bakMatDat_U(NumX, NumY).X
                    iMatDat_U(x, y).Y = bakMatDat_U(NumX, NumY).Y
                    iEvID(x, y) = bakEvID(NumX, NumY)
                    iマップキャラID(x, y) = bakマップキャラID(NumX, NumY)
                    If (NumX >= bakX - 1) Then
                        NumX = 0
                    Else
                        NumX += 1
                    End If
                Next x
                ' NumY steps once per row and wraps the same way, so rows repeat as well as
                ' columns.
                If (NumY >= bakY - 1) Then
                    NumY = 0
                Else
                    NumY += 1
                End If
            Next y
        End If
        write_iMatDatBuff()
        picMapWindow.Invalidate()
    End Sub

    ''' <summary>
    ''' Sets event ID 1 in every cell of the bottom two rows across the full width, then stores a
    ''' snapshot.
    ''' </summary>
    Private Sub 落とし穴一括ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 落とし穴一括ToolStripMenuItem.Click
        Dim x, y As Integer
        For y = iMapDatY - 2 To iMapDatY - 1
            For x = 0 To iMapDatX - 1
                iEvID(x, y) = 1
            Next x
        Next y
        write_iMatDatBuff()
        picMapWindow.Invalidate()
    End Sub
    ''' <summary>
    ''' Opens the character editor as a modal dialog owned by this form and disposes it once closed.
    ''' </summary>
    Private Sub キャラデータ編集ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles キャラデータ編集ToolStripMenuItem.Click
        Dim f As Form
        f = New formCharaEdit
        Call f.ShowDialog(Me)
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Ctrl+Z and Ctrl+Y do the same as the undo and redo menu items; other keys are ignored.
    ''' </summary>
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If (e.Modifiers And Keys.Control) = Keys.Control Then
            If e.KeyCode = Keys.Z Then
                Read_iMatDatBuff(-1)
            ElseIf e.KeyCode = Keys.Y Then
                Read_iMatDatBuff(1)
            End If
        End If
    End Sub

End Class
