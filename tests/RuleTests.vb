''' <summary>
''' The rules that the jobs rest on: the map and chip file encodings, the undo ring, the edge rules
''' of drawing, shifting, tiling and resizing, the JavaScript loader and the character list.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Every cell of the 5 × 3 map gets values from its own x and y in all four layers, so a
    ''' swapped index or a square-only loop would break the round trip. iChipID is cleared before
    ''' opening, so the 3 has to come from the file.
    ''' </summary>
    <Fact>
    Public Sub MapText_RoundTripsEveryLayerOfANonSquareMap()
        RunApp(Sub(f)
                   Answer(Reply("5"), Reply("3"))
                   f.マップサイズ変更ToolStripMenuItem.PerformClick()
                   For y = 0 To 2
                       For x = 0 To 4
                           f.iMatDat(x, y) = New Point(x, y)
                           f.iMatDat_U(x, y) = New Point(y, x + 1)
                           f.iEvID(x, y) = x * 10 + y
                           f.iマップキャラID(x, y) = y
                       Next
                   Next
                   f.iChipID = 3
                   f.上書き保存ToolStripMenuItem.PerformClick()
                   f.iChipID = 0
                   Answer(Reply(Path.GetFullPath("map/default.txt")))
                   f.開くToolStripMenuItem.PerformClick()
                   Assert.Equal({3, 5, 3}, {f.iChipID, f.iMapDatX, f.iMapDatY})
                   For y = 0 To 2
                       For x = 0 To 4
                           Assert.Equal({New Point(x, y), New Point(y, x + 1)}, {f.iMatDat(x, y), f.iMatDat_U(x, y)})
                           Assert.Equal({x * 10 + y, y}, {f.iEvID(x, y), f.iマップキャラID(x, y)})
                       Next
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' The map PNG is 32 wide and 65 high: rows 0 to 31 hold the tile and event layers, rows 32 to
    ''' 63 the characters and row 64 the chip set. Pixel (2,1) holds event 7 in red, upper tile
    ''' (1,4) as 4 × 16 + 1 in green and base tile (3,2) as 2 × 16 + 3 in blue.
    ''' </summary>
    <Fact>
    Public Sub PngEncodings_MapLayersAndChipFlags()
        RunApp(Sub(f)
                   f.iMatDat(2, 1) = New Point(3, 2)
                   f.iMatDat_U(2, 1) = New Point(1, 4)
                   f.iEvID(2, 1) = 7
                   f.iマップキャラID(2, 1) = 200
                   f.iChipID = 2
                   f.上書き保存ToolStripMenuItem.PerformClick()
                   Using png As New Bitmap("map/default.txt.png")
                       Assert.Equal(New Size(32, 65), png.Size)
                       Assert.Equal(Color.FromArgb(7, 4 * 16 + 1, 2 * 16 + 3).ToArgb(), png.GetPixel(2, 1).ToArgb())
                       ' Row 32 + 1 holds cell (2,1) of the character layer, ID 200 in blue.
                       Assert.Equal(Color.FromArgb(0, 0, 200).ToArgb(), png.GetPixel(2, 33).ToArgb())
                       Assert.Equal(2, png.GetPixel(0, 64).R)
                   End Using
                   f.iChipDat(2, 3, 4) = 300
                   f.saveChipData()
                   f.saveChipData_BMP()
                   Assert.Equal("300", File.ReadAllLines("chip/chip2.txt")(4 * 16 + 3))
                   Using png As New Bitmap("chip/chip2.txt.png")
                       Assert.Equal(Color.FromArgb(0, 1, 44).ToArgb(), png.GetPixel(3, 4).ToArgb())
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' One hundred single-cell strokes at (i mod 25, i \ 25) fill the ring, and iCurrentRetryBuff
    ''' wraps back to 0. One undo moves it to 99 and clears the last stroke, i = 99 at (24,3), while
    ''' i = 98 at (23,3) stays.
    ''' </summary>
    <Fact>
    Public Sub UndoRing_WrapsAfterAHundredStrokes()
        RunApp(Sub(f)
                   Click(f.picChipWindow, Cell(1, 0))
                   For i = 0 To 99
                       Click(f.picMapWindow, Cell(i Mod 25, i \ 25))
                   Next
                   Assert.Equal(0, f.iCurrentRetryBuff)
                   f.元に戻すToolStripMenuItem.PerformClick()
                   Assert.Equal(99, f.iCurrentRetryBuff)
                   Assert.Equal({New Point(1, 0), Point.Empty}, {f.iMatDat(23, 3), f.iMatDat(24, 3)})
                   f.やりなおしToolStripMenuItem.PerformClick()
                   Assert.Equal(New Point(1, 0), f.iMatDat(24, 3))
               End Sub)
    End Sub

    <Fact>
    Public Sub EdgeRules_BlockStampShiftTileAndCancelledResize()
        RunApp(Sub(f)
                   ' A 2×2 block stamped on the last column keeps only what fits.
                   Drag(f.picChipWindow, Cell(1, 1), Cell(2, 2))
                   Click(f.picMapWindow, Cell(31, 20))
                   ' Column 32 would be off the map, so only the block's left column, rows 20 and
                   ' 21, lands.
                   Assert.Equal({New Point(1, 1), New Point(1, 2)}, {f.iMatDat(31, 20), f.iMatDat(31, 21)})
                   ' A negative shift moves content left and up, repeating the last column and row.
                   f.iMatDat(31, 31) = New Point(3, 3)
                   Answer(Reply("-3"), Reply("-2"))
                   f.全体シフトToolStripMenuItem.PerformClick()
                   ' (31,31) moves to (28,29), and (31,31) keeps the tile by repeating the edge,
                   ' while (27,31) reads old column 30, which was empty.
                   Assert.Equal({New Point(3, 3), New Point(3, 3), Point.Empty}, {f.iMatDat(28, 29), f.iMatDat(31, 31), f.iMatDat(27, 31)})
                   ' Tiling past a size that is no multiple starts over from column and row 0.
                   f.iEvID(3, 1) = 6
                   Answer(Reply("40"), Reply("36"))
                   f.タイルToolStripMenuItem.PerformClick()
                   ' The map was 32 × 32, so (35,33) takes (35 − 32, 33 − 32) = (3,1).
                   Assert.Equal(6, f.iEvID(35, 33))
                   ' An empty answer to either size prompt leaves the map as it is.
                   Answer(Reply(""))
                   f.マップサイズ変更ToolStripMenuItem.PerformClick()
                   Answer(Reply("50"), Reply(""))
                   f.マップサイズ変更ToolStripMenuItem.PerformClick()
                   ' Neither cancelled prompt changed the 40 × 36 size or the tiled event.
                   Assert.Equal({40, 36, 6}, {f.iMapDatX, f.iMapDatY, f.iEvID(35, 33)})
               End Sub)
    End Sub

    ''' <summary>
    ''' The loader starts with the lines of header.txt and ends with those of footer.txt. Between
    ''' them the code adds the switch line and one case per character, each ending in break, so two
    ''' characters give two breaks.
    ''' </summary>
    <Fact>
    Public Sub JsLoader_CopiesHeaderAndFooterLinesAroundOneCasePerCharacter()
        RunApp(Sub(f)
                   f.キャラ画像ステータス(1).bEnemy = True
                   f.上書き保存ToolStripMenuItem.PerformClick()
                   Dim js = File.ReadAllLines("chara/src/loadCharaST.js")
                   Assert.Equal({"// loader", "function loadCharaST(NUM, ID, x, y){", vbTab & "switch(ID){", vbTab & vbTab & "case 1://chara01.png"}, js.Take(4))
                   Assert.Equal({vbTab & vbTab & "break;", vbTab & "}", "}"}, js.Skip(js.Length - 3))
                   Assert.Equal(2, js.Count(Function(l) l.Trim() = "break;"))
                   Assert.Contains(vbTab & vbTab & vbTab & "pMode.chara[NUM].bEnemy = true;", js)
                   ' Character 1 was set as an enemy and character 0 was not, so both forms of the
                   ' bEnemy line appear.
                   Assert.Contains(vbTab & vbTab & vbTab & "pMode.chara[NUM].bEnemy = false;", js)
               End Sub,
               Sub()
                   File.WriteAllLines("chara/src/header.txt", {"// loader", "function loadCharaST(NUM, ID, x, y){"})
                   File.WriteAllLines("chara/src/footer.txt", {vbTab & "}", "}"})
               End Sub)
    End Sub

    ''' <summary>
    ''' Of three records, the second names a missing image: only two characters load, and the third
    ''' keeps its own GDI_ID, 30 = 3 × 10, rather than being renumbered.
    ''' </summary>
    <Fact>
    Public Sub CharacterList_SkipsARecordWhoseImageIsMissing()
        ' Each record is 19 lines: the number, a GDI_ID of ten times it, the image name, 32 and
        ' 32, seven zeros and seven False.
        Dim record = Function(n As Integer, png As String) {n.ToString(), (n * 10).ToString(), png, "32", "32", "0", "0", "0", "0", "0", "0", "0"}.Concat(Enumerable.Repeat("False", 7))
        RunApp(Sub(f)
                   Assert.Equal(2, f.最大キャラ数)
                   Assert.Equal({"chara01.png", "chara02.png"}, {f.キャラ画像ステータス(0).Path, f.キャラ画像ステータス(1).Path})
                   Assert.Equal({10, 30}, {f.キャラ画像ステータス(0).GDI_ID, f.キャラ画像ステータス(1).GDI_ID})
               End Sub,
               Sub() File.WriteAllLines("chara/キャラのデータ.txt", {"3"}.Concat(record(1, "chara01.png")).Concat(record(2, "missing.png")).Concat(record(3, "chara02.png"))))
    End Sub
End Class
