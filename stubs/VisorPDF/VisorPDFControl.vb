' Stand-in for the outside PDF renderer that Visor_PDF hosts, compiled into the program: instead of
' drawing the pages it shows the file's name and its page count, read with iTextSharp.
Namespace Global.VisorPDF

    Friend Class VisorPDFControl
        Inherits System.Windows.Forms.Label

        Public Sub New()
            TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            BackColor = System.Drawing.Color.DimGray
            ForeColor = System.Drawing.Color.White
        End Sub

        Public Function LoadFile(fileName As String) As Boolean
            Dim lector As New iTextSharp.text.pdf.PdfReader(fileName)
            ' The name after the last folder, Windows' "\" included.
            Text = fileName.Split("\"c, "/"c).Last() & vbCrLf & lector.NumberOfPages & " página(s)"
            lector.Close()
            Return True
        End Function
    End Class

End Namespace
