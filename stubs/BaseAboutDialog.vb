' Stand-in for the outside library's about dialog, which can't be had here: a plain form that shows
' the header image, the application name and the text it is given, with an OK button.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Esri.Apf.Windows

    Public Class BaseAboutDialog
        Inherits Form

        Private mpImage As New PictureBox()
        Private mlblName As New Label()
        Private mlblText As New Label()

        Public Sub New(ByVal pAssembly As System.Reflection.Assembly)
            Text = pAssembly.GetName().Name
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            ClientSize = New Size(420, 220)
            mpImage.SetBounds(12, 12, 32, 32)
            mlblName.SetBounds(56, 12, 352, 32)
            mlblText.SetBounds(12, 52, 396, 120)
            Dim btnOk As New Button()
            btnOk.Text = "OK"
            btnOk.DialogResult = DialogResult.OK
            btnOk.SetBounds(333, 184, 75, 25)
            AcceptButton = btnOk
            Controls.AddRange(New Control() {mpImage, mlblName, mlblText, btnOk})
        End Sub

        Public Property AboutTitle() As String
            Get
                Return Text
            End Get
            Set(ByVal Value As String)
                Text = Value
            End Set
        End Property

        Public Property AboutApplicationName() As String
            Get
                Return mlblName.Text
            End Get
            Set(ByVal Value As String)
                mlblName.Text = Value
            End Set
        End Property

        Public Property AboutText() As String
            Get
                Return mlblText.Text
            End Get
            Set(ByVal Value As String)
                mlblText.Text = Value
            End Set
        End Property

        Public Property AboutHeaderImage() As Image
            Get
                Return mpImage.Image
            End Get
            Set(ByVal Value As Image)
                mpImage.Image = Value
            End Set
        End Property

    End Class

End Namespace
