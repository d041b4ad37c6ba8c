' Stand-in for the outside library's logging and file name helpers, which can't be had here.
' Messages go to System.Diagnostics.Trace.
Namespace Esri.Apf.Common.Logging

    Public Class NewLogger

        Private Shared ReadOnly mDefault As New NewLogger()

        Public Shared ReadOnly Property DefaultLogger() As NewLogger
            Get
                Return mDefault
            End Get
        End Property

        Public Sub Log(ByVal sMsg As String)
            System.Diagnostics.Trace.WriteLine(sMsg)
        End Sub

        Public Sub LogException(ByVal sMsg As String, ByVal ex As System.Exception)
            System.Diagnostics.Trace.WriteLine(sMsg & " " & ex.ToString())
        End Sub

    End Class

End Namespace

Namespace Esri.Apf.Common.IO

    Public Class FileName

        ''' <summary>
        ''' The folder of the file, taking either slash as a separator; with bWithSeparator the
        ''' separator that ends the folder is kept.
        ''' </summary>
        Public Shared Function GetPathFromFile(ByVal sFile As String, ByVal bWithSeparator As Boolean) As String
            Dim sFull As String = System.IO.Path.GetFullPath(sFile)
            Dim i As Integer = sFull.LastIndexOfAny(New Char() {"\"c, "/"c})
            Return sFull.Substring(0, If(bWithSeparator, i + 1, i))
        End Function

    End Class

End Namespace
