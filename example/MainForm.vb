Imports System.Drawing
Imports System.Windows.Forms
Imports Esri.Apf.Apps.TaskAssistantSDK

''' <summary>
''' Does the host program's part for StepPropertyGrid: a tree of one root task and its steps, the
''' grid beside it, and a few items of design content. The grid's events are printed.
''' </summary>
Public Class MainForm
    Inherits Form
    Implements ITaskAssistantControlHost

    ''' <summary>
    ''' Each node's Tag holds the StepInfo it shows, set by AddStepNode; AfterSelect reads it back
    ''' to tell the grid which step to show.
    ''' </summary>
    Private WithEvents mTree As New TreeView()
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach this form's handlers to the grid's
    ''' events.
    ''' </summary>
    Private WithEvents mGrid As New StepPropertyGrid()
    ''' <summary>
    ''' The root task node, set in the constructor before any step is added; NewStep puts each step
    ''' the grid creates beneath it.
    ''' </summary>
    Private mRoot As TreeNode

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread for the clipboard, drag and
    ''' drop and other OLE features.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New MainForm())
    End Sub

    Public Sub New()
        Text = "StepPropertyGrid example"
        ClientSize = New Size(640, 420)
        ' With KeyPreview on, the form's KeyDown sees each key before the focused control does,
        ' which is how MainForm_KeyDown can pass keys to the grid.
        KeyPreview = True
        mTree.Dock = DockStyle.Left
        mTree.Width = 220
        ' Keeps the selected step highlighted while the focus is in the grid.
        mTree.HideSelection = False
        mGrid.Dock = DockStyle.Fill
        ' The grid is added before the tree because docking lays out the last-added control first:
        ' the tree takes its 220-pixel strip on the left and the grid fills what remains; in the
        ' other order the grid would lie under the tree.
        Controls.Add(mGrid)
        Controls.Add(mTree)
        mGrid.Host = Me
        ' Set together with KeyPreview and MainForm_KeyDown, which hand every key event of the
        ' form to the grid's HandleKeyEvent.
        mGrid.HandleShortCutKeysManually = True
        ' The first node becomes the root task; the two steps go under it, and Expand shows them
        ' at start.
        mRoot = AddStepNode(mTree.Nodes, New StepInfo("Edit parcels"))
        AddStepNode(mRoot.Nodes, New StepInfo("Digitize parcel"))
        AddStepNode(mRoot.Nodes, New StepInfo("Attribute parcel"))
        mRoot.Expand()
    End Sub

    ''' <summary>
    ''' Links node and step both ways: the Tag lets AfterSelect find the step, and StepInfo.TreeNode
    ''' lets ShowName retitle the node later. The node text is only the name at the time of adding.
    ''' </summary>
    Private Shared Function AddStepNode(ByVal nodes As TreeNodeCollection, ByVal pStep As StepInfo) As TreeNode
        Dim node As TreeNode = nodes.Add(pStep.Name)
        node.Tag = pStep
        pStep.TreeNode = node
        Return node
    End Function

    ''' <summary>
    ''' Fixed answers the grid can ask for through Host: True here and False for classic snapping
    ''' below.
    ''' </summary>
    Public Function UsingEditTemplates() As Boolean Implements ITaskAssistantControlHost.UsingEditTemplates
        Return True
    End Function

    Public Function UsingClassicSnapping() As Boolean Implements ITaskAssistantControlHost.UsingClassicSnapping
        Return False
    End Function

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        mGrid.HandleKeyEvent(e)
    End Sub

    ''' <summary>
    ''' Every node in the tree is made by AddStepNode, so the Tag always holds a StepInfo for this
    ''' cast.
    ''' </summary>
    Private Sub mTree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles mTree.AfterSelect
        mGrid.SelectedStep = CType(e.Node.Tag, StepInfo)
    End Sub

    ' The grid has loaded its configuration file by now; the host adds its own content to it.
    Private Sub mGrid_InitStepDesigner(ByVal sender As Object, ByVal e As EventArgs) Handles mGrid.InitStepDesigner
        mGrid.AddDataframe(New DataFrameConfig With {.Name = "Layers"})
        mGrid.AddLayerItem("Layers", New LayerItemConfig With {.Name = "Parcels"})
        mGrid.AddEditTaskCategory(New EditTaskCategoryConfig With {.Name = "Modify Tasks"})
        mGrid.AddEditTaskItem("Modify Tasks", "Reshape Feature")
        mGrid.AddEditTaskItem("Modify Tasks", "Cut Polygon Features")
        mGrid.AddConstructionTool("Polygon", New ConstructionToolItemConfig With {.Name = "Polygon"})
        ' The names are cast to strings so String.Join can join them; the printed list includes
        ' Layers, added just above.
        Console.WriteLine("InitStepDesigner: data frames " & String.Join(", ", mGrid.GetDataFrameNames().Cast(Of String)()))
    End Sub

    Private Sub mGrid_NewStep(ByVal sender As Object, ByVal e As StepEventArgs) Handles mGrid.NewStep
        ' AddStepNode links the new node to the step, so later UpdateStep events can retitle it
        ' through ShowName.
        AddStepNode(mRoot.Nodes, e.StepInfo)
        Console.WriteLine("NewStep: " & e.StepInfo.Name)
    End Sub

    Private Sub mGrid_AfterSelectedStepInfo(ByVal sender As Object, ByVal e As StepEventArgs) Handles mGrid.AfterSelectedStepInfo
        Console.WriteLine("AfterSelectedStepInfo: " & e.StepInfo.Name)
    End Sub

    Private Sub mGrid_UpdateStep(ByVal sender As Object, ByVal e As StepPropertyEventArgs) Handles mGrid.UpdateStep
        ShowName(e.StepInfo)
        ' e.Value may be Nothing, so If swaps in an empty string before ToString; a whole-step
        ' change with no value prints "UpdateStep: All = ".
        Console.WriteLine("UpdateStep: " & e.PropertyChanged & " = " & If(e.Value, "").ToString())
    End Sub

    Private Sub mGrid_ResetStepEdits(ByVal sender As Object, ByVal e As StepEditEventArgs) Handles mGrid.ResetStepEdits
        ' The node follows the step as it is after the reset; ShowName does nothing if that step
        ' has no node.
        ShowName(e.NewStepInfo)
        Console.WriteLine("ResetStepEdits: " & e.OldStepInfo.Name & " -> " & e.NewStepInfo.Name)
    End Sub

    Private Shared Sub ShowName(ByVal pStep As StepInfo)
        ' Steps whose TreeNode is Nothing are skipped.
        If pStep.TreeNode IsNot Nothing Then pStep.TreeNode.Text = pStep.Name
    End Sub

End Class
