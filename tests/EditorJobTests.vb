''' <summary>
''' The chip set editor and the character editor, opened from the main window's menus as modal
''' dialogs.
''' </summary>
Public Class EditorJobTests

    ''' <summary>
    ''' Two sessions of the chip editor on tile (2,1) of set 1: the first accepts with OK and the
    ''' second closes with the window's X. The checks after each menu click read what reached Form1
    ''' and the chip folder.
    ''' </summary>
    <Fact>
    Public Sub ChipEditor_StoresRadioBitsOnApplyAndRestoresOnClose()
        RunApp(Sub(f)
                   ' Armed before the menu click, since PerformClick does not return until the
                   ' modal editor closes; the step runs from a timer inside that modal loop.
                   Answer(Sub(d)
                              Dim ed = CType(d, formChipEdit)
                              ' The bit buttons show the selected tile of the set in the number box.
                              Assert.True(ed.rdb0_1.Checked)
                              ' Moving the number box to set 1 also moves Form1's iChipID. The
                              ' selected tile (0,0) of set 1 holds 0, so only rdb0_0 is checked.
                              ed.txtChipID.Value = 1
                              Assert.Equal(1, f.iChipID)
                              Assert.Equal("0", ed.txtChipDat.Text)
                              Assert.True(ed.rdb0_0.Checked)
                              ' The editor's palette is 24 px a cell, unlike the 32 px of Cell, so
                              ' this picks tile (2,1).
                              Click(ed.picChipWindow, New Point(2 * 24 + 16, 1 * 24 + 16))
                              ed.rdb0_1.PerformClick()
                              ed.rdb2_1.PerformClick()
                              ' Bits 0 and 2 give 1 + 4 = 5.
                              Assert.Equal("5", ed.txtChipDat.Text)
                              ed.btnOkay.PerformClick()
                          End Sub)
                   f.チップセット編集ToolStripMenuItem.PerformClick()
                   Assert.Equal("5", File.ReadAllLines("chip/chip1.txt")(1 * 16 + 2))
                   Assert.True(File.Exists("chip/chip1.txt.png"))
                   ' A PNG also exists for set 3, which this test never opened.
                   Assert.True(File.Exists("chip/chip3.txt.png"))
                   ' Closing with the window's X and answering Yes drops the edits, into the set
                   ' they were made in, though the number box has moved on to another.
                   Answer(Sub(d)
                              Dim ed = CType(d, formChipEdit)
                              Click(ed.picChipWindow, New Point(2 * 24 + 16, 1 * 24 + 16))
                              ed.rdb0_0.PerformClick()
                              ' Clearing bit 0 turns 5 into 4, and Form1's array, indexed set, x,
                              ' y, shows it at once, before any OK.
                              Assert.Equal(4, f.iChipDat(1, 2, 1))
                              ed.txtChipID.Value = 2
                              ed.Close()
                          End Sub,
                          Press(DialogResult.Yes))
                   f.チップセット編集ToolStripMenuItem.PerformClick()
                   ' Set 1 is back at 5, and set 2, where the number box ended, still holds 0.
                   Assert.Equal({5, 0}, {f.iChipDat(1, 2, 1), f.iChipDat(2, 2, 1)})
               End Sub,
               Sub() File.WriteAllLines("chip/chip0.txt", {"1"}.Concat(Enumerable.Repeat("0", 255))))
    End Sub

    ''' <summary>
    ''' One session of the character editor that applies twice with Button1: first with an empty
    ''' field, then after that field is given 0.
    ''' </summary>
    <Fact>
    Public Sub CharaEditor_ApplyStoresTheFields()
        RunApp(Sub(f)
                   Answer(Sub(d)
                              Dim ed = CType(d, formCharaEdit)
                              ed.ListBox1.SelectedIndex = 1
                              ed.HP.Text = "50"
                              ed.iHitOffsetW.Text = "4"
                              ed.txtCharaWidth.Text = "40"
                              ed.bRideOK.Checked = True
                              ' A field that holds no number stores none of the fields.
                              ed.iEnemDeadAmin.Text = ""
                              ' The failed apply opens a dialog that blocks Button1's click, so
                              ' this OK is armed first, nested inside the editor's own step.
                              Answer(Press(DialogResult.OK))
                              ed.Button1.PerformClick()
                              ' Character 1's MHP is still 0, so the 50 typed into HP was not
                              ' stored.
                              Assert.Equal(0, f.キャラ画像ステータス(1).MHP)
                              ed.iEnemDeadAmin.Text = "0"
                              ed.Button1.PerformClick()
                              ' Painting both previews here lets an exception in their paint code
                              ' fail the test through RunApp.
                              ed.PictureBox1.Refresh()
                              ed.PictureBox2.Refresh()
                              ' The hit box preview sizes itself to twice the frame plus 4 px.
                              Assert.Equal(84, ed.PictureBox2.Width)
                              ed.Close()
                          End Sub)
                   f.キャラデータ編集ToolStripMenuItem.PerformClick()
                   Dim c = f.キャラ画像ステータス(1)
                   Assert.Equal({50, 4, 40}, {c.MHP, c.iHitOffsetW, c.サイズ.X})
                   Assert.True(c.bRideOK)
                   Assert.Equal(0, f.キャラ画像ステータス(0).MHP)
               End Sub)
    End Sub

    ''' <summary>
    ''' Button2 and Button3 move the selected character up and down in both the editor's list and
    ''' Form1's list, carrying path, GDI_ID and image along.
    ''' </summary>
    <Fact>
    Public Sub CharaEditor_UpAndDownSwapWithTheNeighbour()
        RunApp(Sub(f)
                   Answer(Sub(d)
                              Dim ed = CType(d, formCharaEdit)
                              ed.ListBox1.SelectedIndex = 1
                              ed.Button2.PerformClick()
                              Assert.Equal(0, ed.ListBox1.SelectedIndex)
                              Assert.EndsWith("chara02.png", ed.ListBox1.Items(0).ToString())
                              Assert.Equal({"chara02.png", "chara01.png"}, {f.キャラ画像ステータス(0).Path, f.キャラ画像ステータス(1).Path})
                              Assert.Equal({2, 1}, {f.キャラ画像ステータス(0).GDI_ID, f.キャラ画像ステータス(1).GDI_ID})
                              ' Width 16 is the replaced chara02.png, so the image moved with its
                              ' record.
                              Assert.Equal(16, f.キャラ画像ステータス(0).画像.Width)
                              ed.Button3.PerformClick()
                              Assert.Equal(1, ed.ListBox1.SelectedIndex)
                              ' A second down at index 1, the last of the two, leaves the order
                              ' unchanged, as the check after the dialog shows.
                              ed.Button3.PerformClick()
                              ed.Close()
                          End Sub)
                   f.キャラデータ編集ToolStripMenuItem.PerformClick()
                   Assert.Equal({"chara01.png", "chara02.png"}, {f.キャラ画像ステータス(0).Path, f.キャラ画像ステータス(1).Path})
                   Assert.Equal(16, f.キャラ画像ステータス(1).画像.Width)
               End Sub,
               Sub() Call New Bitmap(16, 24).Save("chara/chara02.png"))
    End Sub

    ''' <summary>
    ''' Button4, Button5 and Button6 fill the flags and the AI box from three presets. Each preset
    ''' is stored with Button1 and read back from Form1's character 0.
    ''' </summary>
    <Fact>
    Public Sub CharaEditor_PresetsSetAiAndFlags()
        RunApp(Sub(f)
                   Answer(Sub(d)
                              Dim ed = CType(d, formCharaEdit)
                              ed.Button4.PerformClick()
                              ed.Button1.PerformClick()
                              Dim c = f.キャラ画像ステータス(0)
                              Assert.Equal({True, True, False}, {c.bEnemy, c.bLandingAble, c.bNoGravity})
                              Dim walking = c.AI
                              ed.Button5.PerformClick()
                              ed.Button1.PerformClick()
                              c = f.キャラ画像ステータス(0)
                              Assert.Equal({True, False, True, True}, {c.bEnemy, c.bLandingAble, c.bNoGravity, c.bThroughWall})
                              Dim flying = c.AI
                              ed.Button6.PerformClick()
                              ed.Button1.PerformClick()
                              c = f.キャラ画像ステータス(0)
                              Assert.Equal({False, True, True}, {c.bEnemy, c.bHitableOnlyMap, c.throughOK})
                              ' Each preset puts a different AI number in the box.
                              Assert.Equal(3, {walking, flying, c.AI}.Distinct().Count())
                              ed.Close()
                          End Sub)
                   f.キャラデータ編集ToolStripMenuItem.PerformClick()
               End Sub)
    End Sub
End Class
