Imports System.Reflection
Imports System.Windows.Forms
Imports CamBam
Imports CamBam.CAD
Imports CamBam.UI
Imports ClassLibrary_nummove
Imports Xunit

''' <summary>
''' Each test starts the host stand-in as stubs/Host does, opens the window from the Plugins menu
''' and works it through its own controls. The drawing: a PolyRectangle from (10,10) to (30,20)
''' and a Polyline through (50,0), (60,10) and (70,0).
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own host window, drawing
    ''' and entities; only MyPlugin's shared fields carry over from one test to the next.
    ''' </summary>
    Private ReadOnly ui As CamBamUI = Host.Program.Start()
    Private ReadOnly rect As Entity = ui.ActiveView.CADFile.ActiveLayer.Entities(0)
    Private ReadOnly line As Entity = ui.ActiveView.CADFile.ActiveLayer.Entities(1)
    ''' <summary>
    ''' The starting bounding box of rect, as Box returns it: min (10, 10, 0), max (30, 20, 0).
    ''' </summary>
    Private ReadOnly start As Double() = {10, 10, 0, 30, 20, 0}
    Private win As MainWin

    Public Sub New()
        ThisApplication.TopWindow.Show()
        win = Open()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Hiding disposes the window and sets the shared MyPlugin.InUse back to False, as the hide
        ' test checks; without it the next test's menu click would return before opening anything.
        If Not win.IsDisposed Then Click("Button_Hide")
        ThisApplication.TopWindow.Dispose()
    End Sub

    Private Function Open() As MainWin
        ui.Menus.mnuPlugins.DropDownItems(0).PerformClick()
        ' Single fails when no window opened or when one from an earlier test is still open.
        Return Application.OpenForms.OfType(Of MainWin)().Single()
    End Function

    ' A control of the window by name, with its tab brought to the front.
    Private Function Ctl(Of T As Control)(ByVal name As String) As T
        ' Find searches every nested container; indexing the result throws when no control has the
        ' name.
        Dim found = win.Controls.Find(name, True)(0), page = found
        Do Until page Is Nothing OrElse TypeOf page Is TabPage
            page = page.Parent
        Loop
        ' Controls on a tab that is not selected are not visible, and PerformClick and Focus do
        ' nothing on a control that cannot be selected, so its tab is brought to the front first.
        If page IsNot Nothing Then CType(page.Parent, TabControl).SelectedTab = CType(page, TabPage)
        Return CType(found, T)
    End Function

    Private Sub Click(ByVal ParamArray names() As String)
        For Each name In names
            Ctl(Of Button)(name).PerformClick()
        Next
    End Sub

    Private Sub Radio(ByVal name As String)
        Ctl(Of RadioButton)(name).PerformClick()
    End Sub

    Private Sub SetText(ByVal name As String, ByVal text As String)
        Ctl(Of TextBox)(name).Text = text
    End Sub

    ' Types into a box; then focus leaves it for the Move button, which validates the box.
    Private Sub Type(ByVal name As String, ByVal text As String)
        Ctl(Of TextBox)(name).Focus()
        SetText(name, text)
        ' Moving focus away raises the box's Validating and Validated events; the typed-value
        ' tests depend on this step for the window to act on the text.
        Ctl(Of Button)("Move").Focus()
    End Sub

    ' A key through the box's KeyPress; True when the box takes it.
    Private Function Press(ByVal name As String, ByVal key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        ' OnKeyPress is protected, so it is reached through reflection; this raises the box's
        ' KeyPress event with no keyboard, and a handler refuses a key by setting Handled.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Ctl(Of TextBox)(name), {e})
        Return Not e.Handled
    End Function

    Private Sub Selected(ByVal ParamArray entities() As Entity)
        ui.ActiveView.Select(entities)
    End Sub

    ' The bounding box as min X, Y, Z, max X, Y, Z.
    Private Function Box(ByVal e As Entity) As Double()
        Dim min, max As Geom.Point3F
        e.GetExtrema(min, max, True)
        ' Rounding to six places lets turned shapes compare equal to whole numbers, since the
        ' cosine of 90° in doubles is about 6e-17, not 0.
        Return {min.X, min.Y, min.Z, max.X, max.Y, max.Z}.Select(Function(v) Math.Round(v, 6)).ToArray()
    End Function

    Private Function Log() As String
        ' The log is the only TextBox placed directly on the host window; the view is a ListBox
        ' and the menu a MenuStrip.
        Return ThisApplication.TopWindow.Controls.OfType(Of TextBox)().Single().Text
    End Function

    Private Sub Undo()
        ' The first top-level item is Edit and its first item Undo, which pops the latest undo
        ' point and refreshes the view.
        CType(ThisApplication.TopWindow.MainMenuStrip.Items(0), ToolStripMenuItem).DropDownItems(0).PerformClick()
    End Sub

    ' Hands the modal dialog that the next click opens to answer, inside the dialog's own loop.
    Private Sub OnDialog(ByVal answer As Action(Of Form))
        ' A WinForms timer ticks on the UI thread, so it keeps firing inside the modal dialog's
        ' own message loop and answers the dialog before the click returns.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                   If dialog Is Nothing Then Return
                                   timer.Dispose()
                                   answer(dialog)
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub Start_OneMenuItemOpensTheWindowAndNoneWhileInUse()
        Assert.Equal(1, ui.Menus.mnuPlugins.DropDownItems.Count)
        Assert.True(win.Visible And MyPlugin.InUse)
        Assert.Equal({"NumMove", "Move", "Rotate"}, {win.Text, Ctl(Of TabPage)("Tab1").Text, Ctl(Of TabPage)("Tab2").Text})
        Assert.Equal("Linux", Ctl(Of Label)("Label_version").Text)
        Click("Button_Hide")
        ' InUse is set by hand so the click returns at once, then cleared because the next test's
        ' Open needs it False.
        MyPlugin.InUse = True
        ui.Menus.mnuPlugins.DropDownItems(0).PerformClick()
        MyPlugin.InUse = False
        Assert.Empty(Application.OpenForms.OfType(Of MainWin)())
    End Sub

    <Fact>
    Public Sub StepMove_MovesTheSelectionByTheStepOneUndoPointAClick()
        Selected(rect, line)
        SetText("TextBox_step", "5")
        ' With step 5 rect goes from (10,10,0)-(30,20,0) to (15,5,5)-(35,15,5), and line from
        ' (50,0,0)-(70,10,0) to (55,-5,5)-(75,5,5).
        Click("Button_Xplus", "Button_Ymoins", "Button_Zplus")
        Assert.Equal({15.0, 5, 5, 35, 15, 5}, Box(rect))
        Assert.Equal({55.0, -5, 5, 75, 5, 5}, Box(line))
        Click("Button_Xmoins", "Button_Yplus", "Button_Zmoins")
        Assert.Equal(start, Box(rect))
        ' Undo takes back only the last click, Button_Zmoins, so Z returns to 5 while X and Y stay
        ' at the start: one undo point per click.
        Undo()
        Assert.Equal({10.0, 10, 5, 30, 20, 5}, Box(rect))
    End Sub

    <Fact>
    Public Sub EmptySelection_AddsNoUndoPointAndLeavesTheFileUnmodified()
        Selected(rect)
        Click("Button_Xplus")
        ui.ActiveView.CADFile.Modified = False
        Selected()
        Click("Button_Xplus", "Button_rot_plusZ")
        Type("TextBox_X", "4")
        Assert.False(ui.ActiveView.CADFile.Modified)
        ' Undo takes back the first move; had the empty-selection actions pushed an undo point of
        ' their own, this Undo would pop that one and rect would stay at X 15.
        Undo()
        Assert.Equal(start, Box(rect))
    End Sub

    <Fact>
    Public Sub TypedMove_MovesByTheValueThenClearsTheBox()
        Selected(rect)
        Type("TextBox_X", "7")
        Type("TextBox_Y", "-2.5")
        Type("TextBox_Z", "3")
        ' 7, -2.5 and 3 are added to rect's box: (17, 7.5, 3)-(37, 17.5, 3).
        Assert.Equal({17.0, 7.5, 3, 37, 17.5, 3}, Box(rect))
        Assert.Equal("", Ctl(Of TextBox)("TextBox_X").Text & Ctl(Of TextBox)("TextBox_Y").Text & Ctl(Of TextBox)("TextBox_Z").Text)
    End Sub

    <Fact>
    Public Sub ZeroOrEmptyValues_MoveAndRotateNothing()
        Selected(rect)
        Type("TextBox_X", "0")
        Type("TextBox_Y", "")
        Type("TextBox_Zrot", "0")
        Type("TextBox_Xrot", "")
        Assert.False(ui.ActiveView.CADFile.Modified)
        Assert.Equal(start, Box(rect))
        Assert.Equal({"", "0"}, {Ctl(Of TextBox)("TextBox_X").Text, Ctl(Of TextBox)("TextBox_Zrot").Text})
    End Sub

    <Fact>
    Public Sub AbsoluteMove_PutsTheCentreOfTheCombinedBoxOnTheCoordinate()
        Ctl(Of CheckBox)("CheckBox_absolute").Checked = True
        Selected(rect, line)
        Type("TextBox_X", "100")
        Type("TextBox_Y", "0")
        Type("TextBox_Z", "5")
        ' The combined box runs from (10, 0, 0) to (70, 20, 0), centre (40, 10, 0); the target
        ' (100, 0, 5) gives both entities the offset (60, -10, 5).
        Assert.Equal({70.0, 0, 5, 90, 10, 5}, Box(rect))
        Assert.Equal({110.0, -10, 5, 130, 0, 5}, Box(line))
    End Sub

    <Fact>
    Public Sub CopyMode_ActsOnClonesAndUndoRestoresTheLayer()
        Dim entities = ui.ActiveView.CADFile.ActiveLayer.Entities
        Ctl(Of CheckBox)("CheckBox_copy").Checked = True
        Selected(rect)
        SetText("TextBox_step", "5")
        Click("Button_Xplus")
        Dim clone = ui.ActiveView.SelectedEntities.Single()
        ' The clone is appended at the end of the layer and becomes the selection, while rect
        ' stays put.
        Assert.Equal(New Entity() {rect, line, clone}, entities)
        Assert.Equal(start, Box(rect))
        Assert.Equal({15.0, 10, 0, 35, 20, 0}, Box(clone))
        Undo()
        Assert.Equal(New Entity() {rect, line}, entities)
        Selected(rect)
        ' Button_90 sets the rotate step to 90; the new clone takes the dropped one's place, so
        ' the layer again holds three.
        Click("Button_90", "Button_rot_plusZ")
        Assert.Equal(3, entities.Count)
        Assert.Equal(start, Box(rect))
        ' Turning +90° about Z maps (x, y) to (-y, x): corner (10, 10) goes to (-10, 10) and (30,
        ' 20) to (-20, 30).
        Assert.Equal({-20.0, 10, 0, -10, 30, 0}, Box(ui.ActiveView.SelectedEntities.Single()))
    End Sub

    <Fact>
    Public Sub StepRotate_TurnsAboutTheOriginAndNegatesY()
        Selected(rect)
        SetText("TextBox_step_rotate", "90")
        Click("Button_rot_plusZ")
        Assert.Equal({-20.0, 10, 0, -10, 30, 0}, Box(rect))
        ' After turning back on Z, the Y step leaves X at 0 and gives Z the old X range 10 to 30,
        ' which is RotY at -90°: c = 0, s = -1, so x' = -z and z' = x.
        Click("Button_rot_moinsZ", "Button_rot_plusY")
        Assert.Equal({0.0, 10, 10, 0, 20, 30}, Box(rect))
    End Sub

    <Fact>
    Public Sub RotateAboutTheSelectionCentre_LogsIt()
        Radio("RadioButton_select")
        Selected(rect, line)
        Click("Button_90", "Button_rot_plusZ")
        ' The pivot is the combined box centre (40, 10, 0): (x, y) goes to (40 - (y - 10), 10 + (x
        ' - 40)), so (10, 10) lands at (40, -20) and (30, 20) at (30, 0).
        Assert.Equal({30.0, -20, 0, 40, 0, 0}, Box(rect))
        Assert.Contains("Selection - X Center: 40  Y Center: 10  Z Center: 0", Log())
    End Sub

    <Fact>
    Public Sub RotateAboutEachEntitysCentre_LogsEachOneAndTakesThePolyRectanglesPolyline()
        Radio("RadioButton_obj")
        Selected(rect, line)
        Click("Button_90", "Button_rot_plusZ")
        Assert.Equal({15.0, 5, 0, 25, 25, 0}, Box(rect))
        ' The centroid of line is the mean of its points, (60, 10/3); it stays there only when
        ' line turns about that point, since turning about its box centre (60, 5) would move it to
        ' about (61.667, 5).
        Dim centroid = line.GetCentroid()
        Assert.Equal(60, centroid.X, 6)
        Assert.Equal(10 / 3, centroid.Y, 6)
        Assert.Contains("Entity: " & rect.ID & "   X Center: 20  Y Center: 15  Z Center: 0", Log())
        Assert.Contains("Entity: " & line.ID & "   X Center: 60", Log())
    End Sub

    <Fact>
    Public Sub RotateAboutTheFixedPoint_CountsBlankBoxesAsZero()
        Radio("RadioButton_fix")
        SetText("TextBox_x_center", "100")
        Selected(rect)
        Click("Button_90", "Button_rot_plusZ")
        ' The pivot is (100, 0, 0) with blank Y and Z read as zero: (x, y) goes to (100 - y, x -
        ' 100), so (10, 10) lands at (90, -90) and (30, 20) at (80, -70).
        Assert.Equal({80.0, -90, 0, 90, -70, 0}, Box(rect))
    End Sub

    <Fact>
    Public Sub TypedRotate_TurnsByTheAngleThenClearsTheBox()
        Selected(rect)
        Type("TextBox_Xrot", "90")
        ' RotX at +90° maps (y, z) to (-z, y): Y range 10 to 20 becomes the Z range and Y becomes
        ' 0.
        Assert.Equal({10.0, 0, 10, 30, 0, 20}, Box(rect))
        Type("TextBox_Xrot", "-90")
        Type("TextBox_Yrot", "90")
        Assert.Equal({0.0, 10, 10, 0, 20, 30}, Box(rect))
        Type("TextBox_Yrot", "-90")
        Type("TextBox_Zrot", "90")
        Assert.Equal({-20.0, 10, 0, -10, 30, 0}, Box(rect))
        Assert.Equal("", Ctl(Of TextBox)("TextBox_Zrot").Text)
    End Sub

    <Fact>
    Public Sub RotateStepPresets_SetTheRotateStep()
        For Each preset In {"1", "5", "15", "45", "90", "180"}
            Click("Button_" & preset)
            Assert.Equal(preset, Ctl(Of TextBox)("TextBox_step_rotate").Text)
        Next
    End Sub

    <Fact>
    Public Sub RotationCentreRadios_KeepExactlyOneChecked()
        Dim radios = {"RadioButton_ori", "RadioButton_select", "RadioButton_obj", "RadioButton_fix"}
        ' Going in reverse ends on RadioButton_ori, which is checked when the window opens, so
        ' every click moves the check from another radio.
        For Each name In radios.Reverse()
            Radio(name)
            Assert.Equal({name}, radios.Where(Function(r) Ctl(Of RadioButton)(r).Checked))
        Next
    End Sub

    <Fact>
    Public Sub KeyFilter_TakesDigitsOneDotBackspaceAndALeadingMinus()
        For Each key In "0123456789.-" & ControlChars.Back
            ' The key itself is the message shown when the assertion fails.
            Assert.True(Press("TextBox_X", key), key)
        Next
        SetText("TextBox_X", "-1.5")
        Assert.False(Press("TextBox_X", "."c))
        Assert.False(Press("TextBox_X", "-"c))
        Assert.False(Press("TextBox_X", "a"c))
        SetText("TextBox_Y", "2")
        ' Escape (character 27) in the Z box clears the X and Y boxes as well.
        Press("TextBox_Z", ChrW(27))
        Assert.Equal("", Ctl(Of TextBox)("TextBox_X").Text & Ctl(Of TextBox)("TextBox_Y").Text)
    End Sub

    <Fact>
    Public Sub KeyFilter_StepBoxesRefuseMinusAndEscapeFromAnyMinusBoxClearsTheMoveBoxes()
        SetText("TextBox_step", "")
        SetText("TextBox_step_rotate", "")
        Assert.False(Press("TextBox_step", "-"c))
        Assert.False(Press("TextBox_step_rotate", "-"c))
        SetText("TextBox_X", "3")
        ' Escape in the rotate step box leaves the move boxes alone; the same key in TextBox_Zrot
        ' clears them.
        Press("TextBox_step_rotate", ChrW(27))
        Assert.Equal("3", Ctl(Of TextBox)("TextBox_X").Text)
        Press("TextBox_Zrot", ChrW(27))
        Assert.Equal("", Ctl(Of TextBox)("TextBox_X").Text)
    End Sub

    <Fact>
    Public Sub Scale_RunsTheHostsScaleCommandOnTheSelection()
        Selected(rect)
        OnDialog(Sub(input)
                     input.Controls.OfType(Of TextBox)().Single().Text = "2"
                     input.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                 End Sub)
        Click("Button_scale")
        ' ScaleObjects multiplies each coordinate by 2 about the origin: (20, 20, 0)-(60, 40, 0).
        Assert.Equal({20.0, 20, 0, 60, 40, 0}, Box(rect))
    End Sub

    <Fact>
    Public Sub Align_OpensTheHostsAlignDialogModalAndOwnedByTheHostWindow()
        Dim shown As Form = Nothing, owner As Form = Nothing
        OnDialog(Sub(dialog)
                     shown = dialog
                     owner = dialog.Owner
                     dialog.Close()
                 End Sub)
        Click("Button_align")
        Assert.IsType(Of AlignUI)(shown)
        Assert.Same(ThisApplication.TopWindow, owner)
    End Sub

    <Fact>
    Public Sub HideAndClose_CloseTheWindowAndTheMenuItemOpensItAgain()
        Click("Button_Hide")
        Assert.True(win.IsDisposed)
        Assert.False(MyPlugin.InUse)
        win = Open()
        ' Closing the window directly clears InUse just as Hide does.
        win.Close()
        Assert.False(MyPlugin.InUse)
        win = Open()
        Assert.True(win.Visible And MyPlugin.InUse)
    End Sub

    <Fact>
    Public Sub Settings_AwayFromWindowsTheDesignerDefaultsStay()
        Type("TextBox_step", "7")
        Click("Button_45")
        Radio("RadioButton_fix")
        Click("Button_Hide")
        win = Open()
        ' The reopened window shows 1 and 5, not the 7 and 45 set before hiding.
        Assert.Equal({"1", "5"}, {Ctl(Of TextBox)("TextBox_step").Text, Ctl(Of TextBox)("TextBox_step_rotate").Text})
        Assert.True(Ctl(Of RadioButton)("RadioButton_ori").Checked)
    End Sub

    <Fact>
    Public Sub Undo_PutsRotatedEntitiesBack()
        Selected(rect, line)
        Click("Button_90", "Button_rot_plusZ")
        ' One undo point holds a copy of each rotated entity's points, so one Undo brings both
        ' back.
        Undo()
        Assert.Equal(start, Box(rect))
        Assert.Equal({50.0, 0, 0, 70, 10, 0}, Box(line))
    End Sub
End Class
