''' <summary>
''' The pad (aForm2): the hot spot that opens it, its views, its tiles and its buttons.
''' </summary>
Public Class PadTests

    ''' <summary>
    ''' Settings are saved and Options is shown, then the pointer goes to the screen's origin and
    ''' the helper waits for the pad. The stored settings must therefore leave a hot spot that
    ''' covers that point.
    ''' </summary>
    Private Shared Sub ShowPadByHotSpot()
        JumpPad.My.Settings.Save()
        Forms.Form3.Show()
        Cursor.Position = New Point(0, 0)
        Assert.True(PumpUntil(Function() Forms.aForm2.Visible))
    End Sub

    ''' <summary>
    ''' The names are sorted, so an expected string such as "Hello App,World" doesn't depend on the
    ''' order in which the pad adds tiles.
    ''' </summary>
    Private Shared Function Tiles() As String
        Return String.Join(",", Forms.aForm2.Panel1.Controls.Cast(Of Control)().Select(Function(Tile) Tile.Name).OrderBy(Function(Name) Name))
    End Function

    ''' <summary>
    ''' Cast throws if Panel1 holds anything but PictureBoxes, and Single throws unless exactly one
    ''' tile carries the name, so a repeated name fails here too.
    ''' </summary>
    Private Shared Function Tile(ByVal Name As String) As PictureBox
        Return Forms.aForm2.Panel1.Controls.Cast(Of PictureBox)().Single(Function(Each_) Each_.Name = Name)
    End Function

    ''' <summary>
    ''' Makes the same program reachable two ways, as a start-menu shortcut and as a file in slot
    ''' 1's folder, so a Tag ending in .lnk or .exe shows which view is up.
    ''' </summary>
    Private Shared Sub WorldInTheStartMenuAndInFolder1()
        Shortcut(StartMenu() & "/world.lnk", Program(Data & "/apps/world.exe"))
        JumpPad.My.Settings.CustomFolder1 = Data & "/apps"
    End Sub

    <Fact>
    Public Sub PointerInTheCornerShowsThePadTopmostOverTheDimLayer()
        OnForms(Sub()
                    ShowPadByHotSpot()
                    Assert.True(Forms.aForm2.TopMost)
                    Assert.Equal(FormBorderStyle.None, Forms.aForm2.FormBorderStyle)
                    Assert.True(Forms.Form1.Visible)
                    Assert.Equal(Screen.PrimaryScreen.Bounds, Forms.Form1.Bounds)
                End Sub)
    End Sub

    <Theory>
    <InlineData("TopLeft", 0, 0)>
    <InlineData("TopRight", 1, 0)>
    <InlineData("BottomLeft", 0, 1)>
    <InlineData("BottomRight", 1, 1)>
    Public Sub EachCornerOpensThePadOnlyInsideItsSquare(ByVal Corner As String, ByVal Right As Integer, ByVal Bottom As Integer)
        OnForms(Sub()
                    ' After TopLeft is cleared, only the corner under test is turned on, with a
                    ' 20-pixel square.
                    JumpPad.My.Settings.TopLeft = False
                    JumpPad.My.Settings(Corner) = True
                    JumpPad.My.Settings.HSPixels = 20
                    JumpPad.My.Settings.Save()
                    Forms.Form3.Show()
                    Dim Size As Size = Screen.PrimaryScreen.Bounds.Size
                    ' Just outside the square, then just inside it.
                    Cursor.Position = New Point(If(Right = 1, Size.Width - 22, 21), If(Bottom = 1, Size.Height - 1, 0))
                    ' Trace for BottomRight on a 1920 by 1080 screen: at 1898,1079, which is 22
                    ' pixels in from the right on the bottom row, the pad must stay hidden for
                    ' half a second. At 1900,1060, which is 20 pixels in from each edge, it must
                    ' open. The left corners use x 21 and then 20.
                    Assert.False(PumpUntil(Function() Forms.aForm2.Visible, 0.5))
                    Cursor.Position = New Point(If(Right = 1, Size.Width - 20, 20), If(Bottom = 1, Size.Height - 20, 20))
                    Assert.True(PumpUntil(Function() Forms.aForm2.Visible))
                End Sub)
    End Sub

    <Fact>
    Public Sub AVisiblePadIsNotShownAgainAndAeroKeepsTheBorder()
        OnForms(Sub()
                    JumpPad.My.Settings.UseAero = True
                    ShowPadByHotSpot()
                    Assert.Equal(FormBorderStyle.Sizable, Forms.aForm2.FormBorderStyle)
                    ' The pointer still rests in the corner, so a dim layer that stays hidden
                    ' shows that the hot spot doesn't reopen a pad that is already visible.
                    Forms.Form1.Hide()
                    Assert.False(PumpUntil(Function() Forms.Form1.Visible, 0.5))
                End Sub)
    End Sub

    <Fact>
    Public Sub WithoutDimScreenNoDimLayerIsShown()
        OnForms(Sub()
                    JumpPad.My.Settings.DimScreen = False
                    ShowPadByHotSpot()
                    Assert.False(Forms.Form1.Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub StartMenuViewShowsTheShortcutsAtAnyDepthInTitleCaseWithIcons()
        OnForms(Sub()
                    Dim Menu As String = StartMenu()
                    ' A shortcut two folders deep is still listed. Its tile takes the file name in
                    ' title case without .lnk, its Tag holds the shortcut's path, and both tile
                    ' and icon are 32 pixels.
                    Shortcut(Menu & "/tools/deep/hello app.lnk", Program(Data & "/apps/hello.exe"), "Says hello", Data & "/apps")
                    Shortcut(Menu & "/world.lnk", Program(Data & "/apps/world.exe"))
                    Forms.aForm2.Show()
                    Assert.Equal("Hello App,World", Tiles())
                    Assert.Equal(Menu & "/tools/deep/hello app.lnk", Tile("Hello App").Tag)
                    Assert.Equal(New Size(32, 32), Tile("Hello App").Size)
                    Assert.Equal(32, Tile("Hello App").Image.Width)
                End Sub)
    End Sub

    <Fact>
    Public Sub StartMenuViewLeavesOutMissingNonProgramAndUninstallTargetsAndRepeatedNames()
        OnForms(Sub()
                    Dim Menu As String = StartMenu()
                    ' gone.lnk points at a file that is never made, and readme.lnk at a text file.
                    ' These, the three named programs and one of the two editor shortcuts with a
                    ' repeated name are all left out, so only Editor remains.
                    Shortcut(Menu & "/gone.lnk", Data & "/apps/gone.exe")
                    File.WriteAllText(Data & "/readme.txt", "")
                    Shortcut(Menu & "/readme.lnk", Data & "/readme.txt")
                    For Each Name As String In New String() {"unins000", "icons", "rundll32"}
                        Shortcut(Menu & "/" & Name & ".lnk", Program(Data & "/apps/" & Name & ".exe"))
                    Next
                    Shortcut(Menu & "/editor.lnk", Program(Data & "/apps/editor.exe"))
                    Shortcut(Menu & "/more/editor.lnk", Program(Data & "/apps/editor2.exe"))
                    Forms.aForm2.Show()
                    Assert.Equal("Editor", Tiles())
                End Sub)
    End Sub

    <Theory>
    <InlineData(False, False, 0, 48)>
    <InlineData(True, True, 40, 40)>
    Public Sub TilesTakeTheIconSize(ByVal Size32 As Boolean, ByVal Custom As Boolean, ByVal CustomSize As Integer, ByVal Expected As Integer)
        OnForms(Sub()
                    Shortcut(StartMenu() & "/world.lnk", Program(Data & "/apps/world.exe"))
                    ' With neither setting on, tiles are 48 pixels; once CustomTileSize is on,
                    ' CustomTile's 40 wins over TileSize.
                    JumpPad.My.Settings.TileSize = Size32
                    JumpPad.My.Settings.CustomTileSize = Custom
                    JumpPad.My.Settings.CustomTile = CustomSize
                    Forms.aForm2.Show()
                    Assert.Equal(Expected, Tile("World").Width)
                End Sub)
    End Sub

    <Fact>
    Public Sub ClickingATileStartsItsFileAndHidesThePadAndTheDimLayer()
        OnForms(Sub()
                    ' Slot 1 becomes the folder that holds hello.exe, found by cutting the file
                    ' name off its path. The test takes hello.exe.ran appearing within 10 seconds
                    ' as the sign that the tile's file was started.
                    JumpPad.My.Settings.CustomFolder1 = Program(Data & "/apps/hello.exe").Replace("/hello.exe", "")
                    Forms.Form1.Show()
                    Forms.aForm2.Show()
                    LeftClick(Forms.aForm2.pC1)
                    LeftClick(Tile("Hello"))
                    Assert.False(Forms.aForm2.Visible)
                    Assert.False(Forms.Form1.Visible)
                    Assert.True(PumpUntil(Function() File.Exists(Data & "/apps/hello.exe.ran"), 10))
                End Sub)
    End Sub

    <Fact>
    Public Sub ACustomFolderSlotShowsTheFolderAndItsFilesAndAnUnsetSlotDoesNothing()
        OnForms(Sub()
                    Dim Folder As String = Data & "/my stuff"
                    Directory.CreateDirectory(Folder)
                    File.WriteAllText(Folder & "/notes.txt", "")
                    Using Picture As New Bitmap(4, 4)
                        Picture.Save(Folder & "/photo.png", Imaging.ImageFormat.Png)
                    End Using
                    JumpPad.My.Settings.CustomFolder1 = Folder
                    Forms.aForm2.Show()
                    ' Slot 1's button shows an image and the folder name as its tool tip. In its
                    ' view, a picture file shows itself through ImageLocation and other files get
                    ' an image. This test doesn't set slot 2, and clicking it leaves the tiles as
                    ' they were.
                    Assert.NotNull(Forms.aForm2.pC1.Image)
                    Assert.Equal("my stuff", Forms.aForm2.ToolTip1.GetToolTip(Forms.aForm2.pC1))
                    LeftClick(Forms.aForm2.pC1)
                    Assert.Equal("Notes,Photo", Tiles())
                    Assert.Equal(Folder & "/photo.png", Tile("Photo").ImageLocation)
                    Assert.NotNull(Tile("Notes").Image)
                    LeftClick(Forms.aForm2.pC2)
                    Assert.Equal("Notes,Photo", Tiles())
                End Sub)
    End Sub

    <Fact>
    Public Sub StartMenuButtonShowsTheStartMenuAgain()
        OnForms(Sub()
                    WorldInTheStartMenuAndInFolder1()
                    Forms.aForm2.Show()
                    ' The Tag gives away the view: .exe from slot 1's folder, then .lnk once
                    ' pstart brings the start menu back.
                    LeftClick(Forms.aForm2.pC1)
                    Assert.Equal("World", Tiles())
                    Assert.EndsWith("/world.exe", Tile("World").Tag)
                    LeftClick(Forms.aForm2.pstart)
                    Assert.EndsWith("/world.lnk", Tile("World").Tag)
                End Sub)
    End Sub

    <Fact>
    Public Sub FilesDroppedOnFavOrCopiedFromATileLandInTheFavView()
        OnForms(Sub()
                    Shortcut(StartMenu() & "/world.lnk", Program(Data & "/apps/world.exe"))
                    File.WriteAllText(Data & "/dropped.txt", "")
                    Forms.aForm2.Show()
                    ' A file dropped on pFaves and a tile copied through the menu both land in the
                    ' Fav folder. Copying the same tile again only shows a message, and Delete
                    ' stays disabled outside the Fav view.
                    Assert.True(Directory.Exists(Fav))
                    DragFileOnto(Data & "/dropped.txt", Forms.aForm2.pFaves)
                    Assert.True(PumpUntil(Function() File.Exists(Fav & "/dropped.txt")))
                    Raise(Tile("World"), "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0))
                    Assert.False(Forms.aForm2.DeleteItemToolStripMenuItem.Enabled)
                    Forms.aForm2.CopyToFavToolStripMenuItem.PerformClick()
                    Assert.Equal("world.lnk is already in the Fav folder.", MessageOf(Sub() Forms.aForm2.CopyToFavToolStripMenuItem.PerformClick()))
                    LeftClick(Forms.aForm2.pFaves)
                    Assert.Equal("Dropped,World", Tiles())
                End Sub)
    End Sub

    <Fact>
    Public Sub DeleteItemInTheFavViewDeletesTheFileAndShowsTheViewAgain()
        OnForms(Sub()
                    Forms.aForm2.Show()
                    File.WriteAllText(Fav & "/one.txt", "")
                    File.WriteAllText(Fav & "/two.txt", "")
                    LeftClick(Forms.aForm2.pFaves)
                    Raise(Tile("One"), "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0))
                    ' In the Fav view, Delete is enabled; it removes the file from disk and
                    ' rebuilds the view.
                    Assert.True(Forms.aForm2.DeleteItemToolStripMenuItem.Enabled)
                    Forms.aForm2.DeleteItemToolStripMenuItem.PerformClick()
                    Assert.False(File.Exists(Fav & "/one.txt"))
                    Assert.Equal("Two", Tiles())
                End Sub)
    End Sub

    <Theory>
    <InlineData(False, 3)>
    <InlineData(True, 3)>
    <InlineData(True, 1)>
    Public Sub CloseButtonsCloseTheDimLayerAndHideOrWithRefreshDisposeThePad(ByVal Refresh As Boolean, ByVal Close As Integer)
        OnForms(Sub()
                    JumpPad.My.Settings.RefreshIcons = Refresh
                    Dim Menu As String = StartMenu()
                    Shortcut(Menu & "/world.lnk", Program(Data & "/apps/world.exe"))
                    ShowPadByHotSpot()
                    Dim Pad As aForm2 = Forms.aForm2
                    ' Both forms are taken before the click, since reading a disposed default
                    ' instance again gives a new form. Close 1 clicks PictureBox1 and other values
                    ' click PictureBox3; only with RefreshIcons is the pad disposed.
                    Dim Dim_ As Form1 = Forms.Form1
                    LeftClick(If(Close = 1, Pad.PictureBox1, Pad.PictureBox3))
                    Assert.True(Dim_.IsDisposed)
                    Assert.False(Pad.Visible)
                    Assert.Equal(Refresh, Pad.IsDisposed)
                    Shortcut(Menu & "/hello.lnk", Program(Data & "/apps/hello.exe"))
                    ' A disposed pad comes back as a new instance that lists the shortcut added
                    ' after the close, while a kept pad still shows its first list.
                    Forms.aForm2.Show()
                    Assert.Equal(If(Refresh, "Hello,World", "World"), Tiles())
                End Sub)
    End Sub

    <Fact>
    Public Sub OptionsButtonHidesThePadAndShowsOptions()
        OnForms(Sub()
                    ShowPadByHotSpot()
                    ' With the pointer off the corner, the hot spot can't reopen the pad, and
                    ' Options must stay visible for half a second.
                    Cursor.Position = New Point(400, 400)
                    LeftClick(Forms.aForm2.PictureBox2)
                    Assert.False(Forms.aForm2.Visible)
                    Assert.False(PumpUntil(Function() Not Forms.Form3.Visible, 0.5))
                End Sub)
    End Sub

    <Fact>
    Public Sub WithShortPathsTheViewsStillListTheirFiles()
        OnForms(Sub()
                    ' Only the end of each Tag is checked, since short paths may spell the folders
                    ' before it differently.
                    JumpPad.My.Settings.UseShortPath = True
                    WorldInTheStartMenuAndInFolder1()
                    Forms.aForm2.Show()
                    Assert.EndsWith("/world.lnk", Tile("World").Tag)
                    LeftClick(Forms.aForm2.pC1)
                    Assert.EndsWith("/world.exe", Tile("World").Tag)
                End Sub)
    End Sub

    <Fact>
    Public Sub TheWheelScrollsTheTilePanelUnderThePointer()
        OnForms(Sub()
                    ' Sixty files make the tile panel tall enough to scroll; activating the pad
                    ' twice must keep the same Owner.
                    For Number As Integer = 1 To 60
                        File.WriteAllText(Data & "/file" & Number & ".txt", "")
                    Next
                    JumpPad.My.Settings.CustomFolder1 = Data
                    JumpPad.My.Settings.RefreshIcons = True
                    Forms.aForm2.Show()
                    Raise(Forms.aForm2, "OnActivated", EventArgs.Empty)
                    Dim Owner As Form = Forms.aForm2.Owner
                    Raise(Forms.aForm2, "OnActivated", EventArgs.Empty)
                    Assert.Same(Owner, Forms.aForm2.Owner)
                    LeftClick(Forms.aForm2.pC1)
                    Dim Panel As Panel = Forms.aForm2.Panel1
                    Cursor.Position = Panel.PointToScreen(New Point(Panel.Width \ 2, Panel.Height \ 2))
                    ' Button 5 is one wheel notch down, with a delta of -120.
                    ' ScrollPanelMessageFilter then sets Y to -0 - (-120) = 120, and
                    ' AutoScrollPosition reads that back as -120.
                    Process.Start("xdotool", "click 5").WaitForExit()
                    Assert.True(PumpUntil(Function() Panel.AutoScrollPosition.Y = -120))
                    ' The pad that the close button disposes takes its filter along: a wheel turn
                    ' over the next pad must not reach it.
                    LeftClick(Forms.aForm2.PictureBox3)
                    Forms.aForm2.Show()
                    Process.Start("xdotool", "click 5").WaitForExit()
                    ' Pumps messages for 0.3 seconds so that the second wheel turn is handled
                    ' before the test ends.
                    PumpUntil(Function() False, 0.3)
                End Sub)
    End Sub

    <Fact>
    Public Sub OnLoadWithCompositionOnThePadTakesTheGlass()
        OnForms(Sub()
                    ' A background image set before Show must be cleared when the pad takes the
                    ' glass on load.
                    Forms.aForm2.BackgroundImage = New Bitmap(2, 2)
                    Forms.aForm2.Show()
                    Assert.True(Forms.aForm2.AeroEnabled)
                    Assert.Equal(Color.Black, Forms.aForm2.BackColor)
                    Assert.Null(Forms.aForm2.BackgroundImage)
                End Sub)
    End Sub
End Class
