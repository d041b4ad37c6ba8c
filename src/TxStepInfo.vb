' Pairs a StepInfo with the label an undo stack shows for it; both are set once in a constructor
' and exposed read-only.
Option Strict On

Friend Class TxStepInfo

    Friend Sub New(ByVal sLabel As String, ByVal pStepInfo As StepInfo)
        msLabel = sLabel
        mpStepInfo = pStepInfo
    End Sub

    Friend Sub New(ByVal pStepInfo As StepInfo)
        ' The label is derived from LastEditLabel, so a step whose LastEditLabel is "Name" gets
        ' "Change Name".
        msLabel = "Change " & pStepInfo.LastEditLabel
        mpStepInfo = pStepInfo
    End Sub

    Friend ReadOnly Property Label() As String
        Get
            Return msLabel
        End Get
    End Property

    Friend ReadOnly Property StepInfo() As StepInfo
        Get
            Return mpStepInfo
        End Get
    End Property

    Private msLabel As String
    Private mpStepInfo As StepInfo

End Class
