Public Class UI_FileInputTests
    ''' <summary>
    ''' Stands for the user at the dialog: it picks the file given to it and answers OK, and keeps
    ''' the filter the control showed.
    ''' </summary>
    Private Class FileInputConUsuario
        Inherits SYDENEX.UI_FileInput
        Public Elegido As String
        Public FiltroVisto As String
        Protected Overrides Function MostrarDialogo(ByVal Dialogo As OpenFileDialog) As DialogResult
            FiltroVisto = Dialogo.Filter
            If Elegido Is Nothing Then Return DialogResult.Cancel
            Dialogo.FileName = Elegido
            Return DialogResult.OK
        End Function
        Public Sub Clic(ByVal x As Integer, ByVal y As Integer)
            OnMouseClick(New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        End Sub
    End Class

    <Fact>
    Public Sub Browsing_puts_the_chosen_path_in_Text_and_raises_TextChanged()
        Dim pdf = IO.Path.Combine(IO.Path.GetTempPath(), "radicado " & Guid.NewGuid().ToString("N") & ".pdf")
        IO.File.WriteAllText(pdf, "%PDF-1.4")
        Try
            Using f As New Form, ruta As New FileInputConUsuario With {.Size = New Size(402, 23), .UIFilter = "All Files (*.pdf)|*.pdf", .UIReadOnly = True}
                f.Controls.Add(ruta)
                Dim cambios = 0
                AddHandler ruta.TextChanged, Sub() cambios += 1
                ruta.Elegido = pdf
                ruta.Clic(390, 10)
                Assert.Equal("All Files (*.pdf)|*.pdf", ruta.FiltroVisto)
                Assert.Equal(pdf, ruta.Text)
                Assert.Equal(1, cambios)
                ' Text = Nothing clears it, as the form's "new" button does.
                ruta.Text = Nothing
                Assert.Equal("", ruta.Text)
            End Using
        Finally
            IO.File.Delete(pdf)
        End Try
    End Sub

    <Fact>
    Public Sub Cancel_a_click_off_the_button_or_a_disabled_field_leave_Text_alone()
        Using f As New Form, ruta As New FileInputConUsuario With {.Size = New Size(402, 23), .Text = "antes.pdf"}
            f.Controls.Add(ruta)
            ruta.Clic(390, 10)
            Assert.Equal("antes.pdf", ruta.Text)
            ruta.Elegido = "otro.pdf"
            ruta.FiltroVisto = Nothing
            ruta.Clic(100, 10)
            Assert.Null(ruta.FiltroVisto)
            ruta.Enabled = False
            ruta.Clic(390, 10)
            Assert.Null(ruta.FiltroVisto)
            Assert.Equal("antes.pdf", ruta.Text)
        End Using
    End Sub

    <Fact>
    Public Sub On_a_form_scaled_to_its_font_the_text_box_leaves_the_button_free()
        Using f As New Form, ruta As New FileInputConUsuario With {.Size = New Size(402, 23)}
            f.SuspendLayout()
            f.Controls.Add(ruta)
            f.AutoScaleDimensions = New SizeF(4.0!, 9.0!)
            f.AutoScaleMode = AutoScaleMode.Font
            f.ResumeLayout(False)
            f.Show()
            Assert.True(ruta.Width > 402)
            Assert.Null(ruta.GetChildAtPoint(New Point(ruta.Width - 15, ruta.Height \ 2)))
        End Using
    End Sub
End Class
