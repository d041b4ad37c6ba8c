' Stand-in for the outside library's menu skinner, which can't be had here. The Designer marks each
' menu item OwnerDraw; this draws every item it is told of plainly: its image from the image list
' at its image index, its text and shortcut, or a line for "-". The skinning settings are taken
' and not used.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Esri.Apf.Windows.Component

    Public Class Globals
        Public Enum BackColorStyles
            NormalColor
        End Enum
        Public Enum IconStyle
            MenuBar
        End Enum
        Public Enum MenuBarItemFillStyles
            Normal
        End Enum
        Public Enum MenuStyles
            OutlookMenuLightColors
        End Enum
    End Class

    Public Class KMMenuSkinner
        Inherits System.ComponentModel.Component

        Private Const ImageMargin As Integer = 24

        Private Class ItemLook
            Public ImageList As ImageList
            Public ImageIndex As Integer = -1
        End Class

        Private mItems As New Dictionary(Of MenuItem, ItemLook)

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Property IconStyle As Globals.IconStyle
        ''' <summary>The images of the items that have no image list of their own.</summary>
        Public Property ImageList As ImageList
        Public Property MenuBarColor As Color
        Public Property MenuBarItemShadowColor As Color
        Public Property SelectMenuBarItemFillStyle As Globals.MenuBarItemFillStyles
        Public Property SelectMenuStyle As Globals.MenuStyles

        Public Sub SetImageIndex(ByVal item As MenuItem, ByVal value As Integer)
            Look(item).ImageIndex = value
        End Sub

        Public Sub SetMenuItemImageList(ByVal item As MenuItem, ByVal value As ImageList)
            Look(item).ImageList = value
        End Sub

        Public Sub SetBackColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetBackColorGradientMode(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetBackColorStyle(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetBarColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetBorderColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetCheckBoxBackColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetCheckBoxHiLiteColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetGradientBackColorLeft(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetGradientBackColorRight(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetHiLiteColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetHiLiteFont(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetHiLiteFontColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetMainMenuHiLiteColor1(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetMainMenuHiLiteColor2(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetMainMenuSelectionGradientColor1(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetMainMenuSelectionGradientColor2(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetMenuBarItemFillStyle(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetMenuBarMenuItemShadowColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetMenuFont(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetMenuFontColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetMenuIconStyle(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetMenuStyle(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetShadowUnderMBMItem(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetSideBarLeftColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        Public Sub SetSideBarRightColor(ByVal item As MenuItem, ByVal value As Object)
            Look(item)
        End Sub

        ''' <summary>The item's entry; the first call hooks the item's drawing.</summary>
        Private Function Look(ByVal item As MenuItem) As ItemLook
            If Not mItems.ContainsKey(item) Then
                mItems.Add(item, New ItemLook())
                AddHandler item.MeasureItem, AddressOf MeasureItem
                AddHandler item.DrawItem, AddressOf DrawItem
            End If
            Return mItems(item)
        End Function

        Private Sub MeasureItem(ByVal sender As Object, ByVal e As MeasureItemEventArgs)
            Dim item As MenuItem = CType(sender, MenuItem)
            If item.Text = "-" Then
                e.ItemHeight = 5
                e.ItemWidth = ImageMargin
            Else
                Dim szText As SizeF = e.Graphics.MeasureString(item.Text & "    " & ShortcutText(item), SystemInformation.MenuFont)
                e.ItemHeight = Math.Max(20, CInt(szText.Height) + 4)
                e.ItemWidth = ImageMargin + CInt(szText.Width) + 16
            End If
        End Sub

        Private Sub DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            Dim item As MenuItem = CType(sender, MenuItem)
            Dim rct As Rectangle = e.Bounds
            Dim bSelected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
            e.Graphics.FillRectangle(If(bSelected And item.Enabled, SystemBrushes.Highlight, SystemBrushes.Menu), rct)
            If item.Text = "-" Then
                e.Graphics.DrawLine(SystemPens.ControlDark, rct.Left + ImageMargin, rct.Top + rct.Height \ 2, rct.Right - 2, rct.Top + rct.Height \ 2)
                Return
            End If
            Dim pLook As ItemLook = mItems(item)
            Dim pImages As ImageList = If(pLook.ImageList, ImageList)
            If pImages IsNot Nothing AndAlso pLook.ImageIndex >= 0 AndAlso pLook.ImageIndex < pImages.Images.Count Then
                pImages.Draw(e.Graphics, rct.Left + 4, rct.Top + (rct.Height - pImages.ImageSize.Height) \ 2, pLook.ImageIndex)
            End If
            Dim pBrush As Brush = SystemBrushes.MenuText
            If Not item.Enabled Then
                pBrush = SystemBrushes.GrayText
            ElseIf bSelected Then
                pBrush = SystemBrushes.HighlightText
            End If
            Dim rctText As New RectangleF(rct.Left + ImageMargin, rct.Top, rct.Width - ImageMargin - 4, rct.Height)
            Using fmt As New StringFormat()
                fmt.LineAlignment = StringAlignment.Center
                fmt.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
                e.Graphics.DrawString(item.Text, SystemInformation.MenuFont, pBrush, rctText, fmt)
                fmt.Alignment = StringAlignment.Far
                e.Graphics.DrawString(ShortcutText(item), SystemInformation.MenuFont, pBrush, rctText, fmt)
            End Using
        End Sub

        Private Shared Function ShortcutText(ByVal item As MenuItem) As String
            If Not item.ShowShortcut Or item.Shortcut = Shortcut.None Then Return ""
            Return System.ComponentModel.TypeDescriptor.GetConverter(GetType(Keys)).ConvertToString(CType(item.Shortcut, Keys))
        End Function

    End Class

End Namespace
