''' <summary>
''' The main window, driven through its menus, buttons and mouse.
''' </summary>
Public Class MainWindowJobTests

    ''' <summary>
    ''' Checks the state right after start-up: the status text, images on the mode buttons, four
    ''' palette strips 256 px wide, a scale of 1 and an empty 32 × 32 map.
    ''' </summary>
    <Fact>
    Public Sub Start_LoadsChipSetsEmptyMapAndCharactersWithUnlistedPngs()
        RunApp(Sub(f)
                   Assert.Equal("Ready.", f.statusLabel.Text)
                   Dim buttons = {f.btnFillMode0, f.btnFillMode1, f.btnFillMode2, f.btnFillMode3, f.btnLayerMode0, f.btnLayerMode1, f.btnLayerMode2, f.btnLayerMode3}
                   Assert.All(buttons, Sub(b) Assert.IsType(Of Bitmap)(b.Image))
                   Assert.All(f.imgTemp.Take(4), Sub(img) Assert.Equal(256, img.Width))
                   Assert.Equal(1, f.fBaseScale)
                   Assert.Equal({32, 32}, {f.iMapDatX, f.iMapDatY})
                   ' There are three characters: the two listed plus extra.png, which prepare
                   ' copies into chara/ without adding it to the list.
                   Assert.Equal(3, f.最大キャラ数)
                   Assert.Equal({"chara01.png", "chara02.png", "extra.png"}, f.キャラ画像ステータス.Take(3).Select(Function(c) c.Path))
                   ' The added copy of chara01.png gets a width of 32.
                   Assert.Equal(32, f.キャラ画像ステータス(2).サイズ.X)
               End Sub,
               Sub() File.Copy("chara/chara01.png", "chara/extra.png"))
    End Sub

    ''' <summary>
    ''' pntMousePosFirst holds the top-left cell of the palette selection and selChip the
    ''' bottom-right, and the wheel scrolls the strip in pixels.
    ''' </summary>
    <Fact>
    Public Sub PickTiles_ClickDragAndScroll()
        RunApp(Sub(f)
                   Click(f.picChipWindow, Cell(2, 1))
                   Assert.Equal({New Point(2, 1), New Point(2, 1)}, {f.pntMousePosFirst, f.selChip})
                   ' A drag up and left still leaves the top-left corner in pntMousePosFirst.
                   Drag(f.picChipWindow, Cell(3, 2), Cell(1, 1))
                   Assert.Equal({New Point(1, 1), New Point(3, 2)}, {f.pntMousePosFirst, f.selChip})
                   Mouse(f.picChipWindow, "MouseWheel", Cell(0, 0), -128)
                   Assert.Equal(128, f.picChipWinScroll.Value)
                   Click(f.picChipWindow, Cell(0, 0))
                   ' 128 px at 32 px a cell is 4 rows, so the top visible cell is palette row 4.
                   Assert.Equal(New Point(0, 4), f.selChip)
                   Mouse(f.picChipWindow, "MouseWheel", Cell(0, 0), 500)
                   ' A wheel of +500 from 128 stops at 0 rather than going negative.
                   Assert.Equal(0, f.picChipWinScroll.Value)
               End Sub)
    End Sub

    ''' <summary>
    ''' Four fill modes on the base layer, with tile t1 or t2: mode 1 draws along the drag, mode 2
    ''' fills the dragged rectangle, mode 0 writes nothing and mode 3 flood fills.
    ''' </summary>
    <Fact>
    Public Sub Draw_PenRectangleFloodFillAndNone()
        RunApp(Sub(f)
                   Dim t1 As New Point(1, 0), t2 As New Point(2, 0)
                   Click(f.picChipWindow, Cell(1, 0))
                   f.btnFillMode1.PerformClick()
                   Drag(f.picMapWindow, Cell(2, 2), Cell(6, 2))
                   For x = 2 To 6
                       Assert.Equal(t1, f.iMatDat(x, 2))
                   Next
                   f.btnFillMode2.PerformClick()
                   ' The drag runs from bottom-right to top-left, yet columns 1 to 3 and rows 5 to
                   ' 7 are all filled; (4,7), just outside, stays empty.
                   Drag(f.picMapWindow, Cell(3, 7), Cell(1, 5))
                   For y = 5 To 7
                       For x = 1 To 3
                           Assert.Equal(t1, f.iMatDat(x, y))
                       Next
                   Next
                   Assert.Equal(Point.Empty, f.iMatDat(4, 7))
                   Click(f.picChipWindow, Cell(2, 0))
                   f.btnFillMode0.PerformClick()
                   Click(f.picMapWindow, Cell(10, 10))
                   Assert.Equal(Point.Empty, f.iMatDat(10, 10))
                   ' A dialog opened on the way into flood filling is answered with OK.
                   Answer(Press(DialogResult.OK))
                   f.btnFillMode3.PerformClick()
                   Click(f.picMapWindow, Cell(10, 10))
                   ' From the empty cell (10,10) the fill reaches both corners over the empty
                   ' region, but it stops at t1 cells such as (2,2), which stay t1.
                   Assert.Equal(t2, f.iMatDat(31, 31))
                   Assert.Equal(t2, f.iMatDat(0, 0))
                   Assert.Equal(t1, f.iMatDat(2, 2))
                   ' A region of 90000 cells, far deeper than a call stack holds.
                   Answer(Reply("300"), Reply("300"))
                   f.マップサイズ変更ToolStripMenuItem.PerformClick()
                   Click(f.picChipWindow, Cell(1, 0))
                   ' Column 33 lies past the old 32 columns, in cells the resize left empty, so
                   ' the fill from there has to reach the far corner (299,299).
                   Click(f.picMapWindow, Cell(33, 0))
                   Assert.Equal(t1, f.iMatDat(299, 299))
               End Sub)
    End Sub

    ''' <summary>
    ''' Layer modes 1 to 3 send a map click to the upper tile layer, the event layer and the
    ''' character layer, and each click reaches only its own layer.
    ''' </summary>
    <Fact>
    Public Sub Layers_UpperEventAndCharacterCells()
        RunApp(Sub(f)
                   Click(f.picChipWindow, Cell(3, 1))
                   f.btnLayerMode1.PerformClick()
                   Click(f.picMapWindow, Cell(4, 4))
                   ' Painting right after each write lets an error in drawing that layer fail the
                   ' test.
                   f.picMapWindow.Refresh()
                   Assert.Equal(New Point(3, 1), f.iMatDat_U(4, 4))
                   Assert.Equal(Point.Empty, f.iMatDat(4, 4))
                   f.btnLayerMode2.PerformClick()
                   f.txtEvID.Text = "7"
                   Click(f.picMapWindow, Cell(5, 5))
                   f.picMapWindow.Refresh()
                   Assert.Equal(7, f.iEvID(5, 5))
                   ' Text that is no number leaves the cell as it was.
                   f.txtEvID.Text = ""
                   Click(f.picMapWindow, Cell(5, 5))
                   Assert.Equal(7, f.iEvID(5, 5))
                   f.btnLayerMode3.PerformClick()
                   ' The palette is repainted in character mode before a cell is picked from it;
                   ' palette cell (2,0) gives character ID 2.
                   f.picChipWindow.Refresh()
                   Click(f.picChipWindow, Cell(2, 0))
                   Click(f.picMapWindow, Cell(6, 6))
                   f.picMapWindow.Refresh()
                   Assert.Equal(2, f.iマップキャラID(6, 6))
                   ' The palette cell after the last of the two characters writes nothing.
                   Click(f.picChipWindow, Cell(3, 0))
                   Click(f.picMapWindow, Cell(6, 6))
                   f.picMapWindow.Refresh()
                   Assert.Equal(2, f.iマップキャラID(6, 6))
                   f.btnLayerMode0.PerformClick()
                   Assert.Equal(0, f.iLayerMode)
               End Sub)
    End Sub

    ''' <summary>
    ''' On a 128 × 128 map the view is scrolled 1000 px down. The zoom buttons then change fMapScale
    ''' and move the scroll so the same map point stays in the centre.
    ''' </summary>
    <Fact>
    Public Sub ScrollAndZoom_KeepTheViewCentre()
        RunApp(Sub(f)
                   Answer(Reply("128"), Reply("128"))
                   f.マップサイズ変更ToolStripMenuItem.PerformClick()
                   Mouse(f.picMapWindow, "MouseWheel", Cell(0, 0), -1000)
                   Assert.Equal(1000, f.picMapWinScroll_V.Value)
                   ' The centre in zoom-free units stays where it was: (scroll + half height) / scale.
                   Dim half As Integer = f.picMapWindow.Height / 2
                   ' Dividing by 2 takes the map scale before the click as 2. For example, with a
                   ' 400 px tall view, half is 200 and the centre is (1000 + 200) / 2 = 600
                   ' zoom-free px, so at scale 1 the scroll becomes 600 − 200 = 400.
                   Dim centre As Integer = (1000 + half) / 2
                   f.btnScaleMode1.PerformClick()
                   Assert.Equal(1.0F, f.fMapScale)
                   Assert.Equal(centre - half, f.picMapWinScroll_V.Value)
                   f.btnScaleMode3.PerformClick()
                   Assert.Equal(0.25F, f.fMapScale)
                   ' At 0.25 the expected scroll is 0, the top of the map.
                   Assert.Equal(0, f.picMapWinScroll_V.Value)
                   f.picMapWindow.Refresh()
               End Sub)
    End Sub

    ''' <summary>
    ''' Each click on the map is one stroke. Undo and redo step one stroke at a time, from the Edit
    ''' menu or from Ctrl+Z and Ctrl+Y raised on the form itself.
    ''' </summary>
    <Fact>
    Public Sub UndoRedo_StepByStrokeFromMenuAndKeys()
        RunApp(Sub(f)
                   Click(f.picChipWindow, Cell(1, 0))
                   Click(f.picMapWindow, Cell(1, 1))
                   Click(f.picMapWindow, Cell(2, 2))
                   f.元に戻すToolStripMenuItem.PerformClick()
                   Assert.Equal({New Point(1, 0), Point.Empty}, {f.iMatDat(1, 1), f.iMatDat(2, 2)})
                   Raise(f, "KeyDown", New KeyEventArgs(Keys.Control Or Keys.Z))
                   ' Ctrl+Z removes the earlier stroke too, leaving the map empty.
                   Assert.Equal(Point.Empty, f.iMatDat(1, 1))
                   f.やりなおしToolStripMenuItem.PerformClick()
                   Assert.Equal(New Point(1, 0), f.iMatDat(1, 1))
                   Raise(f, "KeyDown", New KeyEventArgs(Keys.Control Or Keys.Y))
                   ' Ctrl+Y redoes the second stroke after the menu redid the first.
                   Assert.Equal(New Point(1, 0), f.iMatDat(2, 2))
               End Sub)
    End Sub

    <Fact>
    Public Sub Open_ReadsTheChosenMapFromMapFolder()
        ' The character ID 3 is past the shipped list of two, so it is kept but not drawn.
        Dim lines = {"2", "3", "2"}.Concat(Enumerable.Repeat("0", 24)).Concat({"0", "0", "0", "0", "0", "9"}).Concat({"0", "0", "0", "0", "0", "3"})
        ' The file holds chip set 2, width 3 and height 2, then 24 tile values, then 6 event IDs
        ' and 6 character IDs in row order. The last of each six is cell (2,1), which gets event 9
        ' and character 3.
        RunApp(Sub(f)
                   Dim folder As String = Nothing
                   Answer(Sub(d)
                              ' The dialog's folder box is read before the reply, which shows the
                              ' open dialog starts in map.
                              folder = Descendants(d).First(Function(c) c.GetType().Name = "DirComboBox").Text
                              Reply(Path.GetFullPath("map/small.txt"))(d)
                          End Sub)
                   f.開くToolStripMenuItem.PerformClick()
                   Assert.Equal("map", folder)
                   Assert.Equal({2, 3, 2}, {f.iChipID, f.iMapDatX, f.iMapDatY})
                   Assert.Equal({9, 3}, {f.iEvID(2, 1), f.iマップキャラID(2, 1)})
                   Assert.EndsWith("small.txt", f.sCurrentFile)
                   f.picMapWindow.Refresh()
                   ' One stroke and one undo give back the map as it was opened.
                   Click(f.picChipWindow, Cell(1, 0))
                   Click(f.picMapWindow, Cell(0, 0))
                   f.元に戻すToolStripMenuItem.PerformClick()
                   Assert.Equal(Point.Empty, f.iMatDat(0, 0))
                   Assert.Equal(9, f.iEvID(2, 1))
               End Sub,
               Sub() File.WriteAllLines("map/small.txt", lines))
    End Sub

    ''' <summary>
    ''' Saving writes the map text and PNG, the character list and the JavaScript loader. In
    ''' default.txt, after chip set 0 and the 32 × 32 size, the next two lines are the tile (3,2)
    ''' stamped at cell (0,0).
    ''' </summary>
    <Fact>
    Public Sub Save_WritesMapPngCharacterListAndLoader()
        RunApp(Sub(f)
                   Click(f.picChipWindow, Cell(3, 2))
                   Click(f.picMapWindow, Cell(0, 0))
                   f.キャラ画像ステータス(0).MHP = 12
                   ' The loader is deleted first, so its check shows that the save writes it anew.
                   File.Delete("chara/src/loadCharaST.js")
                   f.上書き保存ToolStripMenuItem.PerformClick()
                   Assert.Equal({"0", "32", "32", "3", "2"}, File.ReadAllLines("map/default.txt").Take(5))
                   Assert.True(File.Exists("map/default.txt.png"))
                   Assert.Equal("12", File.ReadAllLines("chara/キャラのデータ.txt")(11))
                   Assert.Contains(vbTab & vbTab & "case 2://chara02.png", File.ReadAllLines("chara/src/loadCharaST.js"))
               End Sub)
    End Sub

    ''' <summary>
    ''' Save As takes the name typed into the save dialog, writes the map and PNG there, makes it
    ''' sCurrentFile and also writes the loader.
    ''' </summary>
    <Fact>
    Public Sub SaveAs_WritesUnderTheChosenName()
        RunApp(Sub(f)
                   Answer(Reply(Path.GetFullPath("map/stage2.txt")))
                   f.名前を付けて保存ToolStripMenuItem.PerformClick()
                   Assert.Equal("32", File.ReadAllLines("map/stage2.txt")(1))
                   Assert.True(File.Exists("map/stage2.txt.png"))
                   Assert.EndsWith("stage2.txt", f.sCurrentFile)
                   Assert.True(File.Exists("chara/src/loadCharaST.js"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Quit_ClosesTheMainWindow()
        RunApp(Sub(f)
                   f.FinaleToolStripMenuItem.PerformClick()
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

    ''' <summary>
    ''' Resizing to 40 × 20 keeps the cells both sizes share and clears the new ones. An answer that
    ''' is not a number throws and leaves the map as it was.
    ''' </summary>
    <Fact>
    Public Sub Resize_KeepsTheOverlap()
        RunApp(Sub(f)
                   f.iMatDat(1, 1) = New Point(2, 3)
                   f.iEvID(31, 1) = 4
                   Answer(Reply("40"), Reply("20"))
                   f.マップサイズ変更ToolStripMenuItem.PerformClick()
                   Assert.Equal({40, 20}, {f.iMapDatX, f.iMapDatY})
                   ' A height that is no number stops the job before the size changes.
                   Answer(Reply("50"), Reply("x"))
                   ' Width 50 is typed, but the height x throws FormatException out of
                   ' PerformClick.
                   Assert.Throws(Of FormatException)(Sub() f.マップサイズ変更ToolStripMenuItem.PerformClick())
                   Assert.Equal({40, 20}, {f.iMapDatX, f.iMapDatY})
                   Assert.Equal(New Point(2, 3), f.iMatDat(1, 1))
                   ' Column 39 was added by the resize and holds 0.
                   Assert.Equal({4, 0}, {f.iEvID(31, 1), f.iEvID(39, 1)})
                   f.picMapWindow.Refresh()
                   ' One stroke and one undo give back the map as it was resized.
                   Click(f.picChipWindow, Cell(1, 0))
                   Click(f.picMapWindow, Cell(5, 5))
                   f.元に戻すToolStripMenuItem.PerformClick()
                   Assert.Equal({New Point(2, 3), Point.Empty}, {f.iMatDat(1, 1), f.iMatDat(5, 5)})
                   Assert.Equal(4, f.iEvID(31, 1))
               End Sub)
    End Sub

    ''' <summary>
    ''' A shift by (2, 1) moves every layer two right and one down: the event, character and upper
    ''' tile at (5,5) arrive at (7,6).
    ''' </summary>
    <Fact>
    Public Sub Shift_MovesEveryLayerAndRepeatsTheEdge()
        RunApp(Sub(f)
                   f.iMatDat(0, 0) = New Point(1, 0)
                   f.iMatDat_U(5, 5) = New Point(2, 0)
                   f.iEvID(5, 5) = 3
                   f.iマップキャラID(5, 5) = 1
                   Answer(Reply("2"), Reply("1"))
                   f.全体シフトToolStripMenuItem.PerformClick()
                   Assert.Equal({3, 1}, {f.iEvID(7, 6), f.iマップキャラID(7, 6)})
                   Assert.Equal(New Point(2, 0), f.iMatDat_U(7, 6))
                   ' The base tile at (0,0) arrives at (2,1), and the cells left of and above it
                   ' repeat column 0 and row 0, so (0,0), (2,0) and (0,1) hold it too. (3,0) takes
                   ' old (1,0), which was empty.
                   For Each p In {New Point(0, 0), New Point(2, 0), New Point(0, 1), New Point(2, 1)}
                       Assert.Equal(New Point(1, 0), f.iMatDat(p.X, p.Y))
                   Next
                   Assert.Equal(Point.Empty, f.iMatDat(3, 0))
               End Sub)
    End Sub

    ''' <summary>
    ''' Tiling to 64 × 48 copies the 32 × 32 map over the new cells. (0,0) appears at (32,32) and
    ''' event (31,31) at (63,31), while (63,47) takes old (31, 47 − 32 = 15), which is 0.
    ''' </summary>
    <Fact>
    Public Sub Tile_RepeatsTheMapOutToTheNewSize()
        RunApp(Sub(f)
                   f.iMatDat(0, 0) = New Point(1, 0)
                   f.iEvID(31, 31) = 5
                   Answer(Reply("64"), Reply("48"))
                   f.タイルToolStripMenuItem.PerformClick()
                   Assert.Equal({64, 48}, {f.iMapDatX, f.iMapDatY})
                   Assert.Equal(New Point(1, 0), f.iMatDat(32, 32))
                   Assert.Equal({5, 5, 0}, {f.iEvID(63, 31), f.iEvID(31, 31), f.iEvID(63, 47)})
               End Sub)
    End Sub

    ''' <summary>
    ''' The pitfall job sets event 1 on rows 30 and 31 of the 32-row map and leaves row 29 alone.
    ''' </summary>
    <Fact>
    Public Sub Pitfalls_SetEventOneOnTheLastTwoRows()
        RunApp(Sub(f)
                   f.落とし穴一括ToolStripMenuItem.PerformClick()
                   Assert.Equal({1, 1, 0}, {f.iEvID(0, 30), f.iEvID(31, 31), f.iEvID(0, 29)})
               End Sub)
    End Sub
End Class
