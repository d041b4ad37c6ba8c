' Stand-in for the outside library's clipboard monitor, which can't be had here. A timer polls the
' clipboard through the owner's check and reports each change of its answer.
Namespace Esri.Apf.Windows

    Public Class ClipboardChangedEventArgs
        Inherits System.EventArgs

        Private mbDataOk As Boolean

        Public Sub New(ByVal bDataOk As Boolean)
            mbDataOk = bDataOk
        End Sub

        Public ReadOnly Property DataOk() As Boolean
            Get
                Return mbDataOk
            End Get
        End Property

    End Class

    Public Class ClipboardMonitor
        Inherits System.ComponentModel.Component

        Public Event ClipboardChanged(ByVal sender As Object, ByVal e As ClipboardChangedEventArgs)

        Private WithEvents mTimer As New System.Windows.Forms.Timer()
        Private mCheck As System.Func(Of Boolean)
        Private mbLastOk As Boolean

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
            mTimer.Interval = 500
        End Sub

        Public ReadOnly Property IsMonitoring() As Boolean
            Get
                Return mTimer.Enabled
            End Get
        End Property

        Public Sub StartMonitoring(ByVal check As System.Func(Of Boolean))
            mCheck = check
            mbLastOk = False
            mTimer.Start()
        End Sub

        Public Sub StopMonitoring()
            mTimer.Stop()
        End Sub

        Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTimer.Tick
            Dim bOk As Boolean = mCheck()
            If bOk <> mbLastOk Then
                mbLastOk = bOk
                RaiseEvent ClipboardChanged(Me, New ClipboardChangedEventArgs(bOk))
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then mTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
