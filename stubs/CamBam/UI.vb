' Stand-in for the host CAD/CAM program's user interface (CamBam.UI): a plain main window with
' a Plugins menu, Edit > Undo, a list view of the drawing and a log box, and only the members
' that the plug-in and its start call.
Imports System.Drawing
Imports System.Windows.Forms
Imports CamBam.CAD

Namespace UI

    Public Class CamBamUI
        Public Shared MainUI As CamBamUI

        Public ActiveView As ICADView
        Public UndoBuffer As New UndoBuffer
        Public Menus As New Menus

        ''' <summary>Makes the host's main window, which becomes ThisApplication.TopWindow.</summary>
        Public Sub New()
            MainUI = Me
            Dim view As New CADView With {.CADFile = New CADFile, .Dock = DockStyle.Fill}
            ActiveView = view
            ThisApplication.Log = New TextBox With {.Multiline = True, .ReadOnly = True, .Height = 90, .Dock = DockStyle.Bottom, .ScrollBars = ScrollBars.Vertical}
            Dim undo As New ToolStripMenuItem("Undo")
            AddHandler undo.Click, Sub()
                                       UndoBuffer.Undo()
                                       ActiveView.RefreshView()
                                   End Sub
            Dim menu As New MenuStrip
            menu.Items.Add(New ToolStripMenuItem("Edit", Nothing, undo))
            menu.Items.Add(Menus.mnuPlugins)
            ThisApplication.TopWindow = New Form With {.Text = "Host", .ClientSize = New Size(640, 360), .MainMenuStrip = menu}
            ThisApplication.TopWindow.Controls.AddRange({view, ThisApplication.Log, menu})
        End Sub
    End Class

    Public Class Menus
        Public mnuPlugins As New ToolStripMenuItem("Plugins")
    End Class

    Public Interface ICADView
        ReadOnly Property SelectedEntities As Entity()
        Property CADFile As CADFile
        Sub [Select](ByVal entities As IEnumerable)
        Sub ClearSelections()
        Sub RefreshView()
    End Interface

    ''' <summary>The drawing as a list, a row an entity; the selected rows are the selection.</summary>
    Public Class CADView
        Inherits ListBox
        Implements ICADView

        Public Property CADFile As CADFile Implements ICADView.CADFile

        Public Sub New()
            SelectionMode = SelectionMode.MultiExtended
            FormattingEnabled = True
            Font = New Font(FontFamily.GenericMonospace, 9)
        End Sub

        Public ReadOnly Property SelectedEntities As Entity() Implements ICADView.SelectedEntities
            Get
                Return SelectedItems.Cast(Of Entity)().ToArray()
            End Get
        End Property

        Public Sub [Select](ByVal entities As IEnumerable) Implements ICADView.Select
            List(entities.Cast(Of Entity)().ToList())
        End Sub

        Public Sub ClearSelections() Implements ICADView.ClearSelections
            ClearSelected()
        End Sub

        Public Sub RefreshView() Implements ICADView.RefreshView
            List(SelectedEntities)
        End Sub

        ' Lists the file's entities anew and selects the chosen ones.
        Private Sub List(ByVal chosen As ICollection(Of Entity))
            BeginUpdate()
            Items.Clear()
            For Each e In CADFile.ActiveLayer.Entities
                Items.Add(e)
                SetSelected(Items.Count - 1, chosen.Contains(e))
            Next
            EndUpdate()
        End Sub

        Protected Overrides Sub OnFormat(ByVal e As ListControlConvertEventArgs)
            Dim entity = CType(e.ListItem, Entity), min, max As Geom.Point3F
            entity.GetExtrema(min, max, True)
            e.Value = String.Format("{0,4}  {1,-14} ({2:0.###}, {3:0.###}, {4:0.###}) - ({5:0.###}, {6:0.###}, {7:0.###})",
                                    entity.ID, entity.PrimitiveType, min.X, min.Y, min.Z, max.X, max.Y, max.Z)
        End Sub
    End Class

    ''' <summary>Each undo point keeps what was added to it and puts it back on Undo.</summary>
    Public Class UndoBuffer
        Private ReadOnly undoPoints As New Stack(Of List(Of Action))

        Public Sub AddUndoPoint(ByVal name As String)
            undoPoints.Push(New List(Of Action))
        End Sub

        ''' <summary>Keeps a copy of the entity's points.</summary>
        Public Sub Add(ByVal entity As Entity)
            Dim kept = New List(Of Geom.Point3F)(entity.Points)
            undoPoints.Peek().Add(Sub() entity.Points = kept)
        End Sub

        ''' <summary>Keeps which entities the collection holds.</summary>
        Public Sub Add(ByVal entities As EntityCollection)
            Dim kept = entities.ToArray()
            undoPoints.Peek().Add(Sub()
                                      entities.Clear()
                                      entities.AddRange(kept)
                                  End Sub)
        End Sub

        Public Sub Undo()
            If undoPoints.Count = 0 Then Return
            For Each restore In undoPoints.Pop()
                restore()
            Next
        End Sub
    End Class

    ''' <summary>The host's align dialog.</summary>
    Public Class AlignUI
        Inherits Form

        Public Sub New()
            Text = "Align"
            Dim closeButton As New Button With {.Text = "Close", .DialogResult = DialogResult.OK, .Location = New Point(100, 80)}
            Controls.Add(closeButton)
            AcceptButton = closeButton
        End Sub
    End Class

End Namespace
