' Stand-in for wyDay.Controls.VistaMenu, which puts icons beside the items of a MainMenu. Each item
' given an image is drawn by its owner: the image, then the text and the shortcut.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace wyDay.Controls

    Public Class VistaMenu
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly images As New Dictionary(Of MenuItem, Image)

        Public Property ContainerControl As ContainerControl

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetImage(item As MenuItem, image As Image)
            If Not images.ContainsKey(item) Then
                item.OwnerDraw = True
                AddHandler item.MeasureItem, AddressOf MeasureItem
                AddHandler item.DrawItem, AddressOf DrawItem
            End If
            images(item) = image
        End Sub

        Private Function ItemText(item As MenuItem) As String
            Dim shortcutText As String = If(item.Shortcut = Shortcut.None, "", vbTab & New KeysConverter().ConvertToString(CType(item.Shortcut, Keys)))
            Return item.Text.Replace("&", "") & shortcutText
        End Function

        Private Sub MeasureItem(sender As Object, e As MeasureItemEventArgs)
            Dim size As SizeF = e.Graphics.MeasureString(ItemText(sender), SystemInformation.MenuFont)
            e.ItemWidth = CInt(size.Width) + 40
            e.ItemHeight = Math.Max(22, CInt(size.Height) + 6)
        End Sub

        Private Sub DrawItem(sender As Object, e As DrawItemEventArgs)
            Dim item As MenuItem = sender
            Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
            e.Graphics.FillRectangle(If(selected, SystemBrushes.Highlight, SystemBrushes.Menu), e.Bounds)
            e.Graphics.DrawImage(images(item), e.Bounds.Left + 3, e.Bounds.Top + (e.Bounds.Height - 16) \ 2, 16, 16)
            Dim format As New StringFormat With {.LineAlignment = StringAlignment.Center}
            format.SetTabStops(0, {e.Bounds.Width - 60.0F})
            Dim textBounds As New RectangleF(e.Bounds.Left + 24, e.Bounds.Top, e.Bounds.Width - 24, e.Bounds.Height)
            e.Graphics.DrawString(ItemText(item), SystemInformation.MenuFont, If(selected, SystemBrushes.HighlightText, SystemBrushes.MenuText), textBounds, format)
        End Sub

        ''' <summary>
        ''' Both init methods are empty in this stub, so drawing is set up in SetImage alone; the
        ''' real VistaMenu does work in EndInit, hooking its owner form to set the menu images.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
