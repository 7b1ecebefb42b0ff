Public Class UI_CheckBoxTests
    <Fact>
    Public Sub Clicking_ticks_the_box_in_its_colours_keeps_the_caption_and_raises_CheckedChanged()
        Dim gris = Color.FromArgb(153, 153, 153)
        Using f As New Form With {.BackColor = Color.White}, cb As New SYDENEX.UI_CheckBox With {.ArrowColor = Color.White, .CheckColor = gris, .Size = New Size(179, 20), .Text = "Estoy de acuerdo con los"}
            f.Controls.Add(cb)
            Dim cambios = 0
            AddHandler cb.CheckedChanged, Sub() cambios += 1
            Raton.Llamar(cb, "OnClick", EventArgs.Empty)
            Assert.True(cb.Checked)
            Assert.Equal(1, cambios)
            Assert.Equal("Estoy de acuerdo con los", cb.Text)
            Using bmp = Raton.Dibujar(cb)
                ' The box is filled with CheckColor and carries the mark in ArrowColor.
                Raton.Igual(gris, bmp.GetPixel(3, 4))
                Raton.Igual(Color.White, bmp.GetPixel(6, 12))
                ' The caption is drawn to the right of the box.
                Dim tinta = Enumerable.Range(20, 150).Any(Function(x) Enumerable.Range(2, 16).Any(Function(y) bmp.GetPixel(x, y).GetBrightness() < 0.5))
                Assert.True(tinta)
            End Using
            Raton.Llamar(cb, "OnClick", EventArgs.Empty)
            Assert.False(cb.Checked)
            Using bmp = Raton.Dibujar(cb)
                ' Unticked: only the outline is in CheckColor; the inside is the background.
                Raton.Igual(cb.BackColor, bmp.GetPixel(8, 10))
            End Using
        End Using
    End Sub
End Class
