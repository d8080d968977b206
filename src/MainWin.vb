' Implements a CamBam plugin window that moves, copies and rotates the selected drawing entities
' by typed or stepped amounts. Button and text box handlers turn their numbers into offsets or
' angles and pass them to MoveXYZ or RotateXYZ. Those routines record undo data, optionally clone
' the selection, change each entity's Transform, then reselect and redraw. Rotation pivots on the
' origin, the selection's bounding-box center, each entity's own center or a typed fixed point,
' chosen by four radio buttons whose index is shared by the saved setting, MainWin_Load and
' RotateXYZ. On Windows, step sizes, rotation mode, pivot, tab and window position persist through
' GetSetting and SaveSetting under CBplug_NumMove; elsewhere nothing is stored and the form closes
' instead of hiding.
Imports System
Imports CamBam
Imports CamBam.Util
Imports CamBam.UI
Imports System.Windows.Forms
Imports CamBam.Geom
Imports CamBam.CAD

Public Class MainWin

    ''' <summary>
    ''' The application UI and its active view are read once, when the form is built; every move,
    ''' rotation and selection query in this form goes through this captured view, so a view that
    ''' becomes active later is not followed.
    ''' </summary>
    Dim ui As CamBamUI = CamBamUI.MainUI
    Dim view As ICADView = ui.ActiveView

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' After the form's own texts, the tab captions and each group box are translated one by
        ' one, the caption first and then its child controls in CamBamConfig.Defaults.Language.
        Util.TextTranslation.Translate(Me)

        TabControl1.TabPages(0).Text = TextTranslation.Translate(TabControl1.TabPages(0).Text)
        TabControl1.TabPages(1).Text = TextTranslation.Translate(TabControl1.TabPages(1).Text)

        GroupBox1.Text = Util.TextTranslation.Translate(Me.GroupBox1.Text)
        Util.TextTranslation.Translate(Me.GroupBox1.Controls, CamBamConfig.Defaults.Language)
        GroupBox2.Text = Util.TextTranslation.Translate(Me.GroupBox2.Text)
        Util.TextTranslation.Translate(Me.GroupBox2.Controls, CamBamConfig.Defaults.Language)

        GroupBox3.Text = Util.TextTranslation.Translate(Me.GroupBox3.Text)
        Util.TextTranslation.Translate(Me.GroupBox3.Controls, CamBamConfig.Defaults.Language)
        GroupBox4.Text = Util.TextTranslation.Translate(Me.GroupBox4.Text)
        Util.TextTranslation.Translate(Me.GroupBox4.Controls, CamBamConfig.Defaults.Language)
        GroupBox5.Text = Util.TextTranslation.Translate(Me.GroupBox5.Text)
        Util.TextTranslation.Translate(Me.GroupBox5.Controls, CamBamConfig.Defaults.Language)

    End Sub


    ''' <summary>
    ''' Closing the window takes the same path as the hide button, so position, pivot and tab are
    ''' saved and the plugin's in-use flag is cleared however the form goes away.
    ''' </summary>
    Private Sub MainWin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Button_Hide_Click(sender, e)
    End Sub

    Private Sub MainWin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Settings are only restored on Windows; each GetSetting falls back to its last argument
        ' when the key is absent, so a first run gets a move step of 1, a rotation step of 5 and
        ' empty pivot boxes, which GetFixedCenter reads as 0.
        If MyPlugin.WinOS Then
            TextBox_step.Text = GetSetting("CBplug_NumMove", "datas", "step_move", "1")
            TextBox_step_rotate.Text = GetSetting("CBplug_NumMove", "datas", "step_rotate", "5")

            ' coord Rotate Centre
            TextBox_x_center.Text = GetSetting("CBplug_NumMove", "datas", "center_x", "")
            TextBox_y_center.Text = GetSetting("CBplug_NumMove", "datas", "center_y", "")
            TextBox_z_center.Text = GetSetting("CBplug_NumMove", "datas", "center_z", "")

            ' datas from registry
            ' conversion from numeric string to number; in get setting commande v2.0 :
            ' instr(gestsetting("cbplug_numMove","Datas","winxpos","100")," ")
            ' so Val() function is insert for v2.0 to v2.1
            Dim winXPos As Integer = Val(GetSetting("CBplug_NumMove", "datas", "WinXPos", "100"))
            Dim winYPos As Integer = Val(GetSetting("CBplug_NumMove", "datas", "WinYPos", "50"))
            Me.Location = New Point(winXPos, winYPos)

            Dim currentTab As Integer = Val(GetSetting("CBplug_NumMove", "datas", "current_tab", "0"))
            ' The tab index comes from current_tab, which Button_Hide_Click writes from
            ' SelectedIndex.
            Me.TabControl1.SelectTab(currentTab)
            ' The saved mode index maps 0 to origin, 1 to selection center, 2 to each entity's own
            ' center and 3 to the fixed point; the radio button Click handlers write the same
            ' numbers and RotateXYZ receives them, so all three places must change together.
            Dim rotateMode As Integer = Val(GetSetting("CBplug_NumMove", "datas", "rotate_mode", "0"))

            ' All four buttons are cleared first so at most one ends up checked; a stored value
            ' outside 0 to 3 leaves none checked, and then every rotation button and box does
            ' nothing, since each needs one checked mode.
            Me.RadioButton_obj.Checked = False
            Me.RadioButton_select.Checked = False
            Me.RadioButton_fix.Checked = False
            Me.RadioButton_ori.Checked = False

            Select Case rotateMode
                Case 0
                    Me.RadioButton_ori.Checked = True
                Case 1
                    Me.RadioButton_select.Checked = True
                Case 2
                    Me.RadioButton_obj.Checked = True
                Case 3
                    Me.RadioButton_fix.Checked = True
            End Select
        End If


        If MyPlugin.WinOS Then
            ' The label shows the product version of NumMove.dll in the plugins folder under the
            ' application directory; off Windows no file is read and the label just reads Linux.
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(My.Application.Info.DirectoryPath & "\plugins\NumMove.dll")
            Me.Label_version.Text = "V" & myFileVersionInfo.ProductVersion
        Else
            Me.Label_version.Text = "Linux"
        End If


    End Sub

    ''' <summary>
    ''' Saves window position, pivot coordinates and selected tab on Windows only. Step sizes are
    ''' not saved here: step_move and step_rotate are written when their boxes validate or a preset
    ''' button is pressed.
    ''' </summary>
    Private Sub Button_Hide_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_Hide.Click

        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "WinXPos", Me.Location.X)
            SaveSetting("CBplug_NumMove", "Datas", "WinYPos", Me.Location.Y)
            SaveSetting("CBplug_NumMove", "Datas", "center_x", Me.TextBox_x_center.Text)
            SaveSetting("CBplug_NumMove", "Datas", "center_y", Me.TextBox_y_center.Text)
            SaveSetting("CBplug_NumMove", "Datas", "center_z", Me.TextBox_z_center.Text)
            SaveSetting("CBplug_NumMove", "Datas", "current_tab", TabControl1.SelectedIndex)
        End If
        ' On Windows the form is hidden, keeping the instance and its field values; elsewhere it
        ' is closed.
        If MyPlugin.WinOS Then
            Me.Hide()
        Else
            Me.Close()
        End If
        ' InUse is cleared on both platforms, after the form is hidden or closed, and CamBam's
        ' main window is raised.
        MyPlugin.InUse = False
        CamBam.ThisApplication.TopWindow.BringToFront()
    End Sub

    ''' <summary>
    ''' Translates every selected entity by (x, y, z) in drawing units; buttons and typed boxes all
    ''' come through here. With nothing selected it returns at once, without marking the file
    ''' modified or adding an undo point.
    ''' </summary>
    Sub MoveXYZ(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Dim EntityClone As Entity, Entities As ArrayList, NewEnt As Entity
        Entities = New ArrayList
        If view.SelectedEntities.Length > 0 Then
            view.CADFile.Modified = True
            ui.UndoBuffer.AddUndoPoint("NumMove")
            ' In copy mode the selection is cloned first and the clones are added to the file and
            ' become the selection, so the loop below moves the clones and the originals stay
            ' where they were; the active layer's entity list goes to the undo buffer instead of
            ' each entity.
            If CheckBox_copy.Checked = True Then
                CamBamUI.MainUI.UndoBuffer.Add(CamBamUI.MainUI.ActiveView.CADFile.ActiveLayer.Entities) 'undo point
                For Each EntityClone In view.SelectedEntities
                    NewEnt = EntityClone.Clone()
                    Entities.Add(NewEnt)
                    CamBamUI.MainUI.ActiveView.CADFile.Add(NewEnt)
                Next
                view.Select(Entities)
            End If
            ' SelectedEntities is read after the optional cloning, so it holds either the original
            ' entities or their fresh copies.
            For Each Entity As Entity In view.SelectedEntities
                If CheckBox_copy.Checked = False Then
                    ' Without copying, each entity is handed to the undo buffer before its
                    ' transform changes.
                    CamBamUI.MainUI.UndoBuffer.Add(Entity)
                End If
                Entity.Transform.Translate(x, y, z)
                ' If ApplyTransformation returns True the Transform is set back to identity; if it
                ' returns False the translation remains stored in Transform and later moves
                ' compose onto it.
                If Entity.ApplyTransformation Then
                    Entity.Transform = Matrix4x4F.Identity
                End If
                Entity.Update()
            Next
            ReSelect()
            view.RefreshView()
        End If
    End Sub

    Private Sub TextBox_step_KeyPress( _
        ByVal sender As Object, _
        ByVal e As KeyPressEventArgs) _
        Handles TextBox_step.KeyPress
        ' Step boxes pass False for minus, so a step can never be typed negative; direction comes
        ' only from which button is pressed.
        NumFilter(e, TextBox_step.Text, False, sender)
    End Sub

    Private Sub TextBox_step_Validated( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles TextBox_step.Validated
        If MyPlugin.WinOS Then
            ' Stored as the numeric Val of the text, so an empty box is saved as 0.
            SaveSetting("CBplug_NumMove", "Datas", "step_move", Val(TextBox_step.Text))
        End If
    End Sub

    ' ---------- boutons de deplacement

    Private Sub Button_Xplus_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_Xplus.Click

        ' Each move button feeds the same positive step to one axis, negated for the minus
        ' buttons: with the step at 2.5, X- calls MoveXYZ(-2.5, 0, 0). An empty step box gives 0,
        ' and MoveXYZ still adds an undo point and redraws.
        MoveXYZ(Val(TextBox_step.Text), 0, 0)

    End Sub

    Private Sub Button_Xmoins_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_Xmoins.Click

        MoveXYZ(-Val(TextBox_step.Text), 0, 0)

    End Sub

    Private Sub Button_Yplus_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_Yplus.Click

        MoveXYZ(0, Val(TextBox_step.Text), 0)

    End Sub

    Private Sub Button_Ymoins_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Ymoins.Click
        MoveXYZ(0, -Val(TextBox_step.Text), 0)
    End Sub

    Private Sub Button_Zplus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Zplus.Click
        MoveXYZ(0, 0, Val(TextBox_step.Text))
    End Sub

    Private Sub Button_Zmoins_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Zmoins.Click
        MoveXYZ(0, 0, -Val(TextBox_step.Text))
    End Sub

    ' ----------- filtre de saisie

    Private Sub TextBox_X_KeyPress( _
        ByVal sender As Object, _
        ByVal e As KeyPressEventArgs) _
        Handles TextBox_X.KeyPress
        ' Typed move boxes allow a leading minus, so negative offsets and negative absolute
        ' targets can be entered.
        NumFilter(e, TextBox_X.Text, True, sender)
    End Sub

    Private Sub TextBox_X_Validated( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles TextBox_X.Validated

        ' With Absolute checked the box holds a target coordinate, not an offset: the selection's
        ' bounding-box center is moved onto it. With the center at X = 10 and 25 typed, MoveXYZ
        ' gets 25 - 10 = 15. The test is on empty text, not on the value, so typing 0 moves the
        ' center onto X = 0.
        If CheckBox_absolute.Checked And TextBox_X.Text <> "" Then
            Dim SelectCenter = GetSelectionCenter()


            MoveXYZ(Val(TextBox_X.Text) - SelectCenter.X, 0, 0)

            TextBox_X.Text = ""
        Else
            ' In relative mode a value Val reads as 0 (empty, "-" or ".") is skipped, so no undo
            ' point is made; the box is cleared in both branches so each validation starts the
            ' next entry empty.
            If Val(TextBox_X.Text) <> 0 Then
                MoveXYZ(Val(TextBox_X.Text), 0, 0)
            End If
            TextBox_X.Text = ""
        End If
    End Sub

    Private Sub TextBox_Y_KeyPress( _
        ByVal sender As Object, _
        ByVal e As KeyPressEventArgs) _
        Handles TextBox_Y.KeyPress
        NumFilter(e, TextBox_Y.Text, True, sender)
    End Sub

    Private Sub TextBox_Y_Validated( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles TextBox_Y.Validated

        ' Same absolute and relative logic as the X box, applied to Y.
        If CheckBox_absolute.Checked And TextBox_Y.Text <> "" Then
            Dim SelectCenter = GetSelectionCenter()


            MoveXYZ(0, Val(TextBox_Y.Text) - SelectCenter.Y, 0)

            TextBox_Y.Text = ""
        Else
            If Val(TextBox_Y.Text) <> 0 Then
                MoveXYZ(0, Val(TextBox_Y.Text), 0)
            End If
            TextBox_Y.Text = ""
        End If
    End Sub

    Private Sub TextBox_Z_KeyPress( _
         ByVal sender As Object, _
         ByVal e As KeyPressEventArgs) Handles TextBox_Z.KeyPress
        NumFilter(e, TextBox_Z.Text, True, sender)
    End Sub

    Private Sub TextBox_Z_Validated( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles TextBox_Z.Validated

        ' Same logic for Z: with the center at Z = -3 and 0 typed in absolute mode, the offset is
        ' +3.
        If CheckBox_absolute.Checked And TextBox_Z.Text <> "" Then
            Dim SelectCenter = GetSelectionCenter()


            MoveXYZ(0, 0, Val(TextBox_Z.Text) - SelectCenter.Z)

            TextBox_Z.Text = ""
        Else
            If Val(TextBox_Z.Text) <> 0 Then
                MoveXYZ(0, 0, Val(TextBox_Z.Text))
            End If
            TextBox_Z.Text = ""
        End If
    End Sub

    ' -------- filtre de saisie commun

    Private Sub NumFilter( _
        ByVal key As KeyPressEventArgs, _
        ByVal txt As String, _
        ByVal minus As Boolean, _
        ByVal sender As Object)

        ' Shared key filter for every numeric box: Handled = True drops the character, False lets
        ' the TextBox accept it. txt is the box text before this key lands.
        Select Case key.KeyChar
            Case "."c
                ' A decimal point is accepted only while the text has none; "." is the only
                ' separator allowed, which matches Val, since Val reads "." as the decimal point
                ' regardless of culture.
                If InStr(txt, ".") = 0 Then
                    key.Handled = False
                Else
                    key.Handled = True
                End If
            Case "0"c To "9"c
                key.Handled = False
            Case "-"c
                If minus Then
                    ' A minus is accepted only in boxes that allow it and only while the box is
                    ' empty, so it can only be the first character; "1-" is rejected.
                    If txt = "" Then
                        key.Handled = False
                    Else
                        key.Handled = True
                    End If
                Else
                    key.Handled = True
                End If
            ' Backspace passes through so entries can be edited; other control characters, Enter
            ' among them, reach Case Else and are dropped.
            Case Chr(Keys.Back)
                key.Handled = False
            Case Chr(Keys.Escape)
                ' Escape clears the three move boxes whenever the current box was called with
                ' minus True, which includes the rotation and pivot boxes; in the step boxes it
                ' clears nothing.
                If minus Then
                    TextBox_X.Text = ""
                    TextBox_Y.Text = ""
                    TextBox_Z.Text = ""
                End If
                key.Handled = False
            Case Else
                key.Handled = True
        End Select

    End Sub

    ' -----------------rotation 

    Sub RotateXYZ(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal mode As Integer)

        ' Rotates every selected entity by x, y and z degrees about a pivot picked by mode. Like
        ' MoveXYZ it does nothing on an empty selection, and otherwise marks the file modified and
        ' adds one undo point before touching any entity.
        Dim EntityClone As Entity, NewEnt As Entity, Entities As ArrayList
        Entities = New ArrayList
        If view.SelectedEntities.Length > 0 Then
            view.CADFile.Modified = True
            ui.UndoBuffer.AddUndoPoint("NumMove")
            ' The log is cleared on each rotation so the pivot coordinates written below describe
            ' only this operation.
            CamBam.ThisApplication.ClearLogMessages()
            ' Cloning works as in MoveXYZ: the copies are added and selected, so they are rotated
            ' and the originals remain.
            If CheckBox_copy.Checked = True Then
                CamBamUI.MainUI.UndoBuffer.Add(CamBamUI.MainUI.ActiveView.CADFile.ActiveLayer.Entities) 'undo point
                For Each EntityClone In view.SelectedEntities
                    NewEnt = EntityClone.Clone()
                    Entities.Add(NewEnt)
                    CamBamUI.MainUI.ActiveView.CADFile.Add(NewEnt)
                Next
                view.Select(Entities)
            End If

            ' The selection center is measured once, after cloning and before any entity turns, so
            ' in mode 1 every entity pivots about the same point even though the loop changes
            ' their extents.
            Dim Center As Point3F = GetSelectionCenter()
            If mode = 1 Then
                CamBam.ThisApplication.AddLogMessage(4, "Selection - X Center: " & Center.X & "  Y Center: " & Center.Y & "  Z Center: " & Center.Z)
            End If

            For Each Entity As Entity In view.SelectedEntities
                If CheckBox_copy.Checked = False Then
                    CamBamUI.MainUI.UndoBuffer.Add(Entity)  'undo point
                End If
                ' Each non-origin mode translates by minus the pivot, rotates, then translates
                ' back. Taken in the order written, with pivot (10, 0, 0) and +90 degrees about Z,
                ' a point at (20, 0, 0) goes to (10, 0, 0), turns to (0, 10, 0) and ends at (10,
                ' 10, 0).
                Select Case mode
                    Case 0
                        DoRotate(x, y, z, Entity)
                    Case 1
                        Entity.Transform.Translate(-Center.X, -Center.Y, -Center.Z)
                        DoRotate(x, y, z, Entity)
                        Entity.Transform.Translate(Center.X, Center.Y, Center.Z)
                    Case 2
                        ' In mode 2 Center is recomputed for each entity, overwriting the
                        ' selection center, so each entity turns in place; PolyRectangle entities
                        ' are measured through GetPolyrectCenter, all others through GetCentroid,
                        ' and each center is logged with the entity ID.
                        Entity.Update()
                        If Entity.PrimitiveType = "PolyRectangle" Then
                            Center = GetPolyrectCenter(Entity)
                        Else
                            Center = Entity.GetCentroid()
                        End If
                        CamBam.ThisApplication.AddLogMessage(4, "Entity: " & Entity.ID & "   X Center: " & Center.X & "  Y Center: " & Center.Y & "  Z Center: " & Center.Z)
                        Entity.Transform.Translate(-Center.X, -Center.Y, -Center.Z)
                        DoRotate(x, y, z, Entity)
                        Entity.Transform.Translate(Center.X, Center.Y, Center.Z)
                    Case 3
                        ' The fixed pivot is read again from the three boxes for every entity;
                        ' empty boxes count as 0.
                        Center = GetFixedCenter()
                        Entity.Transform.Translate(-Center.X, -Center.Y, -Center.Z)
                        DoRotate(x, y, z, Entity)
                        Entity.Transform.Translate(Center.X, Center.Y, Center.Z)
                    ' A mode outside 0 to 3 logs an error and leaves at the first entity, after
                    ' the undo point and any clones have already been made.
                    Case Else
                        CamBam.ThisApplication.AddLogMessage("rotation mode error")
                        Exit Sub
                End Select
                ' As in MoveXYZ, the transform is reset to identity only when ApplyTransformation
                ' returns True.
                If Entity.ApplyTransformation Then
                    Entity.Transform = Matrix4x4F.Identity
                End If
            Next
            ReSelect()
            view.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' Converts degrees to radians (90 × π/180 ≈ 1.5708) and applies X, then Y, then Z rotations to
    ''' the entity's Transform, skipping zero angles. Each caller in this form sets a single axis,
    ''' so the order only matters for a call that sets several.
    ''' </summary>
    Sub DoRotate(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal e As Entity)
        If x <> 0 Then
            e.Transform.RotX(x * (Math.PI / 180))
        End If
        If y <> 0 Then
            e.Transform.RotY(y * (Math.PI / 180))
        End If
        If z <> 0 Then
            e.Transform.RotZ(z * (Math.PI / 180))
        End If
    End Sub

    Private Sub Button_rot_plusX_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_rot_plusX.Click

        ' The angle is the step box value with its sign set by the button, and the checked radio
        ' button picks the pivot mode. The Click handlers keep a single button checked, so one
        ' RotateXYZ call runs per click; with none checked nothing happens.
        If RadioButton_ori.Checked Then
            RotateXYZ(Val(TextBox_step_rotate.Text), 0, 0, 0)
        End If
        If RadioButton_select.Checked Then
            RotateXYZ(Val(TextBox_step_rotate.Text), 0, 0, 1)
        End If
        If RadioButton_obj.Checked Then
            RotateXYZ(Val(TextBox_step_rotate.Text), 0, 0, 2)
        End If
        If RadioButton_fix.Checked Then
            RotateXYZ(Val(TextBox_step_rotate.Text), 0, 0, 3)
        End If

    End Sub

    Private Sub Button_rot_moinsX_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_rot_moinsX.Click
        If RadioButton_ori.Checked Then
            RotateXYZ(-Val(TextBox_step_rotate.Text), 0, 0, 0)
        End If
        If RadioButton_select.Checked Then
            RotateXYZ(-Val(TextBox_step_rotate.Text), 0, 0, 1)
        End If
        If RadioButton_obj.Checked Then
            RotateXYZ(-Val(TextBox_step_rotate.Text), 0, 0, 2)
        End If
        If RadioButton_fix.Checked Then
            RotateXYZ(-Val(TextBox_step_rotate.Text), 0, 0, 3)
        End If
    End Sub

    Private Sub Button_rot_plusY_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_rot_plusY.Click

        If RadioButton_ori.Checked Then
            ' For Y the sign is the reverse of X and Z: Y+ passes minus the step and Y- passes
            ' plus the step, and the typed Y box is negated the same way.
            RotateXYZ(0, -Val(TextBox_step_rotate.Text), 0, 0)
        End If
        If RadioButton_select.Checked Then
            RotateXYZ(0, -Val(TextBox_step_rotate.Text), 0, 1)
        End If
        If RadioButton_obj.Checked Then
            RotateXYZ(0, -Val(TextBox_step_rotate.Text), 0, 2)
        End If
        If RadioButton_fix.Checked Then
            RotateXYZ(0, -Val(TextBox_step_rotate.Text), 0, 3)
        End If
    End Sub

    Private Sub Button_rot_moinsY_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_rot_moinsY.Click

        If RadioButton_ori.Checked Then
            RotateXYZ(0, Val(TextBox_step_rotate.Text), 0, 0)
        End If
        If RadioButton_select.Checked Then
            RotateXYZ(0, Val(TextBox_step_rotate.Text), 0, 1)
        End If
        If RadioButton_obj.Checked Then
            RotateXYZ(0, Val(TextBox_step_rotate.Text), 0, 2)
        End If
        If RadioButton_fix.Checked Then
            RotateXYZ(0, Val(TextBox_step_rotate.Text), 0, 3)
        End If
    End Sub

    Private Sub Button_rot_plusZ_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_rot_plusZ.Click

        If RadioButton_ori.Checked Then
            RotateXYZ(0, 0, Val(TextBox_step_rotate.Text), 0)
        End If
        If RadioButton_select.Checked Then
            RotateXYZ(0, 0, Val(TextBox_step_rotate.Text), 1)
        End If
        If RadioButton_obj.Checked Then
            RotateXYZ(0, 0, Val(TextBox_step_rotate.Text), 2)
        End If
        If RadioButton_fix.Checked Then
            RotateXYZ(0, 0, Val(TextBox_step_rotate.Text), 3)
        End If
    End Sub

    Private Sub Button_rot_moinsZ_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_rot_moinsZ.Click

        If RadioButton_ori.Checked Then
            RotateXYZ(0, 0, -Val(TextBox_step_rotate.Text), 0)
        End If
        If RadioButton_select.Checked Then
            RotateXYZ(0, 0, -Val(TextBox_step_rotate.Text), 1)
        End If
        If RadioButton_obj.Checked Then
            RotateXYZ(0, 0, -Val(TextBox_step_rotate.Text), 2)
        End If
        If RadioButton_fix.Checked Then
            RotateXYZ(0, 0, -Val(TextBox_step_rotate.Text), 3)
        End If
    End Sub

    Private Sub Button_1_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_1.Click

        ' Preset angle: the Integer is written into the box as text and saved at once as
        ' step_rotate on Windows, so it becomes the rotation step the next time the form loads.
        TextBox_step_rotate.Text = 1
        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "step_rotate", Val(TextBox_step_rotate.Text))
        End If
    End Sub

    Private Sub Button_5_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_5.Click

        TextBox_step_rotate.Text = 5
        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "step_rotate", Val(TextBox_step_rotate.Text))
        End If
    End Sub

    Private Sub Button_15_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_15.Click

        TextBox_step_rotate.Text = 15
        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "step_rotate", Val(TextBox_step_rotate.Text))
        End If
    End Sub

    Private Sub Button_45_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_45.Click

        TextBox_step_rotate.Text = 45
        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "step_rotate", Val(TextBox_step_rotate.Text))
        End If
    End Sub

    Private Sub Button_90_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_90.Click

        TextBox_step_rotate.Text = 90
        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "step_rotate", Val(TextBox_step_rotate.Text))
        End If
    End Sub

    Private Sub Button_180_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_180.Click

        TextBox_step_rotate.Text = 180
        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "step_rotate", Val(TextBox_step_rotate.Text))
        End If
    End Sub

    'gestion du mode de rotation

    Private Sub RadioButton_ori_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles RadioButton_ori.Click

        ' Checked states are set by hand for all four buttons before the index is saved; 0 here
        ' must match Case 0 in MainWin_Load and mode 0 in RotateXYZ.
        Me.RadioButton_obj.Checked = False
        Me.RadioButton_select.Checked = False
        Me.RadioButton_fix.Checked = False
        Me.RadioButton_ori.Checked = True

        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "rotate_mode", 0)
        End If
    End Sub

    Private Sub RadioButton_select_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles RadioButton_select.Click

        Me.RadioButton_obj.Checked = False
        Me.RadioButton_select.Checked = True
        Me.RadioButton_fix.Checked = False
        Me.RadioButton_ori.Checked = False

        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "rotate_mode", 1)
        End If
    End Sub

    Private Sub RadioButton_obj_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles RadioButton_obj.Click

        Me.RadioButton_obj.Checked = True
        Me.RadioButton_select.Checked = False
        Me.RadioButton_fix.Checked = False
        Me.RadioButton_ori.Checked = False

        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "rotate_mode", 2)
        End If
    End Sub

    Private Sub RadioButton_fix_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles RadioButton_fix.Click

        Me.RadioButton_obj.Checked = False
        Me.RadioButton_select.Checked = False
        Me.RadioButton_fix.Checked = True
        Me.RadioButton_ori.Checked = False

        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "rotate_mode", 3)
        End If
    End Sub

    ' boites de saisie

    Private Sub TextBox_step_rotate_KeyPress( _
        ByVal sender As Object, _
        ByVal e As KeyPressEventArgs) _
        Handles TextBox_step_rotate.KeyPress
        ' The step angle stays non-negative; the direction comes from the rotate button.
        NumFilter(e, TextBox_step_rotate.Text, False, sender)
    End Sub

    Private Sub TextBox_step_rotate_Validated( _
         ByVal sender As Object, _
         ByVal e As EventArgs) Handles TextBox_step_rotate.Validated
        If MyPlugin.WinOS Then
            SaveSetting("CBplug_NumMove", "Datas", "step_rotate", Val(TextBox_step_rotate.Text))
        End If
    End Sub


    Private Sub TextBox_Xrot_KeyPress( _
        ByVal sender As Object, _
        ByVal e As KeyPressEventArgs) Handles TextBox_Xrot.KeyPress
        NumFilter(e, TextBox_Xrot.Text, True, sender)
    End Sub

    Private Sub TextBox_Xrot_Validated( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles TextBox_Xrot.Validated
        ' A typed angle is applied once when the box validates, about the pivot of the checked
        ' mode, and the box is then cleared; a value Val reads as 0 leaves the text in place and
        ' does nothing.
        If (Val(TextBox_Xrot.Text) <> 0) Then
            If RadioButton_ori.Checked Then
                RotateXYZ(Val(TextBox_Xrot.Text), 0, 0, 0)
            End If
            If RadioButton_select.Checked Then
                RotateXYZ(Val(TextBox_Xrot.Text), 0, 0, 1)
            End If
            If RadioButton_obj.Checked Then
                RotateXYZ(Val(TextBox_Xrot.Text), 0, 0, 2)
            End If
            If RadioButton_fix.Checked Then
                RotateXYZ(Val(TextBox_Xrot.Text), 0, 0, 3)
            End If
            TextBox_Xrot.Text = ""
        End If
    End Sub

    Private Sub TextBox_Yrot_KeyPress( _
         ByVal sender As Object, _
         ByVal e As KeyPressEventArgs) _
         Handles TextBox_Yrot.KeyPress
        NumFilter(e, TextBox_Yrot.Text, True, sender)
    End Sub

    Private Sub TextBox_Yrot_Validated( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles TextBox_Yrot.Validated
        ' Negated before rotating, the same as the Y buttons.
        If (Val(TextBox_Yrot.Text) <> 0) Then
            If RadioButton_ori.Checked Then
                RotateXYZ(0, -Val(TextBox_Yrot.Text), 0, 0)
            End If
            If RadioButton_select.Checked Then
                RotateXYZ(0, -Val(TextBox_Yrot.Text), 0, 1)
            End If
            If RadioButton_obj.Checked Then
                RotateXYZ(0, -Val(TextBox_Yrot.Text), 0, 2)
            End If
            If RadioButton_fix.Checked Then
                RotateXYZ(0, -Val(TextBox_Yrot.Text), 0, 3)
            End If
            TextBox_Yrot.Text = ""
        End If
    End Sub

    Private Sub TextBox_Zrot_KeyPress( _
        ByVal sender As Object, _
        ByVal e As KeyPressEventArgs) _
        Handles TextBox_Zrot.KeyPress
        NumFilter(e, TextBox_Zrot.Text, True, sender)
    End Sub

    Private Sub TextBox_Zrot_Validated( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles TextBox_Zrot.Validated
        If (Val(TextBox_Zrot.Text) <> 0) Then
            If RadioButton_ori.Checked Then
                RotateXYZ(0, 0, Val(TextBox_Zrot.Text), 0)
            End If
            If RadioButton_select.Checked Then
                RotateXYZ(0, 0, Val(TextBox_Zrot.Text), 1)
            End If
            If RadioButton_obj.Checked Then
                RotateXYZ(0, 0, Val(TextBox_Zrot.Text), 2)
            End If
            If RadioButton_fix.Checked Then
                RotateXYZ(0, 0, Val(TextBox_Zrot.Text), 3)
            End If
            TextBox_Zrot.Text = ""
        End If
    End Sub
    ' save fixed center rotation last position
    Private Sub TextBox_x_center_KeyPress( _
       ByVal sender As Object, _
       ByVal e As KeyPressEventArgs) Handles TextBox_x_center.KeyPress
        ' Pivot boxes accept a leading minus; they are not saved on each keystroke but written by
        ' Button_Hide_Click and read back in MainWin_Load.
        NumFilter(e, TextBox_x_center.Text, True, sender)
    End Sub

    Private Sub TextBox_y_center_KeyPress( _
       ByVal sender As Object, _
       ByVal e As KeyPressEventArgs) Handles TextBox_y_center.KeyPress
        NumFilter(e, TextBox_y_center.Text, True, sender)
    End Sub

    Private Sub TextBox_z_center_KeyPress( _
       ByVal sender As Object, _
       ByVal e As KeyPressEventArgs) Handles TextBox_z_center.KeyPress
        NumFilter(e, TextBox_z_center.Text, True, sender)
    End Sub

    Sub ReSelect()
        ' reselect entity after current action (move, rotate)
        Dim ents As New EntityCollection
        ' The selection is copied into a new collection first, so it still exists after
        ' ClearSelections, and is then selected again as a whole.
        For Each e As Entity In view.SelectedEntities
            ents.Add(e)
        Next
        view.ClearSelections()
        view.Select(ents)
    End Sub

    Private Sub Move_Click( _
       ByVal sender As Object, _
       ByVal e As EventArgs) Handles Move.Click
    End Sub

    ' ------------- rotation about selection center
    Private Function GetSelectionCenter() As Point3F
        ' Returns the center of the axis-aligned box enclosing the extrema of every selected
        ' entity, not an average of entity centers. With one entity spanning X 0 to 10 and another
        ' X 20 to 30, the box runs from 0 to 30 and the center X is 15.
        Dim SelectCenter = New Point3F
        Dim max = Point3F.Undefined
        Dim min = Point3F.Undefined
        Dim maxc = Point3F.Undefined
        Dim minc = Point3F.Undefined
        For Each e As Entity In view.SelectedEntities
            e.GetExtrema(min, max, True)
            ' While undefined, the running corners are seeded from the current entity's extrema;
            ' after that later entities only widen them, component by component.
            If maxc.IsUndefined Then
                maxc.X = max.X
                maxc.Y = max.Y
                maxc.Z = max.Z
            End If
            If minc.IsUndefined Then
                minc.X = min.X
                minc.Y = min.Y
                minc.Z = min.Z
            End If
            If min.X < minc.X Then minc.X = min.X
            If min.Y < minc.Y Then minc.Y = min.Y
            If min.Z < minc.Z Then minc.Z = min.Z
            If max.X > maxc.X Then maxc.X = max.X
            If max.Y > maxc.Y Then maxc.Y = max.Y
            If max.Z > maxc.Z Then maxc.Z = max.Z
        Next
        ' With an empty selection the loop never runs and the result is built from the undefined
        ' corners; the callers here only apply it when something is selected.
        SelectCenter.X = (minc.X + maxc.X) / 2
        SelectCenter.Y = (minc.Y + maxc.Y) / 2
        SelectCenter.Z = (minc.Z + maxc.Z) / 2
        Return SelectCenter
    End Function

    ' ----------------- obj rotation center
    Private Function GetPolyrectCenter(ByVal e As Entity) As Point3F
        ' The PolyRectangle is converted to polylines and the centroid of the first one is
        ' returned; the cast relies on the caller having already checked PrimitiveType.
        Dim polyrect As PolyRectangle = CType(e, PolyRectangle)
        Dim polyrectToPolyline() As CamBam.CAD.Polyline = polyrect.ConvertToPolylines(True)
        Return polyrectToPolyline(0).GetCentroid()
    End Function


    'fixed center

    Private Function GetFixedCenter() As Point3F
        ' Empty or partial entries read as 0 through Val, so a blank pivot box puts that
        ' coordinate at 0.
        Dim FixedCenter = New Point3F(0, 0, 0)
        FixedCenter.X = Val(Me.TextBox_x_center.Text)
        FixedCenter.Y = Val(Me.TextBox_y_center.Text)
        FixedCenter.Z = Val(Me.TextBox_z_center.Text)
        Return FixedCenter
    End Function


    Private Sub Button_align_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_align.Click

        Dim alignDialog As AlignUI = New AlignUI()
        ' The align dialog is made owned by the main window before it is shown modally, and disposed once closed.
        CamBam.ThisApplication.TopWindow.AddOwnedForm(alignDialog)
        alignDialog.ShowDialog()
        alignDialog.Dispose()
    End Sub

    Private Sub Button_scale_Click( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles Button_scale.Click

        ' Scaling is left entirely to CamBam's CAD.MiscUtils.ScaleObjects; nothing from this form,
        ' such as the copy flag or the steps, is passed to it.
        CAD.MiscUtils.ScaleObjects()

    End Sub

End Class 'MainWin
