' Turns raw sample values into 32-bit GDI+ bitmaps for display. The source is either a flat byte
' buffer, which can be shown with 2x pixel doubling, or a two-dimensional integer array that is
' divided by a scaling factor and clamped to 0..255. Both generators lock the new bitmap, copy its
' pixels into a managed byte array, write blue, green, red and alpha bytes for each pixel, then
' copy the array back and unlock. Colour table 0 gives grey and 1 a computed four-band ramp.
' Colour table 2 looks values up in three module-level tables that Generate_DVColorMap must fill
' first; until then those tables hold zeros and render black.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices   '** Must be added for "Marshal" commands

''' <summary>
''' The module holds no instance state. The three colour tables below are private to the module and
''' are the only data shared between Generate_DVColorMap, which writes them, and the two generators,
''' which only read them.
''' </summary>
Module DisplayBitmapFrames

    ''' <summary>
    ''' Red intensities for colour table 2, indexed 0 to 255 (256 entries, because VB array bounds
    ''' are inclusive); the generators use the pixel value itself as the index.
    ''' </summary>
    Dim DVColormap_Red(255) As Integer
    ''' <summary>
    ''' Green intensities for colour table 2, with the same index range as the red table; all three
    ''' tables are read at the same index to build one pixel.
    ''' </summary>
    Dim DVColormap_Green(255) As Integer
    ''' <summary>
    ''' Blue intensities for colour table 2; they go to the first byte of each pixel because the
    ''' locked 32-bit buffer stores channels in blue, green, red, alpha order.
    ''' </summary>
    Dim DVColormap_Blue(255) As Integer

#Region "Generate_Bitmap_Image"
    '************************************************************************************
    '   Function:   Generate_Bitmap_Image
    '   Purpose:    performs Bitmap procedure based on Data in the Array, Image Width
    '               and Image Height. 
    '   Flow:       Lock the bits of the bitmap to add a bitmap and draw on it
    '               Copy the pixel data from the bitmap into the byte array
    '               The byte array can be processed for each of the pixels. We loop 
    '               through the byte buffer changing the byte depending on selected 
    '               colors. For every pixel there are four bytes in ARGB/RGB formatting
    '               in the buffer (with RGB the Alpha byte is always 255).
    '               Copy the byte[] back to the bitmap data
    '                
    '************************************************************************************
    Public Function Generate_Bitmap_Image(ByRef arrayname() As Byte, ByVal imageWidth As Integer, ByVal imageHeight As Integer, ByVal Colortable As Integer, ByVal zoomfactor As Integer) As Bitmap
        'zoomfactor has a range of 1 to 2 for 1x zoom, 2x zoom
        If zoomfactor < 1 Then
            ' Any zoom below 1, including 0 or a negative value, becomes 1, so the bitmap size is
            ' never multiplied by zero or a negative number; a zero imageWidth or imageHeight
            ' still gives a zero dimension, which the Bitmap constructor rejects with an
            ' ArgumentException.
            zoomfactor = 1
        End If
        ' Zooms above 2 are cut to 2 because only the single and doubled write patterns exist, so
        ' a request for 4x produces a 2x bitmap rather than an error.
        If zoomfactor > 2 Then
            zoomfactor = 2
        End If
        ' Holds one source sample as an Integer so the ramp arithmetic in colour table 1 can go
        ' negative in intermediate steps, such as (64 - value) * 4, before the final result lands
        ' in 0..255.
        Dim colorvalue As Integer = 0
        ' Read position in arrayname. It advances once per source sample, not once per output
        ' pixel, so at zoom 2 it still ends at imageWidth * imageHeight.
        Dim k As Integer
        Dim bitmapWidth As Integer
        Dim bitmapHeight As Integer

        ' Output size is the source size times the zoom; a 320 x 240 image at zoom 2 gives a 640 x
        ' 480 bitmap with four output pixels per input sample.
        bitmapWidth = imageWidth * zoomfactor
        bitmapHeight = imageHeight * zoomfactor


        ' Create the new bitmap
        Dim bmp As Bitmap = New Bitmap(bitmapWidth, bitmapHeight)

        ' Lock the bits of the bitmap.
        Dim rect As New Rectangle(0, 0, bitmapWidth, bitmapHeight)
        ' The Bitmap(width, height) constructor creates a 32 bits-per-pixel ARGB bitmap, so
        ' locking with its own PixelFormat yields four bytes per pixel, which every i * 4 offset
        ' below relies on.
        Dim bmpData As BitmapData = bmp.LockBits(rect, ImageLockMode.ReadWrite, bmp.PixelFormat)

        ' Get the address of the first line.
        Dim ptr As IntPtr = bmpData.Scan0

        ' Declare an array to hold the bytes of the bitmap.
        Dim bytes As Integer = Math.Abs(bmpData.Stride) * bmp.Height
        ' Managed working copy of the whole locked area, sized as Stride times height; a
        ' 640-pixel-wide 32-bit row is 2560 bytes, so 480 rows need 1,228,800 bytes.
        Dim rgbValues(bytes - 1) As Byte

        ' Copy the RGB values into the array.
        Marshal.Copy(ptr, rgbValues, 0, bytes)


        '  The Bitmap should now have the correct entries, by data is reversed y direction 
        If zoomfactor = 1 Then 'Single loop zoom factor of 1
            ' Monochrome writes the sample to blue, green and red alike, so sample 0 is black, 255
            ' is white and 128 a mid grey, always fully opaque.
            If Colortable = 0 Then 'Monochrome
                ' The loops run column by column with the row index innermost, so arrayname must
                ' hold samples column-major: for a 3 x 2 image, k = 0 and 1 fill column 0 rows 0
                ' and 1, and k = 2 starts column 1. It must contain at least width * height bytes,
                ' or the read throws IndexOutOfRangeException.
                k = 0
                For i As Integer = 0 To bitmapWidth - 1 ' horizontal width
                    ' Because j changes fastest, consecutive samples run down a column; swapping
                    ' the loop order would transpose the image unless the source layout changed
                    ' with it.
                    For j As Integer = 0 To bitmapHeight - 1 ' vertical height
                        colorvalue = arrayname(k)
                        k = k + 1
                        ' Pixel (i, j) starts at byte j * Stride + i * 4. With Stride 400 (a
                        ' 100-pixel row), pixel i = 3, j = 2 starts at 812, so blue, green, red
                        ' and alpha go to bytes 812 to 815.
                        rgbValues(j * bmpData.Stride + i * 4 + 0) = colorvalue 'Blue
                        rgbValues(j * bmpData.Stride + i * 4 + 1) = colorvalue 'Green
                        rgbValues(j * bmpData.Stride + i * 4 + 2) = colorvalue 'Red
                        ' Alpha is written as 255 so every pixel the loop visits is fully opaque,
                        ' whatever the freshly created bitmap held there.
                        rgbValues(j * bmpData.Stride + i * 4 + 3) = 255 'Alfa
                    Next j
                Next i

            ElseIf Colortable = 1 Then 'Color
                ' Colour ramp with four 64-value bands. Each band holds one channel at its limit,
                ' moves a second up or down by 4 per step and keeps the third at 0, so the colour
                ' runs from blue through cyan and green to yellow and red.
                k = 0
                For i As Integer = 0 To bitmapWidth - 1 ' horizontal width
                    For j As Integer = 0 To bitmapHeight - 1 ' vertical height
                        colorvalue = arrayname(k)
                        k = k + 1
                        ' Band 0 to 63: blue stays 255 and green is value * 4, so 0 gives pure
                        ' blue and 63 gives green 252.
                        If colorvalue < 64 Then
                            rgbValues(j * bmpData.Stride + i * 4 + 0) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 1) = colorvalue * 4
                            rgbValues(j * bmpData.Stride + i * 4 + 2) = 0
                            rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                        ElseIf colorvalue < 128 Then
                            ' Band 64 to 127: blue falls as 254 + (64 - value) * 4, giving 254 at
                            ' 64, 154 at 89 and 2 at 127, while green stays at 255.
                            rgbValues(j * bmpData.Stride + i * 4 + 0) = 254 + (64 - colorvalue) * 4
                            rgbValues(j * bmpData.Stride + i * 4 + 1) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 2) = 0
                            rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                        ElseIf colorvalue < 192 Then
                            rgbValues(j * bmpData.Stride + i * 4 + 0) = 0
                            rgbValues(j * bmpData.Stride + i * 4 + 1) = 255
                            ' Band 128 to 191: red rises as (value - 128) * 4 + 1, from 1 at 128
                            ' to 253 at 191, with green held at 255 and blue at 0.
                            rgbValues(j * bmpData.Stride + i * 4 + 2) = (colorvalue - 128) * 4 + 1
                            rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                        Else
                            rgbValues(j * bmpData.Stride + i * 4 + 0) = 0
                            ' Band 192 to 255: green falls as 252 + (192 - value) * 4, from 252 at
                            ' 192 to 0 at 255, with red held at 255. The value cannot exceed 255
                            ' here because it comes from a Byte.
                            rgbValues(j * bmpData.Stride + i * 4 + 1) = 252 + (192 - colorvalue) * 4
                            rgbValues(j * bmpData.Stride + i * 4 + 2) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                        End If
                    Next j
                Next i
            ElseIf Colortable = 2 Then 'Color table as with X-Y display system
                ' Colour table 2 uses the sample directly as an index into the three module
                ' tables. A Byte sample is always 0 to 255, so the index always lies within their
                ' bounds. If Generate_DVColorMap has not run, every lookup returns 0 and the image
                ' is opaque black.
                k = 0
                For i As Integer = 0 To bitmapWidth - 1 ' horizontal width
                    For j As Integer = 0 To bitmapHeight - 1 ' vertical height
                        colorvalue = arrayname(k)
                        k = k + 1
                        ' Each table entry is an Integer stored into a Byte channel; the filled
                        ' tables keep every entry within 0 to 255, so each one fits.
                        rgbValues(j * bmpData.Stride + i * 4 + 0) = DVColormap_Blue(colorvalue)
                        rgbValues(j * bmpData.Stride + i * 4 + 1) = DVColormap_Green(colorvalue)
                        rgbValues(j * bmpData.Stride + i * 4 + 2) = DVColormap_Red(colorvalue)
                        rgbValues(j * bmpData.Stride + i * 4 + 3) = 255 'Alfa
                    Next j
                Next i
            End If
        ElseIf zoomfactor = 2 Then 'Double loop zoom to factor of 2
            ' The zoom 2 branches keep i and j as output coordinates stepping by 2, so each source
            ' sample covers the 2 x 2 block (i, j), (i + 1, j), (i, j + 1), (i + 1, j + 1).
            ' Because the output size is exactly double, i + 1 and j + 1 never pass the last
            ' column or row.
            If Colortable = 0 Then 'Monochrome
                k = 0
                For i As Integer = 0 To bitmapWidth - 1 Step 2 ' horizontal width
                    ' With steps of 2 over doubled sizes, the outer loop runs imageWidth times and
                    ' the inner loop imageHeight times, the same number of reads from arrayname as
                    ' at zoom 1.
                    For j As Integer = 0 To bitmapHeight - 1 Step 2 ' vertical height
                        colorvalue = arrayname(k)
                        k = k + 1
                        ' Offsets +0 to +3 belong to pixel (i, j) and +4 to +7 to the next pixel
                        ' to the right, (i + 1, j). With Stride 2560, i = 10 and j = 4 write bytes
                        ' 10280 to 10287.
                        rgbValues(j * bmpData.Stride + i * 4 + 0) = colorvalue 'Blue
                        rgbValues(j * bmpData.Stride + i * 4 + 1) = colorvalue 'Green
                        rgbValues(j * bmpData.Stride + i * 4 + 2) = colorvalue 'Red
                        rgbValues(j * bmpData.Stride + i * 4 + 3) = 255 'Alfa
                        rgbValues(j * bmpData.Stride + i * 4 + 4) = colorvalue 'Blue
                        rgbValues(j * bmpData.Stride + i * 4 + 5) = colorvalue 'Green
                        rgbValues(j * bmpData.Stride + i * 4 + 6) = colorvalue 'Red
                        rgbValues(j * bmpData.Stride + i * 4 + 7) = 255 'Alfa
                        ' Adding one Stride moves straight down one output row, so this group of
                        ' eight bytes repeats the sample at (i, j + 1) and (i + 1, j + 1),
                        ' completing the block.
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 0) = colorvalue 'Blue
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 1) = colorvalue 'Green
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 2) = colorvalue 'Red
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 3) = 255 'Alfa
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 4) = colorvalue 'Blue
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 5) = colorvalue 'Green
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 6) = colorvalue 'Red
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 7) = 255 'Alfa
                    Next j
                Next i
            ElseIf Colortable = 1 Then 'Color normal figure
                ' This is the same four-band ramp as the zoom 1 colour branch, written four times
                ' per sample. The band limits and formulas also appear in the zoom 1 branch and in
                ' Generate_2DBitmap_Image, so a change to the ramp must be made in all three
                ' places for the outputs to keep matching.
                k = 0
                For i As Integer = 0 To bitmapWidth - 1 Step 2 ' horizontal width
                    For j As Integer = 0 To bitmapHeight - 1 Step 2 ' vertical height
                        colorvalue = arrayname(k)
                        k = k + 1
                        ' For a sample of 40, every pixel in the block gets blue 255, green 160
                        ' and red 0.
                        If colorvalue < 64 Then
                            rgbValues(j * bmpData.Stride + i * 4 + 0) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 1) = colorvalue * 4
                            rgbValues(j * bmpData.Stride + i * 4 + 2) = 0
                            rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 4) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 5) = colorvalue * 4
                            rgbValues(j * bmpData.Stride + i * 4 + 6) = 0
                            rgbValues(j * bmpData.Stride + i * 4 + 7) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 0) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 1) = colorvalue * 4
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 2) = 0
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 3) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 4) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 5) = colorvalue * 4
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 6) = 0
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 7) = 255
                        ElseIf colorvalue < 128 Then
                            ' For a sample of 100, blue is 254 + (64 - 100) * 4 = 110 in every
                            ' pixel of the block, with green at 255.
                            rgbValues(j * bmpData.Stride + i * 4 + 0) = 254 + (64 - colorvalue) * 4
                            rgbValues(j * bmpData.Stride + i * 4 + 1) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 2) = 0
                            rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 4) = 254 + (64 - colorvalue) * 4
                            rgbValues(j * bmpData.Stride + i * 4 + 5) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 6) = 0
                            rgbValues(j * bmpData.Stride + i * 4 + 7) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 0) = 254 + (64 - colorvalue) * 4
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 1) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 2) = 0
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 3) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 4) = 254 + (64 - colorvalue) * 4
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 5) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 6) = 0
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 7) = 255
                        ElseIf colorvalue < 192 Then
                            rgbValues(j * bmpData.Stride + i * 4 + 0) = 0
                            rgbValues(j * bmpData.Stride + i * 4 + 1) = 255
                            ' For a sample of 150, red is (150 - 128) * 4 + 1 = 89 in every pixel
                            ' of the block, with green at 255.
                            rgbValues(j * bmpData.Stride + i * 4 + 2) = (colorvalue - 128) * 4 + 1
                            rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 4) = 0
                            rgbValues(j * bmpData.Stride + i * 4 + 5) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 6) = (colorvalue - 128) * 4 + 1
                            rgbValues(j * bmpData.Stride + i * 4 + 7) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 0) = 0
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 1) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 2) = (colorvalue - 128) * 4 + 1
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 3) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 4) = 0
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 5) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 6) = (colorvalue - 128) * 4 + 1
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 7) = 255
                        Else
                            rgbValues(j * bmpData.Stride + i * 4 + 0) = 0
                            ' For a sample of 220, green is 252 + (192 - 220) * 4 = 140 in every
                            ' pixel of the block, with red at 255.
                            rgbValues(j * bmpData.Stride + i * 4 + 1) = 252 + (192 - colorvalue) * 4
                            rgbValues(j * bmpData.Stride + i * 4 + 2) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 4) = 0
                            rgbValues(j * bmpData.Stride + i * 4 + 5) = 252 + (192 - colorvalue) * 4
                            rgbValues(j * bmpData.Stride + i * 4 + 6) = 255
                            rgbValues(j * bmpData.Stride + i * 4 + 7) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 0) = 0
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 1) = 252 + (192 - colorvalue) * 4
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 2) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 3) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 4) = 0
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 5) = 252 + (192 - colorvalue) * 4
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 6) = 255
                            rgbValues((j + 1) * bmpData.Stride + i * 4 + 7) = 255
                        End If
                    Next j
                Next i
            ElseIf Colortable = 2 Then 'Color table as with X-Y display system
                ' All four pixels of the block read the same table index, so the doubled image
                ' shows exactly the table colours of the zoom 1 image at twice the size.
                k = 0
                For i As Integer = 0 To bitmapWidth - 1 Step 2 ' horizontal width
                    For j As Integer = 0 To bitmapHeight - 1 Step 2 ' vertical height
                        colorvalue = arrayname(k)
                        k = k + 1
                        rgbValues(j * bmpData.Stride + i * 4 + 0) = DVColormap_Blue(colorvalue)
                        rgbValues(j * bmpData.Stride + i * 4 + 1) = DVColormap_Green(colorvalue)
                        rgbValues(j * bmpData.Stride + i * 4 + 2) = DVColormap_Red(colorvalue)
                        rgbValues(j * bmpData.Stride + i * 4 + 3) = 255 'Alfa
                        rgbValues(j * bmpData.Stride + i * 4 + 4) = DVColormap_Blue(colorvalue)
                        rgbValues(j * bmpData.Stride + i * 4 + 5) = DVColormap_Green(colorvalue)
                        rgbValues(j * bmpData.Stride + i * 4 + 6) = DVColormap_Red(colorvalue)
                        rgbValues(j * bmpData.Stride + i * 4 + 7) = 255 'Alfa
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 0) = DVColormap_Blue(colorvalue)
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 1) = DVColormap_Green(colorvalue)
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 2) = DVColormap_Red(colorvalue)
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 3) = 255 'Alfa
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 4) = DVColormap_Blue(colorvalue)
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 5) = DVColormap_Green(colorvalue)
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 6) = DVColormap_Red(colorvalue)
                        rgbValues((j + 1) * bmpData.Stride + i * 4 + 7) = 255 'Alfa
                    Next j
                Next i
            End If
        End If

        ' Copy the RGB values back to the bitmap
        Marshal.Copy(rgbValues, 0, ptr, bytes)

        ' Unlock the bits.
        bmp.UnlockBits(bmpData)

        ' The edits reach the bitmap only through the copy back into the locked memory, which has
        ' to happen before UnlockBits. A Colortable value other than 0, 1 or 2 skips every loop
        ' and leaves the pixels as the fresh bitmap had them. Each call returns a new Bitmap, and
        ' the caller is responsible for disposing it.
        Return bmp

    End Function
#End Region

#Region "Generate_2DBitmap_Image"
    '************************************************************************************
    '   Function:   Generate_2DBitmap_Image
    '   Purpose:    performs Bitmap procedure based on Data in the Array, Image Width
    '               and Image Height. 
    '   Flow:       Lock the bits of the bitmap to add a bitmap and draw on it
    '               Copy the pixel data from the bitmap into the byte array
    '               The byte array can be processed for each of the pixels. We loop 
    '               through the byte buffer changing the byte depending on selected 
    '               colors. For every pixel there are four bytes in ARGB/RGB formatting
    '               in the buffer (with RGB the Alpha byte is always 255).
    '               Copy the byte[] back to the bitmap data
    '                
    '************************************************************************************
    Public Function Generate_2DBitmap_Image(ByRef arrayname(,) As Integer, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal scalingfactor As Integer, ByVal Colortable As Integer) As Bitmap
        ' Holds the scaled and clamped sample for one pixel. It is recomputed for every pixel and
        ' then used as a grey level, a position on the ramp, or a table index.
        Dim intcounter As Integer

        ' Create the new bitmap
        Dim bmp As Bitmap = New Bitmap(iWidth, iHeight)

        ' Lock the bits of the bitmap.
        Dim rect As New Rectangle(0, 0, iWidth, iHeight)
        ' As in Generate_Bitmap_Image, the default 32-bit ARGB format gives four bytes per pixel
        ' in blue, green, red, alpha order. There is no zoom here, so the bitmap is exactly iWidth
        ' by iHeight.
        Dim bmpData As BitmapData = bmp.LockBits(rect, ImageLockMode.ReadWrite, bmp.PixelFormat)

        ' Get the address of the first line.
        Dim ptr As IntPtr = bmpData.Scan0

        ' Declare an array to hold the bytes of the bitmap.
        Dim bytes As Integer = Math.Abs(bmpData.Stride) * bmp.Height
        ' Sized from Stride times height; for iWidth 256 and iHeight 200, that is 1024 bytes per
        ' row and 204,800 bytes in all.
        Dim rgbValues(bytes - 1) As Byte

        ' Copy the RGB values into the array.
        Marshal.Copy(ptr, rgbValues, 0, bytes)

        '  The Bitmap should now have the correct entries, by data is reversed y direction 
        For i As Integer = 0 To iWidth - 1 ' horizontal width
            ' Each (i, j) is visited exactly once, so every pixel of the bitmap is written
            ' whenever the colour table is 0, 1 or 2.
            For j As Integer = 0 To iHeight - 1 ' vertical height
                ' The / operator divides as Double, and CInt rounds to the nearest integer, with
                ' halves going to the even neighbour: 1000 / 4 gives 250, 510 / 4 = 127.5 gives
                ' 128, and 514 / 4 = 128.5 also gives 128. A scalingfactor of 0 makes the quotient
                ' infinite or NaN, which CInt cannot convert, so it throws OverflowException.
                intcounter = CInt(arrayname(j, i) / scalingfactor)
                ' Clamping keeps the value a valid Byte and a valid index into the 256-entry
                ' tables; 2000 / 4 = 500 is shown as 255, the top of each colour scale.
                If intcounter > 255 Then intcounter = 255
                ' Negative samples, or a negative scaling factor with positive samples, end up
                ' below 0 and are shown as 0; for example, -12 / 4 = -3 becomes 0.
                If intcounter < 0 Then intcounter = 0

                ' The colour table is tested inside the pixel loop, so every pixel takes the same
                ' branch. A value other than 0, 1 or 2 writes nothing and leaves each pixel as the
                ' new bitmap had it.
                If Colortable = 0 Then 'Monochrome

                    ' Grey: the clamped value goes to blue, green and red, so after scaling 0 is
                    ' black and 255 is white.
                    rgbValues(j * bmpData.Stride + i * 4 + 0) = intcounter
                    rgbValues(j * bmpData.Stride + i * 4 + 1) = intcounter
                    rgbValues(j * bmpData.Stride + i * 4 + 2) = intcounter
                    rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                ElseIf Colortable = 1 Then 'Color

                    ' These are the same four 64-value bands as colour table 1 in
                    ' Generate_Bitmap_Image. A raw 800 with scalingfactor 4 gives 200, which falls
                    ' in the last band and yields green 252 + (192 - 200) * 4 = 220 with red 255.
                    If intcounter < 64 Then
                        rgbValues(j * bmpData.Stride + i * 4 + 0) = 255
                        rgbValues(j * bmpData.Stride + i * 4 + 1) = intcounter * 4
                        rgbValues(j * bmpData.Stride + i * 4 + 2) = 0
                        rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                    ElseIf intcounter < 128 Then
                        ' Second band: a clamped value of 64 gives blue 254 and 127 gives blue 2,
                        ' with green fixed at 255 and red at 0.
                        rgbValues(j * bmpData.Stride + i * 4 + 0) = 254 + (64 - intcounter) * 4
                        rgbValues(j * bmpData.Stride + i * 4 + 1) = 255
                        rgbValues(j * bmpData.Stride + i * 4 + 2) = 0
                        rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                    ElseIf intcounter < 192 Then
                        rgbValues(j * bmpData.Stride + i * 4 + 0) = 0
                        rgbValues(j * bmpData.Stride + i * 4 + 1) = 255
                        ' Third band: red climbs by 4 per step from 1 at 128 to 253 at 191, with
                        ' green fixed at 255 and blue at 0.
                        rgbValues(j * bmpData.Stride + i * 4 + 2) = (intcounter - 128) * 4 + 1
                        rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                    Else
                        rgbValues(j * bmpData.Stride + i * 4 + 0) = 0
                        ' Last band: because of the clamp, 255 is the highest value that reaches
                        ' this line, and it gives green 0, which is pure red.
                        rgbValues(j * bmpData.Stride + i * 4 + 1) = 252 + (192 - intcounter) * 4
                        rgbValues(j * bmpData.Stride + i * 4 + 2) = 255
                        rgbValues(j * bmpData.Stride + i * 4 + 3) = 255
                    End If
                ElseIf Colortable = 2 Then 'Color table as with X-Y display system
                    ' The clamp above keeps this index within 0 to 255. If Generate_DVColorMap has
                    ' not filled the tables, the result is opaque black.
                    rgbValues(j * bmpData.Stride + i * 4 + 0) = DVColormap_Blue(intcounter)
                    rgbValues(j * bmpData.Stride + i * 4 + 1) = DVColormap_Green(intcounter)
                    rgbValues(j * bmpData.Stride + i * 4 + 2) = DVColormap_Red(intcounter)
                    rgbValues(j * bmpData.Stride + i * 4 + 3) = 255 'Alfa

                End If

            Next j
        Next i

        ' Copy the RGB values back to the bitmap
        Marshal.Copy(rgbValues, 0, ptr, bytes)

        ' Unlock the bits.
        bmp.UnlockBits(bmpData)

        ' The pixel edits were copied back into the locked memory before UnlockBits, which is the
        ' order they need to appear in the image. Each call returns a new Bitmap that the caller
        ' owns and should dispose.
        Return bmp

    End Function
#End Region

#Region "Generate_DVColorMap"
    '************************************************************************************
    '   Sub:    Generate_DVColorMap
    '   Purpose:    Array with 256 entries values of colors used in X-Y display system
    '           
    '                
    '************************************************************************************
    Public Sub Generate_DVColorMap()
        ' Define Colormap as from the X-Y display program
        DVColormap_Red(0) = 59
        ' Each index gets its red, green and blue values as separate constants, in index order
        ' from 0 to 255, so all 256 entries of all three tables are written. Every value lies
        ' between 0 and 255, so it fits the Byte channels the generators write. Calling this again
        ' rewrites the same constants and leaves the tables unchanged.
        DVColormap_Green(0) = 77
        ' Index 0 is used for Byte samples of 0 and for every 2D value that scaled to 0 or below,
        ' because those are clamped to 0.
        DVColormap_Blue(0) = 193
        DVColormap_Red(1) = 61
        DVColormap_Green(1) = 80
        DVColormap_Blue(1) = 195
        DVColormap_Red(2) = 62
        DVColormap_Green(2) = 81
        DVColormap_Blue(2) = 197
        DVColormap_Red(3) = 63
        DVColormap_Green(3) = 83
        DVColormap_Blue(3) = 198
        DVColormap_Red(4) = 64
        DVColormap_Green(4) = 85
        DVColormap_Blue(4) = 200
        DVColormap_Red(5) = 66
        DVColormap_Green(5) = 87
        DVColormap_Blue(5) = 201
        DVColormap_Red(6) = 67
        DVColormap_Green(6) = 88
        DVColormap_Blue(6) = 203
        DVColormap_Red(7) = 68
        DVColormap_Green(7) = 90
        DVColormap_Blue(7) = 204
        DVColormap_Red(8) = 69
        DVColormap_Green(8) = 92
        DVColormap_Blue(8) = 206
        DVColormap_Red(9) = 70
        DVColormap_Green(9) = 93
        DVColormap_Blue(9) = 207
        DVColormap_Red(10) = 71
        DVColormap_Green(10) = 95
        DVColormap_Blue(10) = 209
        DVColormap_Red(11) = 73
        DVColormap_Green(11) = 97
        DVColormap_Blue(11) = 210
        DVColormap_Red(12) = 74
        DVColormap_Green(12) = 99
        DVColormap_Blue(12) = 211
        DVColormap_Red(13) = 75
        DVColormap_Green(13) = 100
        DVColormap_Blue(13) = 213
        DVColormap_Red(14) = 76
        DVColormap_Green(14) = 102
        DVColormap_Blue(14) = 214
        DVColormap_Red(15) = 77
        DVColormap_Green(15) = 104
        DVColormap_Blue(15) = 215
        DVColormap_Red(16) = 79
        DVColormap_Green(16) = 105
        DVColormap_Blue(16) = 217
        DVColormap_Red(17) = 80
        DVColormap_Green(17) = 107
        DVColormap_Blue(17) = 218
        DVColormap_Red(18) = 81
        DVColormap_Green(18) = 109
        DVColormap_Blue(18) = 219
        DVColormap_Red(19) = 82
        DVColormap_Green(19) = 110
        DVColormap_Blue(19) = 221
        DVColormap_Red(20) = 84
        DVColormap_Green(20) = 112
        DVColormap_Blue(20) = 222
        DVColormap_Red(21) = 85
        DVColormap_Green(21) = 114
        DVColormap_Blue(21) = 223
        DVColormap_Red(22) = 86
        DVColormap_Green(22) = 115
        DVColormap_Blue(22) = 224
        DVColormap_Red(23) = 87
        DVColormap_Green(23) = 117
        DVColormap_Blue(23) = 225
        DVColormap_Red(24) = 89
        DVColormap_Green(24) = 119
        DVColormap_Blue(24) = 226
        DVColormap_Red(25) = 90
        DVColormap_Green(25) = 120
        DVColormap_Blue(25) = 228
        DVColormap_Red(26) = 91
        DVColormap_Green(26) = 122
        DVColormap_Blue(26) = 229
        DVColormap_Red(27) = 93
        DVColormap_Green(27) = 123
        DVColormap_Blue(27) = 230
        DVColormap_Red(28) = 94
        DVColormap_Green(28) = 125
        DVColormap_Blue(28) = 231
        DVColormap_Red(29) = 95
        DVColormap_Green(29) = 127
        DVColormap_Blue(29) = 232
        DVColormap_Red(30) = 96
        DVColormap_Green(30) = 128
        DVColormap_Blue(30) = 233
        DVColormap_Red(31) = 98
        DVColormap_Green(31) = 130
        DVColormap_Blue(31) = 234
        DVColormap_Red(32) = 99
        DVColormap_Green(32) = 131
        DVColormap_Blue(32) = 235
        DVColormap_Red(33) = 100
        DVColormap_Green(33) = 133
        DVColormap_Blue(33) = 236
        DVColormap_Red(34) = 102
        DVColormap_Green(34) = 135
        DVColormap_Blue(34) = 237
        DVColormap_Red(35) = 103
        DVColormap_Green(35) = 136
        DVColormap_Blue(35) = 238
        DVColormap_Red(36) = 104
        DVColormap_Green(36) = 138
        DVColormap_Blue(36) = 239
        DVColormap_Red(37) = 106
        DVColormap_Green(37) = 139
        DVColormap_Blue(37) = 239
        DVColormap_Red(38) = 107
        DVColormap_Green(38) = 141
        DVColormap_Blue(38) = 240
        DVColormap_Red(39) = 108
        DVColormap_Green(39) = 142
        DVColormap_Blue(39) = 241
        DVColormap_Red(40) = 110
        DVColormap_Green(40) = 144
        DVColormap_Blue(40) = 242
        DVColormap_Red(41) = 111
        DVColormap_Green(41) = 145
        DVColormap_Blue(41) = 243
        DVColormap_Red(42) = 112
        DVColormap_Green(42) = 147
        DVColormap_Blue(42) = 243
        DVColormap_Red(43) = 114
        DVColormap_Green(43) = 148
        DVColormap_Blue(43) = 244
        DVColormap_Red(44) = 115
        DVColormap_Green(44) = 150
        DVColormap_Blue(44) = 245
        DVColormap_Red(45) = 116
        DVColormap_Green(45) = 151
        DVColormap_Blue(45) = 246
        DVColormap_Red(46) = 118
        DVColormap_Green(46) = 153
        DVColormap_Blue(46) = 246
        DVColormap_Red(47) = 119
        DVColormap_Green(47) = 154
        DVColormap_Blue(47) = 247
        DVColormap_Red(48) = 120
        DVColormap_Green(48) = 156
        DVColormap_Blue(48) = 247
        DVColormap_Red(49) = 122
        DVColormap_Green(49) = 157
        DVColormap_Blue(49) = 248
        DVColormap_Red(50) = 123
        DVColormap_Green(50) = 158
        DVColormap_Blue(50) = 249
        DVColormap_Red(51) = 124
        DVColormap_Green(51) = 160
        DVColormap_Blue(51) = 249
        DVColormap_Red(52) = 126
        DVColormap_Green(52) = 161
        DVColormap_Blue(52) = 250
        DVColormap_Red(53) = 127
        DVColormap_Green(53) = 163
        DVColormap_Blue(53) = 250
        DVColormap_Red(54) = 129
        DVColormap_Green(54) = 164
        DVColormap_Blue(54) = 251
        DVColormap_Red(55) = 130
        DVColormap_Green(55) = 165
        DVColormap_Blue(55) = 251
        DVColormap_Red(56) = 131
        DVColormap_Green(56) = 167
        DVColormap_Blue(56) = 252
        DVColormap_Red(57) = 133
        DVColormap_Green(57) = 168
        DVColormap_Blue(57) = 252
        DVColormap_Red(58) = 134
        DVColormap_Green(58) = 169
        DVColormap_Blue(58) = 252
        DVColormap_Red(59) = 135
        DVColormap_Green(59) = 171
        DVColormap_Blue(59) = 253
        DVColormap_Red(60) = 137
        DVColormap_Green(60) = 172
        DVColormap_Blue(60) = 253
        DVColormap_Red(61) = 138
        DVColormap_Green(61) = 173
        DVColormap_Blue(61) = 253
        DVColormap_Red(62) = 140
        DVColormap_Green(62) = 174
        DVColormap_Blue(62) = 254
        DVColormap_Red(63) = 141
        DVColormap_Green(63) = 176
        DVColormap_Blue(63) = 254
        ' Entries are independent constants rather than a formula, unlike colour table 1, so
        ' editing one triple changes only the pixels whose raw or scaled value equals that index.
        DVColormap_Red(64) = 142
        DVColormap_Green(64) = 177
        DVColormap_Blue(64) = 254
        DVColormap_Red(65) = 144
        DVColormap_Green(65) = 178
        DVColormap_Blue(65) = 254
        DVColormap_Red(66) = 145
        DVColormap_Green(66) = 179
        DVColormap_Blue(66) = 254
        DVColormap_Red(67) = 147
        DVColormap_Green(67) = 181
        DVColormap_Blue(67) = 255
        DVColormap_Red(68) = 148
        DVColormap_Green(68) = 182
        DVColormap_Blue(68) = 255
        DVColormap_Red(69) = 149
        DVColormap_Green(69) = 183
        DVColormap_Blue(69) = 255
        DVColormap_Red(70) = 151
        DVColormap_Green(70) = 184
        DVColormap_Blue(70) = 255
        DVColormap_Red(71) = 152
        DVColormap_Green(71) = 185
        DVColormap_Blue(71) = 255
        DVColormap_Red(72) = 153
        DVColormap_Green(72) = 186
        DVColormap_Blue(72) = 255
        DVColormap_Red(73) = 155
        DVColormap_Green(73) = 187
        DVColormap_Blue(73) = 255
        DVColormap_Red(74) = 156
        DVColormap_Green(74) = 188
        DVColormap_Blue(74) = 255
        DVColormap_Red(75) = 158
        DVColormap_Green(75) = 190
        DVColormap_Blue(75) = 255
        DVColormap_Red(76) = 159
        DVColormap_Green(76) = 191
        DVColormap_Blue(76) = 255
        DVColormap_Red(77) = 160
        DVColormap_Green(77) = 192
        DVColormap_Blue(77) = 255
        DVColormap_Red(78) = 162
        DVColormap_Green(78) = 193
        DVColormap_Blue(78) = 255
        DVColormap_Red(79) = 163
        DVColormap_Green(79) = 194
        DVColormap_Blue(79) = 255
        DVColormap_Red(80) = 164
        DVColormap_Green(80) = 195
        DVColormap_Blue(80) = 254
        DVColormap_Red(81) = 166
        DVColormap_Green(81) = 196
        DVColormap_Blue(81) = 254
        DVColormap_Red(82) = 167
        DVColormap_Green(82) = 197
        DVColormap_Blue(82) = 254
        DVColormap_Red(83) = 168
        DVColormap_Green(83) = 198
        DVColormap_Blue(83) = 254
        DVColormap_Red(84) = 170
        DVColormap_Green(84) = 199
        DVColormap_Blue(84) = 253
        DVColormap_Red(85) = 171
        DVColormap_Green(85) = 199
        DVColormap_Blue(85) = 253
        DVColormap_Red(86) = 172
        DVColormap_Green(86) = 200
        DVColormap_Blue(86) = 253
        DVColormap_Red(87) = 174
        DVColormap_Green(87) = 201
        DVColormap_Blue(87) = 253
        DVColormap_Red(88) = 175
        DVColormap_Green(88) = 202
        DVColormap_Blue(88) = 252
        DVColormap_Red(89) = 176
        DVColormap_Green(89) = 203
        DVColormap_Blue(89) = 252
        DVColormap_Red(90) = 178
        DVColormap_Green(90) = 204
        DVColormap_Blue(90) = 251
        DVColormap_Red(91) = 179
        DVColormap_Green(91) = 205
        DVColormap_Blue(91) = 251
        DVColormap_Red(92) = 180
        DVColormap_Green(92) = 205
        DVColormap_Blue(92) = 251
        DVColormap_Red(93) = 182
        DVColormap_Green(93) = 206
        DVColormap_Blue(93) = 250
        DVColormap_Red(94) = 183
        DVColormap_Green(94) = 207
        DVColormap_Blue(94) = 250
        DVColormap_Red(95) = 184
        DVColormap_Green(95) = 208
        DVColormap_Blue(95) = 249
        DVColormap_Red(96) = 185
        DVColormap_Green(96) = 208
        DVColormap_Blue(96) = 248
        DVColormap_Red(97) = 187
        DVColormap_Green(97) = 209
        DVColormap_Blue(97) = 248
        DVColormap_Red(98) = 188
        DVColormap_Green(98) = 210
        DVColormap_Blue(98) = 247
        DVColormap_Red(99) = 189
        DVColormap_Green(99) = 210
        DVColormap_Blue(99) = 247
        DVColormap_Red(100) = 190
        DVColormap_Green(100) = 211
        DVColormap_Blue(100) = 246
        DVColormap_Red(101) = 192
        DVColormap_Green(101) = 212
        DVColormap_Blue(101) = 245
        DVColormap_Red(102) = 193
        DVColormap_Green(102) = 212
        DVColormap_Blue(102) = 245
        DVColormap_Red(103) = 194
        DVColormap_Green(103) = 213
        DVColormap_Blue(103) = 244
        DVColormap_Red(104) = 195
        DVColormap_Green(104) = 213
        DVColormap_Blue(104) = 243
        DVColormap_Red(105) = 197
        DVColormap_Green(105) = 214
        DVColormap_Blue(105) = 243
        DVColormap_Red(106) = 198
        DVColormap_Green(106) = 214
        DVColormap_Blue(106) = 242
        DVColormap_Red(107) = 199
        DVColormap_Green(107) = 215
        DVColormap_Blue(107) = 241
        DVColormap_Red(108) = 200
        DVColormap_Green(108) = 215
        DVColormap_Blue(108) = 240
        DVColormap_Red(109) = 201
        DVColormap_Green(109) = 216
        DVColormap_Blue(109) = 239
        DVColormap_Red(110) = 203
        DVColormap_Green(110) = 216
        DVColormap_Blue(110) = 238
        DVColormap_Red(111) = 204
        DVColormap_Green(111) = 217
        DVColormap_Blue(111) = 238
        DVColormap_Red(112) = 205
        DVColormap_Green(112) = 217
        DVColormap_Blue(112) = 237
        DVColormap_Red(113) = 206
        DVColormap_Green(113) = 217
        DVColormap_Blue(113) = 236
        DVColormap_Red(114) = 207
        DVColormap_Green(114) = 218
        DVColormap_Blue(114) = 235
        DVColormap_Red(115) = 208
        DVColormap_Green(115) = 218
        DVColormap_Blue(115) = 234
        DVColormap_Red(116) = 209
        DVColormap_Green(116) = 219
        DVColormap_Blue(116) = 233
        DVColormap_Red(117) = 210
        DVColormap_Green(117) = 219
        DVColormap_Blue(117) = 232
        DVColormap_Red(118) = 211
        DVColormap_Green(118) = 219
        DVColormap_Blue(118) = 231
        DVColormap_Red(119) = 213
        DVColormap_Green(119) = 219
        DVColormap_Blue(119) = 230
        DVColormap_Red(120) = 214
        DVColormap_Green(120) = 220
        DVColormap_Blue(120) = 229
        DVColormap_Red(121) = 215
        DVColormap_Green(121) = 220
        DVColormap_Blue(121) = 228
        DVColormap_Red(122) = 216
        DVColormap_Green(122) = 220
        DVColormap_Blue(122) = 227
        DVColormap_Red(123) = 217
        DVColormap_Green(123) = 220
        DVColormap_Blue(123) = 225
        DVColormap_Red(124) = 218
        DVColormap_Green(124) = 220
        DVColormap_Blue(124) = 224
        DVColormap_Red(125) = 219
        DVColormap_Green(125) = 220
        DVColormap_Blue(125) = 223
        DVColormap_Red(126) = 220
        DVColormap_Green(126) = 221
        DVColormap_Blue(126) = 222
        DVColormap_Red(127) = 221
        DVColormap_Green(127) = 221
        DVColormap_Blue(127) = 221
        ' The flat-buffer generator reads entries such as this one with no clamping of its own and
        ' relies on the Byte range of its samples; the 2D generator reaches them only after its
        ' clamp.
        DVColormap_Red(128) = 222
        DVColormap_Green(128) = 220
        DVColormap_Blue(128) = 219
        DVColormap_Red(129) = 223
        DVColormap_Green(129) = 220
        DVColormap_Blue(129) = 218
        DVColormap_Red(130) = 224
        DVColormap_Green(130) = 219
        DVColormap_Blue(130) = 216
        DVColormap_Red(131) = 225
        DVColormap_Green(131) = 219
        DVColormap_Blue(131) = 215
        DVColormap_Red(132) = 226
        DVColormap_Green(132) = 218
        DVColormap_Blue(132) = 214
        DVColormap_Red(133) = 227
        DVColormap_Green(133) = 218
        DVColormap_Blue(133) = 212
        DVColormap_Red(134) = 228
        DVColormap_Green(134) = 217
        DVColormap_Blue(134) = 211
        DVColormap_Red(135) = 229
        DVColormap_Green(135) = 216
        DVColormap_Blue(135) = 209
        DVColormap_Red(136) = 230
        DVColormap_Green(136) = 216
        DVColormap_Blue(136) = 208
        DVColormap_Red(137) = 231
        DVColormap_Green(137) = 215
        DVColormap_Blue(137) = 206
        DVColormap_Red(138) = 232
        DVColormap_Green(138) = 215
        DVColormap_Blue(138) = 205
        DVColormap_Red(139) = 232
        DVColormap_Green(139) = 214
        DVColormap_Blue(139) = 203
        DVColormap_Red(140) = 233
        DVColormap_Green(140) = 213
        DVColormap_Blue(140) = 202
        DVColormap_Red(141) = 234
        DVColormap_Green(141) = 212
        DVColormap_Blue(141) = 200
        DVColormap_Red(142) = 235
        DVColormap_Green(142) = 212
        DVColormap_Blue(142) = 199
        DVColormap_Red(143) = 236
        DVColormap_Green(143) = 211
        DVColormap_Blue(143) = 197
        DVColormap_Red(144) = 236
        DVColormap_Green(144) = 210
        DVColormap_Blue(144) = 196
        DVColormap_Red(145) = 237
        DVColormap_Green(145) = 209
        DVColormap_Blue(145) = 194
        DVColormap_Red(146) = 238
        DVColormap_Green(146) = 209
        DVColormap_Blue(146) = 193
        DVColormap_Red(147) = 238
        DVColormap_Green(147) = 208
        DVColormap_Blue(147) = 191
        DVColormap_Red(148) = 239
        DVColormap_Green(148) = 207
        DVColormap_Blue(148) = 190
        DVColormap_Red(149) = 240
        DVColormap_Green(149) = 206
        DVColormap_Blue(149) = 188
        DVColormap_Red(150) = 240
        DVColormap_Green(150) = 205
        DVColormap_Blue(150) = 187
        DVColormap_Red(151) = 241
        DVColormap_Green(151) = 204
        DVColormap_Blue(151) = 185
        DVColormap_Red(152) = 241
        DVColormap_Green(152) = 203
        DVColormap_Blue(152) = 184
        DVColormap_Red(153) = 242
        DVColormap_Green(153) = 202
        DVColormap_Blue(153) = 182
        DVColormap_Red(154) = 242
        DVColormap_Green(154) = 201
        DVColormap_Blue(154) = 181
        DVColormap_Red(155) = 243
        DVColormap_Green(155) = 200
        DVColormap_Blue(155) = 179
        DVColormap_Red(156) = 243
        DVColormap_Green(156) = 199
        DVColormap_Blue(156) = 178
        DVColormap_Red(157) = 244
        DVColormap_Green(157) = 198
        DVColormap_Blue(157) = 176
        DVColormap_Red(158) = 244
        DVColormap_Green(158) = 197
        DVColormap_Blue(158) = 174
        DVColormap_Red(159) = 245
        DVColormap_Green(159) = 196
        DVColormap_Blue(159) = 173
        DVColormap_Red(160) = 245
        DVColormap_Green(160) = 195
        DVColormap_Blue(160) = 171
        DVColormap_Red(161) = 245
        DVColormap_Green(161) = 194
        DVColormap_Blue(161) = 170
        DVColormap_Red(162) = 245
        DVColormap_Green(162) = 193
        DVColormap_Blue(162) = 168
        DVColormap_Red(163) = 246
        DVColormap_Green(163) = 192
        DVColormap_Blue(163) = 167
        DVColormap_Red(164) = 246
        DVColormap_Green(164) = 191
        DVColormap_Blue(164) = 165
        DVColormap_Red(165) = 246
        DVColormap_Green(165) = 190
        DVColormap_Blue(165) = 163
        DVColormap_Red(166) = 246
        DVColormap_Green(166) = 188
        DVColormap_Blue(166) = 162
        DVColormap_Red(167) = 247
        DVColormap_Green(167) = 187
        DVColormap_Blue(167) = 160
        DVColormap_Red(168) = 247
        DVColormap_Green(168) = 186
        DVColormap_Blue(168) = 159
        DVColormap_Red(169) = 247
        DVColormap_Green(169) = 185
        DVColormap_Blue(169) = 157
        DVColormap_Red(170) = 247
        DVColormap_Green(170) = 184
        DVColormap_Blue(170) = 156
        DVColormap_Red(171) = 247
        DVColormap_Green(171) = 182
        DVColormap_Blue(171) = 154
        DVColormap_Red(172) = 247
        DVColormap_Green(172) = 181
        DVColormap_Blue(172) = 152
        DVColormap_Red(173) = 247
        DVColormap_Green(173) = 180
        DVColormap_Blue(173) = 151
        DVColormap_Red(174) = 247
        DVColormap_Green(174) = 178
        DVColormap_Blue(174) = 149
        DVColormap_Red(175) = 247
        DVColormap_Green(175) = 177
        DVColormap_Blue(175) = 148
        DVColormap_Red(176) = 247
        DVColormap_Green(176) = 176
        DVColormap_Blue(176) = 146
        DVColormap_Red(177) = 247
        DVColormap_Green(177) = 174
        DVColormap_Blue(177) = 145
        DVColormap_Red(178) = 247
        DVColormap_Green(178) = 173
        DVColormap_Blue(178) = 143
        DVColormap_Red(179) = 247
        DVColormap_Green(179) = 172
        DVColormap_Blue(179) = 141
        DVColormap_Red(180) = 247
        DVColormap_Green(180) = 170
        DVColormap_Blue(180) = 140
        DVColormap_Red(181) = 247
        DVColormap_Green(181) = 169
        DVColormap_Blue(181) = 138
        DVColormap_Red(182) = 247
        DVColormap_Green(182) = 167
        DVColormap_Blue(182) = 137
        DVColormap_Red(183) = 247
        DVColormap_Green(183) = 166
        DVColormap_Blue(183) = 135
        DVColormap_Red(184) = 246
        DVColormap_Green(184) = 164
        DVColormap_Blue(184) = 134
        DVColormap_Red(185) = 246
        DVColormap_Green(185) = 163
        DVColormap_Blue(185) = 132
        DVColormap_Red(186) = 246
        DVColormap_Green(186) = 161
        DVColormap_Blue(186) = 131
        DVColormap_Red(187) = 246
        DVColormap_Green(187) = 160
        DVColormap_Blue(187) = 129
        DVColormap_Red(188) = 245
        DVColormap_Green(188) = 158
        DVColormap_Blue(188) = 127
        DVColormap_Red(189) = 245
        DVColormap_Green(189) = 157
        DVColormap_Blue(189) = 126
        DVColormap_Red(190) = 245
        DVColormap_Green(190) = 155
        DVColormap_Blue(190) = 124
        DVColormap_Red(191) = 244
        DVColormap_Green(191) = 154
        DVColormap_Blue(191) = 123
        DVColormap_Red(192) = 244
        DVColormap_Green(192) = 152
        DVColormap_Blue(192) = 121
        DVColormap_Red(193) = 244
        DVColormap_Green(193) = 151
        DVColormap_Blue(193) = 120
        DVColormap_Red(194) = 243
        DVColormap_Green(194) = 149
        DVColormap_Blue(194) = 118
        DVColormap_Red(195) = 243
        DVColormap_Green(195) = 147
        DVColormap_Blue(195) = 117
        DVColormap_Red(196) = 242
        DVColormap_Green(196) = 146
        DVColormap_Blue(196) = 115
        DVColormap_Red(197) = 242
        DVColormap_Green(197) = 144
        DVColormap_Blue(197) = 114
        DVColormap_Red(198) = 241
        DVColormap_Green(198) = 142
        DVColormap_Blue(198) = 112
        DVColormap_Red(199) = 241
        DVColormap_Green(199) = 141
        DVColormap_Blue(199) = 111
        DVColormap_Red(200) = 240
        DVColormap_Green(200) = 139
        DVColormap_Blue(200) = 109
        DVColormap_Red(201) = 240
        DVColormap_Green(201) = 137
        DVColormap_Blue(201) = 108
        DVColormap_Red(202) = 239
        DVColormap_Green(202) = 136
        DVColormap_Blue(202) = 106
        DVColormap_Red(203) = 238
        DVColormap_Green(203) = 134
        DVColormap_Blue(203) = 105
        DVColormap_Red(204) = 238
        DVColormap_Green(204) = 132
        DVColormap_Blue(204) = 103
        DVColormap_Red(205) = 237
        DVColormap_Green(205) = 130
        DVColormap_Blue(205) = 102
        DVColormap_Red(206) = 236
        DVColormap_Green(206) = 129
        DVColormap_Blue(206) = 100
        DVColormap_Red(207) = 236
        DVColormap_Green(207) = 127
        DVColormap_Blue(207) = 99
        DVColormap_Red(208) = 235
        DVColormap_Green(208) = 125
        DVColormap_Blue(208) = 97
        DVColormap_Red(209) = 234
        DVColormap_Green(209) = 123
        DVColormap_Blue(209) = 96
        DVColormap_Red(210) = 233
        DVColormap_Green(210) = 121
        DVColormap_Blue(210) = 95
        DVColormap_Red(211) = 233
        DVColormap_Green(211) = 120
        DVColormap_Blue(211) = 93
        DVColormap_Red(212) = 232
        DVColormap_Green(212) = 118
        DVColormap_Blue(212) = 92
        DVColormap_Red(213) = 231
        DVColormap_Green(213) = 116
        DVColormap_Blue(213) = 90
        DVColormap_Red(214) = 230
        DVColormap_Green(214) = 114
        DVColormap_Blue(214) = 89
        DVColormap_Red(215) = 229
        DVColormap_Green(215) = 112
        DVColormap_Blue(215) = 88
        DVColormap_Red(216) = 228
        DVColormap_Green(216) = 110
        DVColormap_Blue(216) = 86
        DVColormap_Red(217) = 227
        DVColormap_Green(217) = 108
        DVColormap_Blue(217) = 85
        DVColormap_Red(218) = 227
        DVColormap_Green(218) = 106
        DVColormap_Blue(218) = 83
        DVColormap_Red(219) = 226
        DVColormap_Green(219) = 104
        DVColormap_Blue(219) = 82
        DVColormap_Red(220) = 225
        DVColormap_Green(220) = 102
        DVColormap_Blue(220) = 81
        DVColormap_Red(221) = 224
        DVColormap_Green(221) = 100
        DVColormap_Blue(221) = 79
        DVColormap_Red(222) = 223
        DVColormap_Green(222) = 98
        DVColormap_Blue(222) = 78
        DVColormap_Red(223) = 222
        DVColormap_Green(223) = 96
        DVColormap_Blue(223) = 77
        DVColormap_Red(224) = 221
        DVColormap_Green(224) = 94
        DVColormap_Blue(224) = 75
        DVColormap_Red(225) = 220
        DVColormap_Green(225) = 92
        DVColormap_Blue(225) = 74
        DVColormap_Red(226) = 218
        DVColormap_Green(226) = 90
        DVColormap_Blue(226) = 73
        DVColormap_Red(227) = 217
        DVColormap_Green(227) = 88
        DVColormap_Blue(227) = 71
        DVColormap_Red(228) = 216
        DVColormap_Green(228) = 86
        DVColormap_Blue(228) = 70
        DVColormap_Red(229) = 215
        DVColormap_Green(229) = 84
        DVColormap_Blue(229) = 69
        DVColormap_Red(230) = 214
        DVColormap_Green(230) = 82
        DVColormap_Blue(230) = 67
        DVColormap_Red(231) = 213
        DVColormap_Green(231) = 80
        DVColormap_Blue(231) = 66
        DVColormap_Red(232) = 212
        DVColormap_Green(232) = 78
        DVColormap_Blue(232) = 65
        DVColormap_Red(233) = 210
        DVColormap_Green(233) = 75
        DVColormap_Blue(233) = 64
        DVColormap_Red(234) = 209
        DVColormap_Green(234) = 73
        DVColormap_Blue(234) = 62
        DVColormap_Red(235) = 208
        DVColormap_Green(235) = 71
        DVColormap_Blue(235) = 61
        DVColormap_Red(236) = 207
        DVColormap_Green(236) = 69
        DVColormap_Blue(236) = 60
        DVColormap_Red(237) = 205
        DVColormap_Green(237) = 66
        DVColormap_Blue(237) = 59
        DVColormap_Red(238) = 204
        DVColormap_Green(238) = 64
        DVColormap_Blue(238) = 57
        DVColormap_Red(239) = 203
        DVColormap_Green(239) = 62
        DVColormap_Blue(239) = 56
        DVColormap_Red(240) = 202
        DVColormap_Green(240) = 59
        DVColormap_Blue(240) = 55
        DVColormap_Red(241) = 200
        DVColormap_Green(241) = 57
        DVColormap_Blue(241) = 54
        DVColormap_Red(242) = 199
        DVColormap_Green(242) = 54
        DVColormap_Blue(242) = 53
        DVColormap_Red(243) = 198
        DVColormap_Green(243) = 51
        DVColormap_Blue(243) = 52
        DVColormap_Red(244) = 196
        DVColormap_Green(244) = 49
        DVColormap_Blue(244) = 50
        DVColormap_Red(245) = 195
        DVColormap_Green(245) = 46
        DVColormap_Blue(245) = 49
        DVColormap_Red(246) = 193
        DVColormap_Green(246) = 43
        DVColormap_Blue(246) = 48
        DVColormap_Red(247) = 192
        DVColormap_Green(247) = 40
        DVColormap_Blue(247) = 47
        DVColormap_Red(248) = 190
        DVColormap_Green(248) = 37
        DVColormap_Blue(248) = 46
        DVColormap_Red(249) = 189
        DVColormap_Green(249) = 34
        DVColormap_Blue(249) = 45
        DVColormap_Red(250) = 188
        DVColormap_Green(250) = 30
        DVColormap_Blue(250) = 44
        DVColormap_Red(251) = 186
        DVColormap_Green(251) = 26
        DVColormap_Blue(251) = 43
        DVColormap_Red(252) = 185
        DVColormap_Green(252) = 22
        DVColormap_Blue(252) = 41
        DVColormap_Red(253) = 183
        DVColormap_Green(253) = 17
        DVColormap_Blue(253) = 40
        DVColormap_Red(254) = 181
        DVColormap_Green(254) = 11
        DVColormap_Blue(254) = 39
        ' Index 255 is the last entry. It is used for Byte samples of 255 and for every 2D value
        ' that scaled to 255 or more, because those are clamped to 255, so all saturated values
        ' share this colour.
        DVColormap_Red(255) = 180
        DVColormap_Green(255) = 4
        DVColormap_Blue(255) = 38
    End Sub
#End Region

End Module
