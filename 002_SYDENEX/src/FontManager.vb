''' <summary>
''' Roboto fonts for UI_TitleBanner, loaded from the Roboto_Medium and Roboto_Regular font files kept
''' in the project resources, so they show without being installed on the machine.
''' </summary>
Class FontManager

    ' GDI+ reads a memory font for as long as it is in use, so each file's bytes are copied once to
    ' memory that is never freed, and every FontManager shares the two collections.
    Private Shared ReadOnly Medium As Drawing.Text.PrivateFontCollection = Cargar(My.Resources.Resources.Roboto_Medium)
    Private Shared ReadOnly Regular As Drawing.Text.PrivateFontCollection = Cargar(My.Resources.Resources.Roboto_Regular)

    Public ReadOnly Roboto_Medium15 As Font = Fuente(Medium, 15)
    Public ReadOnly Roboto_Medium10 As Font = Fuente(Medium, 10)
    Public ReadOnly Roboto_Regular10 As Font = Fuente(Regular, 10)

    Private Shared Function Cargar(ByVal archivo As Byte()) As Drawing.Text.PrivateFontCollection
        Dim coleccion As New Drawing.Text.PrivateFontCollection
        Dim memoria As IntPtr = Runtime.InteropServices.Marshal.AllocCoTaskMem(archivo.Length)
        Runtime.InteropServices.Marshal.Copy(archivo, 0, memoria, archivo.Length)
        coleccion.AddMemoryFont(memoria, archivo.Length)
        Return coleccion
    End Function

    ''' <summary>
    ''' Mono's libgdiplus loads a private font but cannot measure or draw with it (FontFamilyNotFound),
    ''' so there the family is taken by its name from the fonts installed on the machine (Debian's
    ''' fonts-roboto; libgdiplus then draws the Medium face with the Regular one).
    ''' </summary>
    Private Shared Function Fuente(ByVal coleccion As Drawing.Text.PrivateFontCollection, ByVal tamano As Single) As Font
        Dim f As New Font(coleccion.Families(0), tamano)
        Try
            f.GetHeight()
            Return f
        Catch ex As ArgumentException
            Return New Font(coleccion.Families(0).Name, tamano)
        End Try
    End Function
End Class
