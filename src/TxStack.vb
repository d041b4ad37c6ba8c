''' <summary>
''' Holds undo entries as TxStepInfo objects: the bottom entry is the original step and later pushes
''' are snapshots. TxPop returns the StepInfo of the top entry. TxFirst pops every entry and returns
''' the bottom one's StepInfo, so the stack is always empty afterwards. Both return Nothing on an
''' empty stack, and both cast entries to TxStepInfo, so only TxStepInfo objects may be pushed.
''' </summary>
Friend Class TxStack
    Inherits Stack
    Friend Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property IsEmpty() As Boolean
        Get
            IsEmpty = (Count <= 0)
        End Get
    End Property

    Public ReadOnly Property TxPeekLabel() As String
        Get
            Dim sLabel As String

            sLabel = ""
            If Not IsEmpty Then
                'There should be at least two in the stack (the 0 contains the original task)
                sLabel = CType(Peek(), TxStepInfo).Label
            End If
            TxPeekLabel = sLabel
        End Get
    End Property

    Public Function TxPop() As StepInfo
        TxPop = Nothing
        If Not IsEmpty Then TxPop = CType(Pop, TxStepInfo).StepInfo
    End Function

    Public Function TxFirst() As StepInfo
        Dim pTx As Object

        pTx = Nothing

        While Not IsEmpty
            pTx = Pop()
        End While

        'Return the original
        If Not pTx Is Nothing Then
            TxFirst = CType(pTx, TxStepInfo).StepInfo
        Else
            TxFirst = Nothing
        End If

    End Function

End Class
