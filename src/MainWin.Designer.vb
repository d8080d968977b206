<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainWin
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWin))
        Me.Button_Hide = New System.Windows.Forms.Button()
        Me.Move = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Tab1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button_Zplus = New System.Windows.Forms.Button()
        Me.Button_Yplus = New System.Windows.Forms.Button()
        Me.Button_Zmoins = New System.Windows.Forms.Button()
        Me.Button_Ymoins = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button_Xplus = New System.Windows.Forms.Button()
        Me.Button_Xmoins = New System.Windows.Forms.Button()
        Me.TextBox_step = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox_absolute = New System.Windows.Forms.CheckBox()
        Me.TextBox_Y = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Z = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_X = New System.Windows.Forms.TextBox()
        Me.Tab2 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button_pickcenter = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox_z_center = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox_y_center = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox_x_center = New System.Windows.Forms.TextBox()
        Me.RadioButton_fix = New System.Windows.Forms.RadioButton()
        Me.RadioButton_select = New System.Windows.Forms.RadioButton()
        Me.RadioButton_obj = New System.Windows.Forms.RadioButton()
        Me.RadioButton_ori = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox_Yrot = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Zrot = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_Xrot = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button_5 = New System.Windows.Forms.Button()
        Me.Button_15 = New System.Windows.Forms.Button()
        Me.Button_1 = New System.Windows.Forms.Button()
        Me.Button_90 = New System.Windows.Forms.Button()
        Me.Button_180 = New System.Windows.Forms.Button()
        Me.Button_45 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_step_rotate = New System.Windows.Forms.TextBox()
        Me.Button_rot_plusZ = New System.Windows.Forms.Button()
        Me.Button_rot_moinsZ = New System.Windows.Forms.Button()
        Me.Button_rot_plusY = New System.Windows.Forms.Button()
        Me.Button_rot_moinsY = New System.Windows.Forms.Button()
        Me.Button_rot_moinsX = New System.Windows.Forms.Button()
        Me.Button_rot_plusX = New System.Windows.Forms.Button()
        Me.CheckBox_copy = New System.Windows.Forms.CheckBox()
        Me.Button_scale = New System.Windows.Forms.Button()
        Me.Button_align = New System.Windows.Forms.Button()
        Me.Label_version = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.Tab1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Tab2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_Hide
        '
        Me.Button_Hide.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.Button_Hide, "Button_Hide")
        Me.Button_Hide.Name = "Button_Hide"
        Me.Button_Hide.TabStop = False
        Me.Button_Hide.Tag = "t"
        Me.Button_Hide.UseVisualStyleBackColor = True
        '
        'Move
        '
        resources.ApplyResources(Me.Move, "Move")
        Me.Move.Name = "Move"
        Me.Move.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab1)
        Me.TabControl1.Controls.Add(Me.Tab2)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Tag = "t"
        '
        'Tab1
        '
        Me.Tab1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Tab1, "Tab1")
        Me.Tab1.Controls.Add(Me.GroupBox1)
        Me.Tab1.Controls.Add(Me.GroupBox2)
        Me.Tab1.Name = "Tab1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.BackgroundImage = My.Resources.Resources.fleches_move_W7_trans
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Button_Zplus)
        Me.GroupBox1.Controls.Add(Me.Button_Yplus)
        Me.GroupBox1.Controls.Add(Me.Button_Zmoins)
        Me.GroupBox1.Controls.Add(Me.Button_Ymoins)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Button_Xplus)
        Me.GroupBox1.Controls.Add(Me.Button_Xmoins)
        Me.GroupBox1.Controls.Add(Me.TextBox_step)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "t"
        '
        'Button_Zplus
        '
        resources.ApplyResources(Me.Button_Zplus, "Button_Zplus")
        Me.Button_Zplus.Name = "Button_Zplus"
        Me.Button_Zplus.TabStop = False
        Me.Button_Zplus.UseVisualStyleBackColor = True
        '
        'Button_Yplus
        '
        resources.ApplyResources(Me.Button_Yplus, "Button_Yplus")
        Me.Button_Yplus.Name = "Button_Yplus"
        Me.Button_Yplus.TabStop = False
        Me.Button_Yplus.UseVisualStyleBackColor = True
        '
        'Button_Zmoins
        '
        resources.ApplyResources(Me.Button_Zmoins, "Button_Zmoins")
        Me.Button_Zmoins.Name = "Button_Zmoins"
        Me.Button_Zmoins.TabStop = False
        Me.Button_Zmoins.UseVisualStyleBackColor = True
        '
        'Button_Ymoins
        '
        resources.ApplyResources(Me.Button_Ymoins, "Button_Ymoins")
        Me.Button_Ymoins.Name = "Button_Ymoins"
        Me.Button_Ymoins.TabStop = False
        Me.Button_Ymoins.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.Label4.Tag = "t"
        '
        'Button_Xplus
        '
        resources.ApplyResources(Me.Button_Xplus, "Button_Xplus")
        Me.Button_Xplus.Name = "Button_Xplus"
        Me.Button_Xplus.TabStop = False
        Me.Button_Xplus.UseVisualStyleBackColor = True
        '
        'Button_Xmoins
        '
        resources.ApplyResources(Me.Button_Xmoins, "Button_Xmoins")
        Me.Button_Xmoins.Name = "Button_Xmoins"
        Me.Button_Xmoins.TabStop = False
        Me.Button_Xmoins.UseVisualStyleBackColor = True
        '
        'TextBox_step
        '
        Me.TextBox_step.AcceptsTab = True
        resources.ApplyResources(Me.TextBox_step, "TextBox_step")
        Me.TextBox_step.Name = "TextBox_step"
        Me.TextBox_step.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.CheckBox_absolute)
        Me.GroupBox2.Controls.Add(Me.TextBox_Y)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TextBox_Z)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TextBox_X)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "t"
        '
        'CheckBox_absolute
        '
        resources.ApplyResources(Me.CheckBox_absolute, "CheckBox_absolute")
        Me.CheckBox_absolute.Name = "CheckBox_absolute"
        Me.CheckBox_absolute.Tag = "t"
        Me.CheckBox_absolute.UseVisualStyleBackColor = True
        '
        'TextBox_Y
        '
        resources.ApplyResources(Me.TextBox_Y, "TextBox_Y")
        Me.TextBox_Y.Name = "TextBox_Y"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TextBox_Z
        '
        resources.ApplyResources(Me.TextBox_Z, "TextBox_Z")
        Me.TextBox_Z.Name = "TextBox_Z"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'TextBox_X
        '
        resources.ApplyResources(Me.TextBox_X, "TextBox_X")
        Me.TextBox_X.Name = "TextBox_X"
        '
        'Tab2
        '
        resources.ApplyResources(Me.Tab2, "Tab2")
        Me.Tab2.Controls.Add(Me.GroupBox5)
        Me.Tab2.Controls.Add(Me.GroupBox4)
        Me.Tab2.Controls.Add(Me.GroupBox3)
        Me.Tab2.Name = "Tab2"
        Me.Tab2.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button_pickcenter)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.TextBox_z_center)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.TextBox_y_center)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.TextBox_x_center)
        Me.GroupBox5.Controls.Add(Me.RadioButton_fix)
        Me.GroupBox5.Controls.Add(Me.RadioButton_select)
        Me.GroupBox5.Controls.Add(Me.RadioButton_obj)
        Me.GroupBox5.Controls.Add(Me.RadioButton_ori)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Tag = "t"
        '
        'Button_pickcenter
        '
        Me.Button_pickcenter.BackgroundImage = My.Resources.Resources.fleche_souris
        resources.ApplyResources(Me.Button_pickcenter, "Button_pickcenter")
        Me.Button_pickcenter.Name = "Button_pickcenter"
        Me.Button_pickcenter.TabStop = False
        Me.Button_pickcenter.UseVisualStyleBackColor = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'TextBox_z_center
        '
        resources.ApplyResources(Me.TextBox_z_center, "TextBox_z_center")
        Me.TextBox_z_center.Name = "TextBox_z_center"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'TextBox_y_center
        '
        resources.ApplyResources(Me.TextBox_y_center, "TextBox_y_center")
        Me.TextBox_y_center.Name = "TextBox_y_center"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'TextBox_x_center
        '
        resources.ApplyResources(Me.TextBox_x_center, "TextBox_x_center")
        Me.TextBox_x_center.Name = "TextBox_x_center"
        '
        'RadioButton_fix
        '
        resources.ApplyResources(Me.RadioButton_fix, "RadioButton_fix")
        Me.RadioButton_fix.Name = "RadioButton_fix"
        Me.RadioButton_fix.Tag = "t"
        Me.RadioButton_fix.UseVisualStyleBackColor = True
        '
        'RadioButton_select
        '
        resources.ApplyResources(Me.RadioButton_select, "RadioButton_select")
        Me.RadioButton_select.Name = "RadioButton_select"
        Me.RadioButton_select.Tag = "t"
        Me.RadioButton_select.UseVisualStyleBackColor = True
        '
        'RadioButton_obj
        '
        resources.ApplyResources(Me.RadioButton_obj, "RadioButton_obj")
        Me.RadioButton_obj.Name = "RadioButton_obj"
        Me.RadioButton_obj.Tag = "t"
        Me.RadioButton_obj.UseVisualStyleBackColor = True
        '
        'RadioButton_ori
        '
        resources.ApplyResources(Me.RadioButton_ori, "RadioButton_ori")
        Me.RadioButton_ori.Checked = True
        Me.RadioButton_ori.Name = "RadioButton_ori"
        Me.RadioButton_ori.TabStop = True
        Me.RadioButton_ori.Tag = "t"
        Me.RadioButton_ori.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox_Yrot)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.TextBox_Zrot)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.TextBox_Xrot)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Tag = "t"
        '
        'TextBox_Yrot
        '
        resources.ApplyResources(Me.TextBox_Yrot, "TextBox_Yrot")
        Me.TextBox_Yrot.Name = "TextBox_Yrot"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'TextBox_Zrot
        '
        resources.ApplyResources(Me.TextBox_Zrot, "TextBox_Zrot")
        Me.TextBox_Zrot.Name = "TextBox_Zrot"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'TextBox_Xrot
        '
        resources.ApplyResources(Me.TextBox_Xrot, "TextBox_Xrot")
        Me.TextBox_Xrot.Name = "TextBox_Xrot"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.BackgroundImage = My.Resources.Resources.fleches_rot_W7_trans
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.Button_5)
        Me.GroupBox3.Controls.Add(Me.Button_15)
        Me.GroupBox3.Controls.Add(Me.Button_1)
        Me.GroupBox3.Controls.Add(Me.Button_90)
        Me.GroupBox3.Controls.Add(Me.Button_180)
        Me.GroupBox3.Controls.Add(Me.Button_45)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.TextBox_step_rotate)
        Me.GroupBox3.Controls.Add(Me.Button_rot_plusZ)
        Me.GroupBox3.Controls.Add(Me.Button_rot_moinsZ)
        Me.GroupBox3.Controls.Add(Me.Button_rot_plusY)
        Me.GroupBox3.Controls.Add(Me.Button_rot_moinsY)
        Me.GroupBox3.Controls.Add(Me.Button_rot_moinsX)
        Me.GroupBox3.Controls.Add(Me.Button_rot_plusX)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = "t"
        '
        'Button_5
        '
        resources.ApplyResources(Me.Button_5, "Button_5")
        Me.Button_5.Name = "Button_5"
        Me.Button_5.TabStop = False
        Me.Button_5.UseVisualStyleBackColor = True
        '
        'Button_15
        '
        resources.ApplyResources(Me.Button_15, "Button_15")
        Me.Button_15.Name = "Button_15"
        Me.Button_15.TabStop = False
        Me.Button_15.UseVisualStyleBackColor = True
        '
        'Button_1
        '
        resources.ApplyResources(Me.Button_1, "Button_1")
        Me.Button_1.Name = "Button_1"
        Me.Button_1.TabStop = False
        Me.Button_1.UseVisualStyleBackColor = True
        '
        'Button_90
        '
        resources.ApplyResources(Me.Button_90, "Button_90")
        Me.Button_90.Name = "Button_90"
        Me.Button_90.TabStop = False
        Me.Button_90.UseVisualStyleBackColor = True
        '
        'Button_180
        '
        resources.ApplyResources(Me.Button_180, "Button_180")
        Me.Button_180.Name = "Button_180"
        Me.Button_180.TabStop = False
        Me.Button_180.UseVisualStyleBackColor = True
        '
        'Button_45
        '
        resources.ApplyResources(Me.Button_45, "Button_45")
        Me.Button_45.Name = "Button_45"
        Me.Button_45.TabStop = False
        Me.Button_45.UseVisualStyleBackColor = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.Label8.Tag = "t"
        '
        'TextBox_step_rotate
        '
        Me.TextBox_step_rotate.AcceptsTab = True
        resources.ApplyResources(Me.TextBox_step_rotate, "TextBox_step_rotate")
        Me.TextBox_step_rotate.Name = "TextBox_step_rotate"
        Me.TextBox_step_rotate.TabStop = False
        '
        'Button_rot_plusZ
        '
        Me.Button_rot_plusZ.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Button_rot_plusZ, "Button_rot_plusZ")
        Me.Button_rot_plusZ.Name = "Button_rot_plusZ"
        Me.Button_rot_plusZ.TabStop = False
        Me.Button_rot_plusZ.UseVisualStyleBackColor = False
        '
        'Button_rot_moinsZ
        '
        Me.Button_rot_moinsZ.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Button_rot_moinsZ, "Button_rot_moinsZ")
        Me.Button_rot_moinsZ.Name = "Button_rot_moinsZ"
        Me.Button_rot_moinsZ.TabStop = False
        Me.Button_rot_moinsZ.UseVisualStyleBackColor = False
        '
        'Button_rot_plusY
        '
        Me.Button_rot_plusY.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Button_rot_plusY, "Button_rot_plusY")
        Me.Button_rot_plusY.Name = "Button_rot_plusY"
        Me.Button_rot_plusY.TabStop = False
        Me.Button_rot_plusY.UseVisualStyleBackColor = False
        '
        'Button_rot_moinsY
        '
        Me.Button_rot_moinsY.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Button_rot_moinsY, "Button_rot_moinsY")
        Me.Button_rot_moinsY.Name = "Button_rot_moinsY"
        Me.Button_rot_moinsY.TabStop = False
        Me.Button_rot_moinsY.UseVisualStyleBackColor = False
        '
        'Button_rot_moinsX
        '
        Me.Button_rot_moinsX.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Button_rot_moinsX, "Button_rot_moinsX")
        Me.Button_rot_moinsX.Name = "Button_rot_moinsX"
        Me.Button_rot_moinsX.TabStop = False
        Me.Button_rot_moinsX.UseVisualStyleBackColor = False
        '
        'Button_rot_plusX
        '
        Me.Button_rot_plusX.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Button_rot_plusX, "Button_rot_plusX")
        Me.Button_rot_plusX.Name = "Button_rot_plusX"
        Me.Button_rot_plusX.TabStop = False
        Me.Button_rot_plusX.UseVisualStyleBackColor = False
        '
        'CheckBox_copy
        '
        resources.ApplyResources(Me.CheckBox_copy, "CheckBox_copy")
        Me.CheckBox_copy.Name = "CheckBox_copy"
        Me.CheckBox_copy.Tag = "t"
        Me.CheckBox_copy.UseVisualStyleBackColor = True
        '
        'Button_scale
        '
        resources.ApplyResources(Me.Button_scale, "Button_scale")
        Me.Button_scale.Name = "Button_scale"
        Me.Button_scale.TabStop = False
        Me.Button_scale.Tag = "t"
        Me.Button_scale.UseVisualStyleBackColor = True
        '
        'Button_align
        '
        resources.ApplyResources(Me.Button_align, "Button_align")
        Me.Button_align.Name = "Button_align"
        Me.Button_align.TabStop = False
        Me.Button_align.Tag = "t"
        Me.Button_align.UseVisualStyleBackColor = True
        '
        'Label_version
        '
        resources.ApplyResources(Me.Label_version, "Label_version")
        Me.Label_version.Name = "Label_version"
        '
        'MainWin
        '
        Me.AcceptButton = Me.Move
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Label_version)
        Me.Controls.Add(Me.Button_align)
        Me.Controls.Add(Me.Button_scale)
        Me.Controls.Add(Me.CheckBox_copy)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Move)
        Me.Controls.Add(Me.Button_Hide)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainWin"
        Me.ShowInTaskbar = False
        Me.Tag = "t"
        Me.TabControl1.ResumeLayout(False)
        Me.Tab1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Tab2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_step As System.Windows.Forms.TextBox
    Friend WithEvents Button_Xplus As System.Windows.Forms.Button
    Friend WithEvents Button_Xmoins As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Z As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Y As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_X As System.Windows.Forms.TextBox
    Friend WithEvents Button_Hide As System.Windows.Forms.Button
    Friend WithEvents Button_Yplus As System.Windows.Forms.Button
    Friend WithEvents Button_Ymoins As System.Windows.Forms.Button
    Friend WithEvents Button_Zplus As System.Windows.Forms.Button
    Friend WithEvents Button_Zmoins As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Move As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Tab1 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Yrot As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Zrot As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Xrot As System.Windows.Forms.TextBox
    Friend WithEvents Button_rot_moinsX As System.Windows.Forms.Button
    Friend WithEvents Button_rot_plusX As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox_step_rotate As System.Windows.Forms.TextBox
    Friend WithEvents Button_rot_plusZ As System.Windows.Forms.Button
    Friend WithEvents Button_rot_moinsZ As System.Windows.Forms.Button
    Friend WithEvents Button_rot_plusY As System.Windows.Forms.Button
    Friend WithEvents Button_rot_moinsY As System.Windows.Forms.Button
    Friend WithEvents Button_90 As System.Windows.Forms.Button
    Friend WithEvents Button_180 As System.Windows.Forms.Button
    Friend WithEvents Button_45 As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_obj As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_select As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_ori As System.Windows.Forms.RadioButton
    Friend WithEvents Button_5 As System.Windows.Forms.Button
    Friend WithEvents Button_15 As System.Windows.Forms.Button
    Friend WithEvents Button_1 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox_z_center As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox_y_center As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox_x_center As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton_fix As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_copy As System.Windows.Forms.CheckBox
    Friend WithEvents Button_scale As System.Windows.Forms.Button
    Friend WithEvents Button_align As System.Windows.Forms.Button
    Friend WithEvents Button_pickcenter As System.Windows.Forms.Button
    Friend WithEvents Label_version As System.Windows.Forms.Label
    Friend WithEvents CheckBox_absolute As System.Windows.Forms.CheckBox
End Class
