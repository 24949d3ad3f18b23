' Stand-in for OfficePickers.ColorPicker.ToolStripColorPicker, an outside tool-strip colour picker
' that no package registry serves. Written from the program's callers: a split button whose drop-down
' offers a row of colours and "Meer kleuren..." (a ColorDialog). Picking a colour sets Color and raises
' SelectedColorChanged; a click on the button part raises it again for the current Color. Setting
' Color from code raises nothing. The button shows its Image (or Text) over a bar in Color
' (NormalImageAndUnderLine), or a block in Color (Button).
Namespace OfficePickers.ColorPicker

    Public Enum ToolStripColorPickerDisplayType
        NormalImageAndUnderLine
        Button
    End Enum

    Public Class ToolStripColorPicker
        Inherits ToolStripSplitButton

        Private Shared ReadOnly Palette() As Color = {Color.Black, Color.DimGray, Color.Gray, Color.White, Color.DarkRed, Color.Red,
            Color.Orange, Color.Yellow, Color.Green, Color.LimeGreen, Color.Teal, Color.Navy, Color.Blue, Color.Purple, Color.Brown}

        Private _color As Color = Color.Black
        Private _buttonDisplayStyle As ToolStripColorPickerDisplayType = ToolStripColorPickerDisplayType.NormalImageAndUnderLine

        ''' <summary>Raised when the user picks a colour (or clicks the button part).</summary>
        Public Event SelectedColorChanged As EventHandler

        Public Sub New()
            For Each c As Color In Palette
                Dim swatch As New Bitmap(16, 16)
                Using g As Graphics = Graphics.FromImage(swatch)
                    g.Clear(c)
                    g.DrawRectangle(Pens.Gray, 0, 0, 15, 15)
                End Using
                Dim item As New ToolStripMenuItem(c.Name, swatch, AddressOf PaletteItem_Click)
                item.Tag = c
                DropDownItems.Add(item)
            Next
            DropDownItems.Add(New ToolStripSeparator())
            DropDownItems.Add(New ToolStripMenuItem("Meer kleuren...", Nothing, AddressOf MoreColors_Click))
        End Sub

        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(value As Color)
                _color = value
                Invalidate()
            End Set
        End Property

        Public Property ButtonDisplayStyle As ToolStripColorPickerDisplayType
            Get
                Return _buttonDisplayStyle
            End Get
            Set(value As ToolStripColorPickerDisplayType)
                _buttonDisplayStyle = value
                Invalidate()
            End Set
        End Property

        Private Sub PickColor(c As Color)
            Color = c
            RaiseEvent SelectedColorChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub PaletteItem_Click(sender As Object, e As EventArgs)
            PickColor(DirectCast(DirectCast(sender, ToolStripItem).Tag, Color))
        End Sub

        Private Sub MoreColors_Click(sender As Object, e As EventArgs)
            Using dlg As New ColorDialog()
                dlg.Color = _color
                If dlg.ShowDialog() = DialogResult.OK Then PickColor(dlg.Color)
            End Using
        End Sub

        Protected Overrides Sub OnButtonClick(e As EventArgs)
            MyBase.OnButtonClick(e)
            RaiseEvent SelectedColorChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim area As Rectangle = ButtonBounds
            If area.Width < 8 OrElse area.Height < 8 Then Return
            If _buttonDisplayStyle = ToolStripColorPickerDisplayType.Button Then
                Dim block As New Rectangle(area.X + 4, area.Y + 4, area.Width - 8, area.Height - 8)
                Using b As New SolidBrush(_color)
                    e.Graphics.FillRectangle(b, block)
                End Using
                e.Graphics.DrawRectangle(Pens.Gray, block)
                Return
            End If
            Dim top As New Rectangle(area.X, area.Y, area.Width, area.Height - 5)
            If Image IsNot Nothing Then
                Dim s As Integer = Math.Min(Math.Min(top.Width, top.Height), 16)
                e.Graphics.DrawImage(Image, New Rectangle(top.X + (top.Width - s) \ 2, top.Y + (top.Height - s) \ 2, s, s))
            Else
                TextRenderer.DrawText(e.Graphics, Text, Font, top, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
            Using b As New SolidBrush(_color)
                e.Graphics.FillRectangle(b, area.X + 3, area.Bottom - 5, area.Width - 6, 3)
            End Using
        End Sub
    End Class

End Namespace
