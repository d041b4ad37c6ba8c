Imports System.Reflection
Imports System.Windows.Forms
Imports Esri.Apf.Apps.TaskAssistantSDK
Imports Xunit

' The control's configuration is one shared instance, and Windows Forms wants one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The host's part in the tests: its edit modes.
''' </summary>
Public Class TestHost
    Implements ITaskAssistantControlHost

    Public EditTemplates As Boolean = True
    Public ClassicSnapping As Boolean = False

    Public Function UsingEditTemplates() As Boolean Implements ITaskAssistantControlHost.UsingEditTemplates
        Return EditTemplates
    End Function

    Public Function UsingClassicSnapping() As Boolean Implements ITaskAssistantControlHost.UsingClassicSnapping
        Return ClassicSnapping
    End Function

End Class

''' <summary>
''' Answers each modal dialog that opens while it runs, in place of a person, and keeps it.
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Dialogs As New List(Of Form)
    ''' <summary>Called with each dialog while it is shown, before it is answered.</summary>
    Public OnDialog As Action(Of Form)
    Private ReadOnly mAnswer As DialogResult
    Private WithEvents mTimer As New Timer() With {.Interval = 50}

    Public Sub New(ByVal answer As DialogResult)
        mAnswer = answer
        mTimer.Start()
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.DialogResult = DialogResult.None Then
                Dialogs.Add(f)
                If OnDialog IsNot Nothing Then OnDialog(f)
                f.DialogResult = mAnswer
            End If
        Next
    End Sub

    Public Function Captions() As String()
        Return Dialogs.Select(Function(f) f.Text).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub

End Class

''' <summary>
''' A shown form holding the control, with the host's tree of one root task; closed after each
''' test.
''' </summary>
Public MustInherit Class GridTest
    Implements IDisposable

    Protected ReadOnly Host As New TestHost()
    Protected ReadOnly Grid As New StepPropertyGrid() With {.Dock = DockStyle.Fill}
    Protected ReadOnly RootTask As New StepInfo("Task") With {.TreeNode = New TreeNode("Task")}
    Protected ReadOnly Config As StepConfiguration = StepConfiguration.Instance
    Protected ReadOnly Updates As New List(Of String)
    Private ReadOnly mForm As New Form()

    Protected Sub New()
        Grid.Host = Host
        AddHandler Grid.UpdateStep, Sub(s, e) Updates.Add(e.PropertyChanged & "=" & CStr(e.Value))
        mForm.Controls.Add(Grid)
        mForm.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>A step placed under the root task.</summary>
    Protected Function ChildStep(ByVal sName As String) As StepInfo
        Return New StepInfo(sName) With {.TreeNode = RootTask.TreeNode.Nodes.Add(sName)}
    End Function

    ''' <summary>The labels of the properties the grid shows, sorted.</summary>
    Protected Function ShownProperties() As List(Of String)
        Dim names As New List(Of String)
        AddProperties(GridItem(Nothing), names)
        names.Sort()
        Return names
    End Function

    Private Shared Sub AddProperties(ByVal item As GridItem, ByVal names As List(Of String))
        For Each child As GridItem In item.GridItems
            If child.GridItemType = GridItemType.Property Then names.Add(child.Label)
            AddProperties(child, names)
        Next
    End Sub

    ''' <summary>The grid's item of that label; the root item for Nothing.</summary>
    Protected Function GridItem(ByVal sLabel As String) As GridItem
        Dim item As GridItem = Grid.PropertyGrid1.SelectedGridItem
        While item.Parent IsNot Nothing
            item = item.Parent
        End While
        If sLabel Is Nothing Then Return item
        Return FindItem(item, sLabel)
    End Function

    Private Shared Function FindItem(ByVal item As GridItem, ByVal sLabel As String) As GridItem
        For Each child As GridItem In item.GridItems
            If child.Label = sLabel Then Return child
            Dim found As GridItem = FindItem(child, sLabel)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets a value through the grid's item and has the grid report it, as when the user edits it.
    ''' </summary>
    Protected Sub EditInGrid(ByVal sLabel As String, ByVal value As Object)
        Dim item As GridItem = GridItem(sLabel)
        Dim oldValue As Object = item.Value
        item.PropertyDescriptor.SetValue(Grid.SelectedStep, value)
        RaiseOnGrid("OnPropertyValueChanged", New PropertyValueChangedEventArgs(item, oldValue))
    End Sub

    ''' <summary>Calls the grid's protected On... method, as Windows Forms does for the user.</summary>
    Protected Sub RaiseOnGrid(ByVal sMethod As String, ByVal e As EventArgs)
        GetType(PropertyGrid).GetMethod(sMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid.PropertyGrid1, New Object() {e})
    End Sub

    ''' <summary>Lets the form's timers and messages run for a while.</summary>
    Protected Shared Sub Pump(ByVal iMilliseconds As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(iMilliseconds)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mForm.Dispose()
    End Sub

End Class
