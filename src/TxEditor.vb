Option Strict Off
Option Explicit On
Imports System
Imports Esri.Apf.Common.Logging


''' <summary>
''' Summary of TxEditor.
''' </summary>
Friend Class TxEditor

#Region "Events"

    ''' <summary>
    ''' Raised only by UndoEdit, with a copy of the step taken before the undo and the step after
    ''' it; the save flag is always False.
    ''' </summary>
    Public Event UndoStepEdit(ByVal sender As Object, ByVal e As StepEditEventArgs)
    Public Event BeginStepEdit(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event EndStepEdit(ByVal sender As Object, ByVal e As StepEditEventArgs)
    Public Event StepPropertyChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Protected Sub OnBeginStepEdit(ByVal e As System.EventArgs)

        ''Fire the event and pass in the caller.
        RaiseEvent BeginStepEdit(Me, e)

    End Sub

    Protected Sub OnUndoStepEdit(ByVal e As StepEditEventArgs)

        'Fire the event and pass in the caller.
        RaiseEvent UndoStepEdit(Me, e)
    End Sub

    Protected Sub OnEndStepEdit(ByVal e As StepEditEventArgs)

        'Fire the event and pass in the caller.
        RaiseEvent EndStepEdit(Me, e)
    End Sub

    Protected Sub OnStepPropertyChanged(ByVal e As System.EventArgs)
        RaiseEvent StepPropertyChanged(Me, e)
    End Sub

#End Region


    Sub New()
        Me.mpStackUndo = New TxStack
        Me.mpRegisteredStepInfo = Nothing
    End Sub

    ''' <summary>
    ''' Entry 0 of the stack is the original step, so its label is never returned; an empty string
    ''' means there is nothing to undo.
    ''' </summary>
    <System.ComponentModel.Description("The 'name' of the last property edited")> _
        Public ReadOnly Property LastUndoLabel() As String
        Get
            Dim sLabel As String

            sLabel = ""
            If Not mpStackUndo.IsEmpty Then
                'There should be at least two in the stack (the 0 contains the original task)
                If (mpStackUndo.Count > 1) Then sLabel = CType(mpStackUndo.Peek, TxStepInfo).Label
            End If
            LastUndoLabel = sLabel
        End Get
    End Property

    <System.ComponentModel.Description( _
    "The status of the current edit step")> _
    Public ReadOnly Property StepIsDirty() As Boolean
        Get
            StepIsDirty = mbStepIsDirty
        End Get
    End Property
    ''' <summary>
    ''' Any pending history is discarded without restoring it and without raising EndStepEdit, so an
    ''' unfinished edit of another step is lost unless EndEdit or SaveChanges runs first.
    ''' </summary>
    Public Sub BeginEdit(ByVal sLabel As String, ByVal pStepInfo As StepInfo)

        'This should return the current task so it can be modified
        'Can be different then the Current Task

        'If there was a previously registered task then 
        'unregister it 
        If Not mpRegisteredStepInfo Is Nothing Then
            ' Unhooking first keeps later changes to the previous step from being pushed onto this
            ' step's history.
            RemoveHandler mpRegisteredStepInfo.PropertyChanged, AddressOf HandlePropertyChanged
        End If

        mpRegisteredStepInfo = Nothing

        'If the transaction stack is note empty then clear its contents
        If Not mpStackUndo.IsEmpty Then mpStackUndo.Clear()

        'The step is not dirty, becase no changes have occurred
        mbStepIsDirty = False

        'Register the new task and add it as events as they occur
        mpRegisteredStepInfo = pStepInfo
        ' From here every PropertyChanged of the step pushes a cloned snapshot through CacheEdit
        ' and marks the step dirty, while the original pushed below stays clean.
        AddHandler mpRegisteredStepInfo.PropertyChanged, AddressOf HandlePropertyChanged

        'Add a copy of the task to the undo stream
        'The first item in the stack is the original task
        mpStackUndo.Push(New TxStepInfo(sLabel, pStepInfo.Clone))

        'Indicate that a transaction has begun by firing an event
        OnBeginStepEdit(System.EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Same as the labelled overload, with an empty label on the original entry.
    ''' </summary>
    Public Sub BeginEdit(ByVal pStepInfo As StepInfo)
        ''CTI Transient Edit
        BeginEdit("", pStepInfo)
    End Sub

    ''' <summary>
    ''' Returns the original clone without copying it into the step and raises no event, so the
    ''' caller decides whether to apply it. Returns Nothing when no edit is active.
    ''' </summary>
    Public Function CancelEdit() As StepInfo

        CancelEdit = Nothing

        'If there was a previously registered task then 
        'unregister it 
        If Not mpRegisteredStepInfo Is Nothing Then
            RemoveHandler mpRegisteredStepInfo.PropertyChanged, AddressOf HandlePropertyChanged
        End If

        mpRegisteredStepInfo = Nothing

        'If the transaction stack has contents, empty it
        If Not mpStackUndo.IsEmpty Then
            'Pop the original off of the stack
            CancelEdit = mpStackUndo.TxFirst()

            'Clear the remaining items on the stack
            mpStackUndo.Clear()

        End If
        'Set the step as not dirty
        mbStepIsDirty = False


    End Function

    ''' <summary>
    ''' Pops one snapshot and copies it into pStepInfo in place, never going below the original at
    ''' the bottom. With three entries, one undo leaves two and the step stays dirty; the next
    ''' leaves one and clears the flag.
    ''' </summary>
    Public Function UndoEdit(ByVal pStepInfo As StepInfo) As StepInfo

        'Declare a temporary task
        Dim pOldStepInfo As StepInfo

        'Put a copy of the task into the temporary task
        pOldStepInfo = New StepInfo(pStepInfo)

        'If the stack is empty then don't do anything
        If Not mpStackUndo.IsEmpty Then
            'There is at least one pop off of the stack
            If mpStackUndo.Count > 1 Then

                'Set the passed in task to the last task on the stack
                pStepInfo.CopyStepInfo(mpStackUndo.TxPop)


                'Have the form observers send the previous Task
                OnUndoStepEdit(New StepEditEventArgs(pOldStepInfo, pStepInfo, False))

            End If
        End If

        'If the stack is now empty then the form is not longer dirty
        If mpStackUndo.Count <= 1 Then mbStepIsDirty = False

        'Return the task to the caller
        Return pStepInfo

    End Function
    ''' <summary>
    ''' Returns False without ending the edit when the step is Nothing or not dirty, so the history
    ''' and the handler stay in place. When dirty, the edit always ends, even on a No answer.
    ''' </summary>
    Public Function SaveChanges(ByVal pStepInfo As StepInfo, ByVal bPrompt As Boolean) As Boolean

        'Prompt the user if required
        'The function returns whether or not the task has been saved
        If pStepInfo Is Nothing Then
            SaveChanges = False
            Exit Function
        End If

        SaveChanges = False

        If Not mpStackUndo Is Nothing Then
            If mbStepIsDirty Then

                If bPrompt Then
                    Dim eRes As MsgBoxResult
                    eRes = MsgBox("Do you want to save your changes to the current step?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Save Changes to Step?")
                    SaveChanges = (eRes = MsgBoxResult.Yes)
                Else
                    SaveChanges = True
                End If


                ' A No answer passes False here, so EndEdit copies the original back into the
                ' step.
                Me.EndEdit(pStepInfo, SaveChanges)
            End If
        End If

    End Function

    ''' <summary>
    ''' The stack is emptied in every case. If changes are discarded while no edit is active, no
    ''' event fires. This does not detach the PropertyChanged handler; the next BeginEdit or
    ''' CancelEdit does.
    ''' </summary>
    Public Function EndEdit(ByVal pStepInfo As StepInfo, ByVal bSaveChanges As Boolean) As StepInfo
        Dim pOldStepInfo As StepInfo

        'Fire appropriate events
        'Restore original task if caller requests a reset
        If Not mpStackUndo Is Nothing Then

            'Pop the original task off of the undo transaction stack
            pOldStepInfo = mpStackUndo.TxFirst()

            'Restore the original task if the caller did not requested to save the changes
            If Not bSaveChanges Then

                'Restore the original task if available
                If Not pOldStepInfo Is Nothing Then
                    ' The snapshot is taken before CopyStepInfo overwrites pStepInfo, so listeners
                    ' receive both the edited state and the restored state.
                    Dim pStepInfoCurr As StepInfo

                    'Get a clone of the current task
                    pStepInfoCurr = New StepInfo(pStepInfo)

                    'Set the current task to the restored task
                    pStepInfo.CopyStepInfo(pOldStepInfo)

                    'Send an event to the form observers
                    OnEndStepEdit(New StepEditEventArgs(pStepInfoCurr, pStepInfo, bSaveChanges))
                End If

            Else

                'Send the form observers an event that a change was made (OnEndTransaction)
                'The old task is the original task
                OnEndStepEdit(New StepEditEventArgs(pOldStepInfo, pStepInfo, bSaveChanges))
            End If

            'Clear the contents of the transaction stack
            mpStackUndo.Clear()

        End If

        'Indicate no more transactions are dirty
        mbStepIsDirty = False

        'Return the potentially re-initialized task to the caller
        EndEdit = pStepInfo

    End Function

    ''' <summary>
    ''' Discards all edits and copies the original back into pStepInfo.
    ''' </summary>
    Public Function Reset(ByVal pStepInfo As StepInfo) As StepInfo

        Reset = Me.EndEdit(pStepInfo, False)

    End Function

    ''' <summary>
    ''' Pushes the entry as given without cloning it, so later changes to its StepInfo also change
    ''' the history.
    ''' </summary>
    Public Overridable Sub CacheEdit(ByVal pTxStepInfo As TxStepInfo)

        'Put the transaction status into a dirty state
        Me.mbStepIsDirty = True

        'Push a copy of the TxActivity onto the transaction stack
        Me.mpStackUndo.Push(pTxStepInfo)

    End Sub

    ''' <summary>
    ''' Clones the step so the snapshot does not follow later edits to the live step.
    ''' </summary>
    Public Overridable Sub CacheEdit(ByVal sLabel As String, ByVal pStepInfo As StepInfo)

        Call Me.CacheEdit(New TxStepInfo(sLabel, pStepInfo.Clone))

    End Sub

    Public Overridable Sub CacheEdit(ByVal pStepInfo As StepInfo)

        Call Me.CacheEdit(New TxStepInfo(pStepInfo.Clone))

    End Sub

    ''' <summary>
    ''' Each property change becomes one undo entry labelled "Change " followed by
    ''' e.PropertyChanged.
    ''' </summary>
    Private Sub HandlePropertyChanged(ByVal sender As Object, ByVal e As StepPropertyEventArgs)

        Call Me.CacheEdit("Change " & e.PropertyChanged, e.StepInfo)

    End Sub

#Region "ES Common"
    Protected Overridable Sub Log(ByVal sMsg As String)

        NewLogger.DefaultLogger.Log(sMsg)

    End Sub

    Protected Overridable Sub LogException(ByVal sMsg As String, ByVal ex As Exception)

        NewLogger.DefaultLogger.LogException(sMsg, ex)

    End Sub
#End Region

    Private mbStepIsDirty As Boolean = False
    ''' <summary>
    ''' The bottom entry is the original clone from BeginEdit; one snapshot per change is stacked
    ''' above it, newest on top.
    ''' </summary>
    Private mpStackUndo As TxStack
    ''' <summary>
    ''' Kept so its handler can be removed before another step is registered.
    ''' </summary>
    Private mpRegisteredStepInfo As StepInfo


End Class
