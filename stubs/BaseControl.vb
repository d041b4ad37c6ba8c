' Stand-in for the outside library's base user control, which can't be had here.
Namespace Esri.Apf.Windows.Controls

    Public Class BaseControl
        Inherits System.Windows.Forms.UserControl

        Protected Sub Log(ByVal sMsg As String)
            Esri.Apf.Common.Logging.NewLogger.DefaultLogger.Log(sMsg)
        End Sub

        Protected Sub LogException(ByVal sMsg As String, ByVal ex As System.Exception)
            Esri.Apf.Common.Logging.NewLogger.DefaultLogger.LogException(sMsg, ex)
        End Sub

    End Class

End Namespace
