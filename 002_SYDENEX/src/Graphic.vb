' Pixel-level image helpers that work on a Bitmap copy through GetPixel and SetPixel, leaving the
' input image unchanged. They recolor non-black pixels, fill stair-step corners, average two
' colors and interpolate between colors by percentage.
Imports System
Imports System.Drawing
Imports System.Runtime.InteropServices
<DebuggerStepThrough()> _
Class Graphic

    ''' <summary>
    ''' Every pixel that is not pure black becomes Replace and black pixels stay, so a
    ''' black-on-color shape keeps its outline. Find plays no part in which pixels change.
    ''' </summary>
    Public Shared Function OverlayColor(_Image As Image, Find As Color, Replace As Color) As Image
        Dim Bmp As New Bitmap(_Image)
        For y As Integer = 0 To Bmp.Height - 1
            For x As Integer = 0 To Bmp.Width - 1
                If Not isBlack(Bmp.GetPixel(x, y)) Then
                    Bmp.SetPixel(x, y, Replace)
                End If
            Next
        Next
        Return Bmp
    End Function
    Public Shared Function OverlayColor(_Image As Image, Replace As Color) As Image
        Dim Bmp As New Bitmap(_Image)

        For y As Integer = 0 To Bmp.Height - 1
            For x As Integer = 0 To Bmp.Width - 1
                If Not isBlack(Bmp.GetPixel(x, y)) Then
                    Bmp.SetPixel(x, y, Replace)
                End If
            Next
        Next
        Return Bmp
    End Function
    ''' <summary>
    ''' Scans every 2x2 block. Its top-left is block 0, top-right 1, bottom-left 2 and bottom-right
    ''' 3. When one diagonal pair is equal and not black, and a corner on the other diagonal is
    ''' black, that corner is recorded. Images one pixel wide or tall are returned unchanged.
    ''' </summary>
    Public Shared Function Smoothen(_img As Image) As Image
        Dim bmp As New Bitmap(_img)
        Dim Coordinates As New Generic.List(Of Integer())

        ' Both loops stop one short of the last row and column, so x + 1 and y + 1 stay inside the
        ' bitmap.
        For y As Integer = 0 To (bmp.Height - 1) - 1
            For x As Integer = 0 To (bmp.Width - 1) - 1
                Dim block(3) As Color

                block(0) = bmp.GetPixel(x, y)
                block(2) = bmp.GetPixel(x, y + 1)
                block(1) = bmp.GetPixel(x + 1, y)
                block(3) = bmp.GetPixel(x + 1, y + 1)

                If block(1) = block(2) Then
                    If Not isBlack(block(1)) Then

                        If isBlack(block(0)) Then
                            Coordinates.Add(New Integer() {x, y})
                        End If
                    End If
                End If
                If block(0) = block(3) Then
                    If Not isBlack(block(0)) Then

                        If isBlack(block(2)) Then
                            Coordinates.Add(New Integer() {x, y + 1})
                        End If
                    End If
                End If
                If block(0) = block(3) Then
                    If Not isBlack(block(0)) Then

                        If isBlack(block(1)) Then
                            Coordinates.Add(New Integer() {x + 1, y})
                        End If
                    End If
                End If

                If block(1) = block(2) Then
                    If Not isBlack(block(1)) Then

                        If isBlack(block(3)) Then
                            Coordinates.Add(New Integer() {x + 1, y + 1})
                        End If
                    End If
                End If
            Next
        Next

        ' Painting waits until the scan ends, so filled pixels never feed into later blocks. The
        ' fill color is (233, 233, 106): 0 + 211 = 105.5, which rounds to even.
        For i = 0 To Coordinates.Count - 1
            bmp.SetPixel(Coordinates(i)(0), Coordinates(i)(1), AddColor(Color.Yellow, Color.FromArgb(211, 211, 211)))
        Next
        Return bmp
    End Function
    ''' <summary>
    ''' CInt widens each channel before the sum so two Byte values above 127 do not overflow. The
    ''' "/" gives a Double that is rounded to even when passed to FromArgb.
    ''' </summary>
    Public Shared Function AddColor(col1 As Color, col2 As Color) As Color
        Return Color.FromArgb((CInt(col1.R) + col2.R) / 2, (CInt(col1.G) + col2.G) / 2, (CInt(col1.B) + col2.B) / 2)
    End Function
    ''' <summary>
    ''' True only for RGB 0,0,0. Alpha is ignored, so a fully transparent pixel that is not black
    ''' gives False.
    ''' </summary>
    Private Shared Function isBlack(col As Color) As Boolean
        If col.R = 0 Then
            If col.G = 0 Then
                If col.B = 0 Then
                    Return True

                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Linear interpolation per channel: start + (end - start) * Passentage / 100, rounded, with
    ''' alpha fixed at 255. For R from 0 to 200 at 25 the result is 50. Values outside 0 to 100 can
    ''' fall outside 0 to 255 and make FromArgb throw.
    ''' </summary>
    Public Shared Function getColorScale(Passentage As Integer, startColor As Color, endColor As Color) As Color


        Dim newR As Integer = (Int32.Parse(Math.Round(Convert.ToDouble(CType(startColor.R, Decimal)) + Convert.ToDouble(CType((CInt(endColor.R) - startColor.R) * Passentage, _
       Decimal)) * 0.01, 0).ToString()))


        Dim newG As Integer = (Int32.Parse(Math.Round(Convert.ToDouble(CType(startColor.G, Decimal)) + Convert.ToDouble(CType((CInt(endColor.G) - startColor.G) * Passentage, _
       Decimal)) * 0.01, 0).ToString()))
        Dim newB As Integer = (Int32.Parse(Math.Round(Convert.ToDouble(CType(startColor.B, Decimal)) + Convert.ToDouble(CType((CInt(endColor.B) - startColor.B) * Passentage, _
                   Decimal)) * 0.01, 0).ToString()))
        Return Color.FromArgb(255, newR, newG, newB)
    End Function

End Class
