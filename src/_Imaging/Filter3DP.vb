Option Strict On
Option Explicit On

Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace _Imaging

    ''' <summary>
    ''' These are shared helpers that rewrite 24bpp pixel data in place. Every public function locks
    ''' the whole bitmap ReadWrite and unlocks it before returning True.
    ''' </summary>
    Public Class Filter3DP
        '-------------------------
        ' define the anaglyph type supported
        '.......................................................
        Enum Type_Anaglyph
            RB_Grey
            RB_Color
            RB_TrueColor
            RG_Grey
            RG_Color

        End Enum

        '------------------------------------
        ' To make an Anaglyph image from the original and its left translation
        '------------------------------------
        Public Shared Function Anaglyph(ByVal bmRL As Bitmap, ByVal AnaType As Type_Anaglyph) As Boolean

            ' LockBits presents the pixels as 24bpp, three bytes per pixel in the order blue,
            ' green, red, so byte offset 2 is red throughout. Writes reach the bitmap at
            ' UnlockBits.
            Dim bmData As BitmapData = bmRL.LockBits(New Rectangle(0, 0, bmRL.Width, bmRL.Height), _
                                                      ImageLockMode.ReadWrite, _
                                                      PixelFormat.Format24bppRgb)
            Dim stride As Integer = bmData.Stride
            Dim Scan0 As System.IntPtr = bmData.Scan0


            ' Width 1 gives nHalfWidth 0, so no pixel changes. A Width or Height of 0 also changes
            ' nothing.
            Dim nHalfWidth As Integer = bmRL.Width \ 2
            ' These are the padding bytes at the end of each row. Example: Width 101 gives 303
            ' pixel bytes, and with Stride 304 this is 1.
            Dim nOffset As Integer = stride - bmRL.Width * 3
            'Moves (Stride - Width/2 * 3) bytes to reach the begining of the next line.
            'With an odd Width the right half is one pixel wider.

            Dim rOffset As Integer = nOffset + nHalfWidth * 3
            ' rOffset is what a half-row walker must add after nHalfWidth pixels to reach the next
            ' row start, which is Stride - nHalfWidth * 3. An odd Width loses one pixel in Width \
            ' 2, and these 3 bytes put it back. Example: Width 101, Stride 304 gives nHalfWidth
            ' 50, nOffset 1, rOffset 1 + 150 + 3 = 154, which equals 304 - 150.
            If (bmRL.Width And 1) = 1 Then _
                rOffset += 3

            Select Case AnaType
                Case Type_Anaglyph.RB_Grey
                    Anaglyph_RBGrey(Scan0, nHalfWidth, bmRL.Height, rOffset)
                Case Type_Anaglyph.RB_Color
                    Anaglyph_RBColor(Scan0, nHalfWidth, bmRL.Height, rOffset)
                    ' Not actual RedBlue only copy the correct COlor to the Right Image Pixel
                Case Type_Anaglyph.RB_TrueColor

                Case Type_Anaglyph.RG_Grey

                Case Type_Anaglyph.RG_Color

            End Select
            bmRL.UnlockBits(bmData)

            Return True
        End Function

        '------------------------------------
        ' To make an Anaglyph image from a right and a left image
        '------------------------------------
        Public Shared Function Anaglyph(ByVal bmRight As Bitmap, _
                                           ByVal bmLeft As Bitmap, _
                                           ByVal AnaType As Type_Anaglyph) As Boolean
            'Reminder: The Offset/Stride is the number of bytes in a row of pixel data, including padding. 
            'Don't forget it is advisable to unlock bits as soon as possible; 
            'generally you should find you lock the bits BEFORE the for loops and unlock
            ' AFTER the for loops but before performing any operations outside of 
            'them with the bitmap.

            Dim bmLeftData As BitmapData = bmLeft.LockBits(New Rectangle(0, 0, bmLeft.Width, bmLeft.Height), _
                                                      ImageLockMode.ReadWrite, _
                                                      PixelFormat.Format24bppRgb)
            ' Both bitmaps must have the same width and height. The loop uses bmRight's size and
            ' bmLeft's row padding for both pointers, so different sizes walk the two pointers out
            ' of step.
            Dim bmRightData As BitmapData = bmRight.LockBits(New Rectangle(0, 0, bmRight.Width, bmRight.Height), _
                               ImageLockMode.ReadWrite, _
                               PixelFormat.Format24bppRgb)
            Dim stride As Integer = bmLeftData.Stride

            Dim nOffset As Integer = stride - bmLeft.Width * 3

            Dim SoLeft As System.IntPtr = bmLeftData.Scan0
            Dim SoRight As System.IntPtr = bmRightData.Scan0

            ' The result is written into bmRight; bmLeft is only read by the cases that have a
            ' body.
            Select Case AnaType

                Case Type_Anaglyph.RB_Grey
                    Anaglyph_RBGrey(SoRight, SoLeft, bmRight.Width, bmRight.Height, nOffset)

                Case Type_Anaglyph.RB_Color
                    Anaglyph_RBColor(SoRight, SoLeft, bmRight.Width, bmRight.Height, nOffset)
                    ' Not actual RedBlue only copy the correct COlor to the Right Image Pixel

                Case Type_Anaglyph.RB_TrueColor
                    Anaglyph_RBTrueColor(SoRight, SoLeft, bmRight.Width, bmRight.Height, nOffset)

                Case Type_Anaglyph.RG_Grey

                Case Type_Anaglyph.RG_Color

            End Select

            bmLeft.UnlockBits(bmLeftData)
            bmRight.UnlockBits(bmRightData)

            Return True
        End Function

        '------------------------------------
        ' To make an Anaglyph image by copying the red of the right half into the left half
        '------------------------------------
        Private Shared Sub Anaglyph_RBTrueColor(ByVal Scan0 As System.IntPtr, _
                                               ByVal nHalfWidth As Integer, _
                                               ByVal nHeight As Integer, _
                                               ByVal nLineJump As Integer)
            '------------------------------------------
            '       nHalfWidth as Integer - the width of the half image 
            '       nHeight As Integer - the height of the image
            '       nLineJump as Integer : the number of byte should jump to go the begining of next line
            '       source : PixelFormat.Format24bppRgb
            '------------------------------------------
            Dim pLeft As System.IntPtr = Scan0
            Dim pRight As System.IntPtr = Scan0
            ' The right pointer starts nHalfWidth pixels into the same row, so left pixel x pairs
            ' with pixel x + nHalfWidth. Only the left half is written; the right half keeps its
            ' pixels.
            pRight = pRight + nHalfWidth * 3

            For iScan As Integer = 0 To nHeight - 1
                For iLine As Integer = 0 To nHalfWidth - 1
                    '   move the left red into green and copy the right red
                    Marshal.WriteByte(pLeft, 1, Marshal.ReadByte(pLeft, 2))
                    ' Green has to take the left red before this line overwrites red; in the other
                    ' order both green and red would hold the right red. Blue is left as it was.
                    Marshal.WriteByte(pLeft, 2, Marshal.ReadByte(pRight, 2))
                    pLeft = pLeft + 3
                    pRight = pRight + 3
                Next
                '   next line in the window 
                pLeft = pLeft + nLineJump
                pRight = pRight + nLineJump
            Next
        End Sub

        '------------------------------------
        ' To make an Anaglyph image by copying the red of the right half into the left half
        '------------------------------------
        Private Shared Sub Anaglyph_RBColor(ByVal Scan0 As System.IntPtr, _
                                               ByVal nHalfWidth As Integer, _
                                               ByVal nHeight As Integer, _
                                               ByVal nLineJump As Integer)
            ' The left half keeps its own green and blue and takes its red from the right half.
            Dim pLeft As System.IntPtr = Scan0
            Dim pRight As System.IntPtr = Scan0
            pRight = pRight + nHalfWidth * 3

            For iScan As Integer = 0 To nHeight - 1
                For iLine As Integer = 0 To nHalfWidth - 1
                    '   copy the Red value from right half to left half
                    Marshal.WriteByte(pLeft, 2, Marshal.ReadByte(pRight, 2))
                    pLeft = pLeft + 3
                    pRight = pRight + 3
                Next
                '   next line in the window 
                pLeft = pLeft + nLineJump
                pRight = pRight + nLineJump
            Next
        End Sub

        '------------------------------------
        ' To make a grey Anaglyph image from the two halves of the image
        '------------------------------------
        Private Shared Sub Anaglyph_RBGrey(ByVal Scan0 As System.IntPtr, _
                                               ByVal nHalfWidth As Integer, _
                                               ByVal nHeight As Integer, _
                                               ByVal nLineJump As Integer)
            ' The weights 0.299, 0.587 and 0.114 add up to 1, so the sum stays within 0..255 and
            ' Fix truncates it. Example: R 200, G 100, B 50 gives 59.8 + 58.7 + 5.7 = 124.2,
            ' written as 124.
            Dim pLeft As System.IntPtr = Scan0
            Dim pRight As System.IntPtr = Scan0
            pRight = pRight + nHalfWidth * 3

            For iScan As Integer = 0 To nHeight - 1
                ' Per pixel the writes go red, then green, then blue. The green sum reads the red
                ' byte as already rewritten above it, and blue copies the finished green.
                For iLine As Integer = 0 To nHalfWidth - 1
                    '   grey intensity of the right half into the red of the left half
                    Marshal.WriteByte(pLeft, 2, CByte(Fix(0.299 * Marshal.ReadByte(pRight, 2) _
                                                          + 0.587 * Marshal.ReadByte(pRight, 1) _
                                                          + 0.114 * Marshal.ReadByte(pRight, 0))))
                    '   grey intensity of the left half into its green
                    Marshal.WriteByte(pLeft, 1, CByte(Fix(0.299 * Marshal.ReadByte(pLeft, 2) _
                                                          + 0.587 * Marshal.ReadByte(pLeft, 1) _
                                                          + 0.114 * Marshal.ReadByte(pLeft, 0))))
                    '   Copy the Green to the Blue
                    Marshal.WriteByte(pLeft, 0, Marshal.ReadByte(pLeft, 1))
                    pLeft = pLeft + 3
                    pRight = pRight + 3
                Next
                '   next line in the window 
                pLeft = pLeft + nLineJump
                pRight = pRight + nLineJump
            Next
        End Sub

        '------------------------------------
        ' To make an Anaglyph image by copying the red of the right half into the left half
        '------------------------------------
        Private Shared Sub Anaglyph_RGColor(ByVal Scan0 As System.IntPtr, _
                                               ByVal nHalfWidth As Integer, _
                                               ByVal nHeight As Integer, _
                                               ByVal nLineJump As Integer)
            Dim pLeft As System.IntPtr = Scan0
            Dim pRight As System.IntPtr = Scan0
            pRight = pRight + nHalfWidth * 3

            For iScan As Integer = 0 To nHeight - 1
                For iLine As Integer = 0 To nHalfWidth - 1
                    '   copy the Red value from right half to left half
                    Marshal.WriteByte(pLeft, 2, Marshal.ReadByte(pRight, 2))
                    pLeft = pLeft + 3
                    pRight = pRight + 3
                Next
                '   next line in the window 
                pLeft = pLeft + nLineJump
                pRight = pRight + nLineJump
            Next
        End Sub

        '------------------------------------
        ' To make a grey Anaglyph image from the two halves of the image
        '------------------------------------
        Private Shared Sub Anaglyph_RGGrey(ByVal Scan0 As System.IntPtr, _
                                               ByVal nHalfWidth As Integer, _
                                               ByVal nHeight As Integer, _
                                               ByVal nLineJump As Integer)
            Dim pLeft As System.IntPtr = Scan0
            Dim pRight As System.IntPtr = Scan0
            pRight = pRight + nHalfWidth * 3

            For iScan As Integer = 0 To nHeight - 1
                For iLine As Integer = 0 To nHalfWidth - 1
                    '   grey intensity of the right half into the red of the left half
                    Marshal.WriteByte(pLeft, 2, CByte(Fix(0.299 * Marshal.ReadByte(pRight, 2) _
                                                          + 0.587 * Marshal.ReadByte(pRight, 1) _
                                                          + 0.114 * Marshal.ReadByte(pRight, 0))))
                    '   grey intensity of the left half into its green
                    Marshal.WriteByte(pLeft, 1, CByte(Fix(0.299 * Marshal.ReadByte(pLeft, 2) _
                                                          + 0.587 * Marshal.ReadByte(pLeft, 1) _
                                                          + 0.114 * Marshal.ReadByte(pLeft, 0))))
                    '   Copy the Green to the Blue
                    Marshal.WriteByte(pLeft, 0, Marshal.ReadByte(pLeft, 1))
                    pLeft = pLeft + 3
                    pRight = pRight + 3
                Next
                '   next line in the window 
                pLeft = pLeft + nLineJump
                pRight = pRight + nLineJump
            Next
        End Sub

        '------------------------------------
        ' To make an Anaglyph image by copying the red of the left Image into the right image
        '------------------------------------
        Private Shared Sub Anaglyph_RBTrueColor(ByVal Scan0Right As System.IntPtr, _
                                                    ByVal Scan0Left As System.IntPtr, _
                                                    ByVal nWidth As Integer, _
                                                    ByVal nHeight As Integer, _
                                                    ByVal nOffset As Integer)
            '----------------------------------------------------------------------------
            '       create an anaglyph image from a Left channel images
            '       Scan0Left: LeftImage
            '       Scan0Right : RightImage
            '       nWidth: the width of image (pixel)
            '       nHeight : the height of image (pixel)
            '       nOffset: the offset is to counting the next row (byte) is nOffset byte after the end of the original row
            '-----------------------------------------------------------------------------

            For iScan As Integer = 0 To nHeight - 1
                '   count from left to right 0-> width of the image
                For iLine As Integer = 0 To nWidth - 1
                    '   move the right red into green and copy the left red
                    Marshal.WriteByte(Scan0Right, 1, Marshal.ReadByte(Scan0Right, 2))
                    ' The same order rule applies here: the right green takes the right red before
                    ' red is replaced by the left red.
                    Marshal.WriteByte(Scan0Right, 2, Marshal.ReadByte(Scan0Left, 2))
                    Scan0Left = Scan0Left + 3
                    Scan0Right = Scan0Right + 3
                Next
                '   next line in the window 
                Scan0Left = Scan0Left + nOffset
                ' Both pointers skip the same padding, which holds only when both bitmaps share
                ' one stride.
                Scan0Right = Scan0Right + nOffset
            Next
        End Sub

        '------------------------------------
        ' To make an Anaglyph image by copying the red of the left Image into the right image
        '------------------------------------

        Private Shared Sub Anaglyph_RBColor(ByVal Scan0Right As System.IntPtr, _
                                                    ByVal Scan0Left As System.IntPtr, _
                                                    ByVal nWidth As Integer, _
                                                    ByVal nHeight As Integer, _
                                                    ByVal nOffset As Integer)
            '--------------------------------------------------
            '       create an anaglyph image from a Left channel images
            '       Scan0Left: LeftImage
            '       Scan0Right : RightImage
            '       nWidth: the width of image (pixel)
            '       nHeight : the height of image (pixel)
            '       nOffset: the offset is to counting the next row (byte) is nOffset byte after the end of the original row
            '--------------------------------------------------

            For iScan As Integer = 0 To nHeight - 1
                '   count from left to right 0-> width of the image
                For iLine As Integer = 0 To nWidth - 1
                    '   copied all Red value from left to right image
                    Marshal.WriteByte(Scan0Right, 2, Marshal.ReadByte(Scan0Left, 2))
                    Scan0Left = Scan0Left + 3
                    Scan0Right = Scan0Right + 3
                Next
                '   next line in the window 
                Scan0Left = Scan0Left + nOffset
                Scan0Right = Scan0Right + nOffset
            Next
        End Sub

        '------------------------------------
        ' To make a grey Anaglyph image from the left and the right image
        '------------------------------------
        Private Shared Sub Anaglyph_RBGrey(ByVal Scan0Right As System.IntPtr, _
                                                    ByVal Scan0Left As System.IntPtr, _
                                                    ByVal nWidth As Integer, _
                                                    ByVal nHeight As Integer, _
                                                    ByVal nOffset As Integer)
            '----------------------------------------------------------------------------
            '       create an anaglyph image from a Left channel images
            '       Scan0Left: LeftImage
            '       Scan0Right : RightImage
            '       nWidth: the width of image (pixel)
            '       nHeight : the height of image (pixel)
            '       nOffset: the offset is to counting the next row (byte) is nOffset byte after the end of the original row
            '----------------------------------------------------------------------------

            For iScan As Integer = 0 To nHeight - 1
                '   count from left to right 0-> width of the image
                For iLine As Integer = 0 To nWidth - 1
                    'Compute the grayscale Intensite of the right image into its green
                    Marshal.WriteByte(Scan0Right, 1, CByte(Fix(0.299 * Marshal.ReadByte(Scan0Right, 2) _
                                                               + 0.587 * Marshal.ReadByte(Scan0Right, 1) _
                                                               + 0.114 * Marshal.ReadByte(Scan0Right, 0))))
                    '   grey intensity of the left image into the red of the right image
                    Marshal.WriteByte(Scan0Right, 2, CByte(Fix(0.299 * Marshal.ReadByte(Scan0Left, 2) _
                                                               + 0.587 * Marshal.ReadByte(Scan0Left, 1) _
                                                               + 0.114 * Marshal.ReadByte(Scan0Left, 0))))
                    '   Copy the Green of Right image to the Blue of Right Image
                    Marshal.WriteByte(Scan0Right, 0, Marshal.ReadByte(Scan0Right, 1))

                    Scan0Left = Scan0Left + 3
                    Scan0Right = Scan0Right + 3

                Next
                '   next line in the window 
                Scan0Left = Scan0Left + nOffset
                Scan0Right = Scan0Right + nOffset
            Next
        End Sub
        '------------------------------------
        ' To make a grey Anaglyph image from the left and the right image
        '------------------------------------
        Private Shared Sub Anaglyph_RGColor(ByVal Scan0Right As System.IntPtr, _
                                                    ByVal Scan0Left As System.IntPtr, _
                                                    ByVal nWidth As Integer, _
                                                    ByVal nHeight As Integer, _
                                                    ByVal nOffset As Integer)
            '--------------------------------------------------
            '       create an anaglyph image from a Left channel images
            '       Scan0Left: LeftImage
            '       Scan0Right : RightImage
            '       nWidth: the width of image (pixel)
            '       nHeight : the height of image (pixel)
            '       nOffset: the offset is to counting the next row (byte) is nOffset byte after the end of the original row
            '--------------------------------------------------

            For iScan As Integer = 0 To nHeight - 1
                '   count from left to right 0-> width of the image
                For iLine As Integer = 0 To nWidth - 1
                    '   grey intensity of the left image into the red of the right image
                    Marshal.WriteByte(Scan0Right, 2, CByte(Fix(0.299 * Marshal.ReadByte(Scan0Left, 2) _
                                                               + 0.587 * Marshal.ReadByte(Scan0Left, 1) _
                                                               + 0.114 * Marshal.ReadByte(Scan0Left, 0))))
                    'Compute the grayscale Intensite of the right image into its green
                    Marshal.WriteByte(Scan0Right, 1, CByte(Fix(0.299 * Marshal.ReadByte(Scan0Right, 2) _
                                                               + 0.587 * Marshal.ReadByte(Scan0Right, 1) _
                                                               + 0.114 * Marshal.ReadByte(Scan0Right, 0))))
                    '   Copy the Green of Right image to the Blue of Right Image
                    Marshal.WriteByte(Scan0Right, 0, Marshal.ReadByte(Scan0Right, 1))

                    Scan0Left = Scan0Left + 3
                    Scan0Right = Scan0Right + 3
                Next
                '   next line in the window 
                Scan0Left = Scan0Left + nOffset
                Scan0Right = Scan0Right + nOffset
            Next

        End Sub
        '------------------------------------
        ' To make a grey Anaglyph image from the left and the right image
        '------------------------------------
        Private Shared Sub Anaglyph_RGGrey(ByVal Scan0Right As System.IntPtr, _
                                                    ByVal Scan0Left As System.IntPtr, _
                                                    ByVal nWidth As Integer, _
                                                    ByVal nHeight As Integer, _
                                                    ByVal nOffset As Integer)
            '----------------------------------------------------------------------------
            '       create an anaglyph image from a Left channel images
            '       Scan0Left: LeftImage
            '       Scan0Right : RightImage
            '       nWidth: the width of image (pixel)
            '       nHeight : the height of image (pixel)
            '       nOffset: the offset is to counting the next row (byte) is nOffset byte after the end of the original row
            '----------------------------------------------------------------------------

            For iScan As Integer = 0 To nHeight - 1
                '   count from left to right 0-> width of the image
                For iLine As Integer = 0 To nWidth - 1
                    '   grey intensity of the left image into the red of the right image
                    Marshal.WriteByte(Scan0Right, 2, CByte(Fix(0.299 * Marshal.ReadByte(Scan0Left, 2) _
                                                               + 0.587 * Marshal.ReadByte(Scan0Left, 1) _
                                                               + 0.114 * Marshal.ReadByte(Scan0Left, 0))))
                    'Compute the grayscale Intensite of the right image into its green
                    Marshal.WriteByte(Scan0Right, 1, CByte(Fix(0.299 * Marshal.ReadByte(Scan0Right, 2) _
                                                               + 0.587 * Marshal.ReadByte(Scan0Right, 1) _
                                                               + 0.114 * Marshal.ReadByte(Scan0Right, 0))))
                    '   Copy the Green of Right image to the Blue of Right Image
                    Marshal.WriteByte(Scan0Right, 0, Marshal.ReadByte(Scan0Right, 1))

                    Scan0Left = Scan0Left + 3
                    Scan0Right = Scan0Right + 3
                Next
                '   next line in the window plus the offset
                Scan0Left = Scan0Left + nOffset
                Scan0Right = Scan0Right + nOffset
            Next
            '------------------------------------

        End Sub

#Region " Clean up" ' ==============================================

        ' All the public functions of filter3DP must use Locking and unlocking bitmap
        '------------------------------------
        '
        ' Adjust brightness, contrast, and gamma of the current bitmap
        '
        '------------------------------------
        Public Shared Function Adjust_BrightnessContrastGamma(ByVal b As Bitmap, _
                                                             ByVal nBrightness As Integer, _
                                                             ByVal nContrast As SByte, _
                                                             ByVal Gamma As Double) As Boolean
            ' The flags are set before the range checks but only read after them. A brightness of
            ' 0, a contrast of 0 or a gamma of exactly 1 skips that stage.
            Dim bBrightness As Boolean = (nBrightness <> 0)
            Dim bContrast As Boolean = (nContrast <> 0)
            Dim bGamma As Boolean = (Gamma <> 1)

            ' Out-of-range arguments return False before LockBits, so the bitmap is left
            ' untouched. A single bad value rejects all three adjustments.
            If (nBrightness < -255) OrElse (nBrightness > 255) Then
                Return False
            End If
            If (nContrast < -100) OrElse (nContrast > 100) Then
                Return False
            End If
            If (Gamma < 0.2) OrElse (Gamma > 5) Then
                Return False
            End If

            Dim bmData As BitmapData = b.LockBits(New Rectangle(0, 0, b.Width, b.Height), _
                                                  ImageLockMode.ReadWrite, _
                                                  PixelFormat.Format24bppRgb)
            Dim stride As Integer = bmData.Stride
            Dim Scan0 As System.IntPtr = bmData.Scan0

            Dim pixel As Integer = 0
            Dim pixelF As Double = 0

            ' 100 + nContrast is Integer arithmetic, so +100 cannot overflow SByte. Squaring gives
            ' 0 at -100, where every channel becomes 127, 1 at 0, and 4 at +100. Example: contrast
            ' 50 gives 1.5 squared = 2.25.
            Dim factor As Double = (100 + nContrast) / 100
            factor *= factor

            Dim gammaTable(255) As Byte

            Dim x, y As Integer

            ' The table is filled only when gamma is used, and it is read only under the same
            ' flag.
            If bGamma Then
                For i As Integer = 0 To 255
                    ' The table holds round(255 * (i / 255) ^ (1 / Gamma)). Example with Gamma 2:
                    ' i 64 gives about 127.75, plus 0.5 truncates to 128. 0 and 255 map to
                    ' themselves, and gamma above 1 brightens mid-tones.
                    gammaTable(i) = CByte(Math.Min(255, CInt(Fix(255 * Math.Pow(i / 255.0, 1 / Gamma) + 0.5))))
                Next
            End If

            ' The stages run in the order brightness, contrast, gamma on each pixel, and each
            ' stage reads the bytes the previous one wrote.
            For y = 0 To b.Height - 1
                For x = 0 To b.Width - 1
                    If bBrightness Then
                        ' The sum is clamped in Integer before CByte, because CByte throws on
                        ' values outside 0..255. Example: 240 + 30 = 270 is written as 255, and 20
                        ' - 50 is written as 0.
                        pixel = Marshal.ReadByte(Scan0, 0) + nBrightness
                        If pixel < 0 Then
                            pixel = 0
                        End If
                        If (pixel > 255) Then
                            pixel = 255
                        End If
                        Marshal.WriteByte(Scan0, 0, CByte(pixel))
                        'Do the same for green 
                        pixel = Marshal.ReadByte(Scan0, 1) + nBrightness
                        If pixel < 0 Then
                            pixel = 0
                        End If
                        If (pixel > 255) Then
                            pixel = 255
                        End If
                        Marshal.WriteByte(Scan0, 1, CByte(pixel))
                        'Do the same for red

                        pixel = Marshal.ReadByte(Scan0, 2) + nBrightness
                        If pixel < 0 Then
                            pixel = 0
                        End If
                        If (pixel > 255) Then
                            pixel = 255
                        End If
                        Marshal.WriteByte(Scan0, 2, CByte(pixel))

                    End If

                    If bContrast Then
                        ' Each value goes back to the byte offset it was read from. Offset 0 is
                        ' blue.
                        Dim nPixelB As Integer = Marshal.ReadByte(Scan0, 0)
                        Dim nPixelG As Integer = Marshal.ReadByte(Scan0, 1)
                        Dim nPixelR As Integer = Marshal.ReadByte(Scan0, 2)

                        ' The formula is ((v / 255 - 0.5) * factor + 0.5) * 255, clamped to 0..255
                        ' and then truncated. Example with factor 2.25: v 100 gives 65.6, written
                        ' as 65; v 200 gives 290.6, clamped to 255.
                        pixelF = nPixelR / 255.0
                        pixelF -= 0.5
                        pixelF *= factor
                        pixelF += 0.5
                        pixelF *= 255
                        If pixelF < 0 Then
                            pixelF = 0
                        End If
                        If pixelF > 255 Then
                            pixelF = 255
                        End If
                        Marshal.WriteByte(Scan0, 2, CByte(Fix(pixelF)))

                        pixelF = nPixelG / 255.0
                        pixelF -= 0.5
                        pixelF *= factor
                        pixelF += 0.5
                        pixelF *= 255
                        If pixelF < 0 Then
                            pixelF = 0
                        End If
                        If pixelF > 255 Then
                            pixelF = 255
                        End If
                        Marshal.WriteByte(Scan0, 1, CByte(Fix(pixelF)))

                        pixelF = nPixelB / 255.0
                        pixelF -= 0.5
                        pixelF *= factor
                        pixelF += 0.5
                        pixelF *= 255
                        If pixelF < 0 Then
                            pixelF = 0
                        End If
                        If pixelF > 255 Then
                            pixelF = 255
                        End If
                        Marshal.WriteByte(Scan0, 0, CByte(Fix(pixelF)))
                    End If

                    If bGamma Then

                        ' The lookup is indexed by the byte itself, so every value from 0 to 255
                        ' has an entry.
                        Marshal.WriteByte(Scan0, 2, gammaTable(Marshal.ReadByte(Scan0, 2)))
                        Marshal.WriteByte(Scan0, 1, gammaTable(Marshal.ReadByte(Scan0, 1)))
                        Marshal.WriteByte(Scan0, 0, gammaTable(Marshal.ReadByte(Scan0, 0)))

                    End If

                    Scan0 = Scan0 + 3

                Next
                ' This skips the row padding. Example: Width 101 with Stride 304 adds 1 byte.
                Scan0 = Scan0 + stride - b.Width * 3
            Next

            b.UnlockBits(bmData)

            Return True
        End Function

        '------------------------------------
        '
        ' Change the brightness of the image.
        '
        '------------------------------------
        Public Shared Function ImageBrightness(ByVal b As Bitmap, ByVal nBrightness As Integer) As Boolean
            If (nBrightness < -255) OrElse (nBrightness > 255) Then
                Return False
            End If

            Dim bmData As BitmapData = b.LockBits(New Rectangle(0, 0, b.Width, b.Height), _
                                                  ImageLockMode.ReadWrite, _
                                                  PixelFormat.Format24bppRgb)

            Dim stride As Integer = bmData.Stride
            Dim Scan0 As System.IntPtr = bmData.Scan0
            Dim nPixel As Integer = 0

            Dim rowCount = b.Height
            ' Each row is walked as Width * 3 independent bytes, so blue, green and red all get
            ' the same offset. The padding after them is skipped at the row end.
            Dim rowBytes = b.Width * 3

            For y = 0 To rowCount - 1
                For x = 0 To rowBytes - 1
                    nPixel = Marshal.ReadByte(Scan0, 0) + nBrightness
                    If nPixel < 0 Then
                        nPixel = 0
                    End If
                    If nPixel > 255 Then
                        nPixel = 255

                    End If
                    Marshal.WriteByte(Scan0, 0, CByte(nPixel))
                    Scan0 = Scan0 + 1
                Next
                Scan0 = Scan0 + stride - b.Width * 3
            Next

            b.UnlockBits(bmData)

            Return True
        End Function

        '------------------------------------
        'Change the contrast of this image
        '------------------------------------
        Public Shared Function ImageContrast(ByVal b As Bitmap, ByVal nContrast As SByte) As Boolean
            If (nContrast < -100) OrElse (nContrast > 100) Then
                Return False
            End If

            Dim pixel As Double = 0
            ' This uses the same factor and formula as the contrast stage of
            ' Adjust_BrightnessContrastGamma.
            Dim factor As Double = (100 + nContrast) / 100
            factor *= factor

            Dim bmData As BitmapData = b.LockBits(New Rectangle(0, 0, b.Width, b.Height), _
                                                  ImageLockMode.ReadWrite, _
                                                  PixelFormat.Format24bppRgb)

            Dim stride As Integer = bmData.Stride
            Dim Scan0 As System.IntPtr = bmData.Scan0


            Dim nOffset As Integer = stride - b.Width * 3

            For y = 0 To b.Height - 1

                For x = 0 To b.Width - 1

                    Dim nPixelB As Integer = Marshal.ReadByte(Scan0, 0)
                    Dim nPixelG As Integer = Marshal.ReadByte(Scan0, 1)
                    Dim nPixelR As Integer = Marshal.ReadByte(Scan0, 2)

                    pixel = nPixelR / 255.0
                    pixel -= 0.5
                    pixel *= factor
                    pixel += 0.5
                    pixel *= 255
                    If pixel < 0 Then
                        pixel = 0
                    End If
                    If pixel > 255 Then
                        pixel = 255
                    End If

                    Marshal.WriteByte(Scan0, 2, CByte(Fix(pixel)))

                    pixel = nPixelG / 255.0
                    pixel -= 0.5
                    pixel *= factor
                    pixel += 0.5
                    pixel *= 255
                    If pixel < 0 Then
                        pixel = 0
                    End If
                    If pixel > 255 Then
                        pixel = 255
                    End If
                    Marshal.WriteByte(Scan0, 1, CByte(Fix(pixel)))

                    pixel = nPixelB / 255.0
                    pixel -= 0.5
                    pixel *= factor
                    pixel += 0.5
                    pixel *= 255
                    If pixel < 0 Then
                        pixel = 0
                    End If
                    If pixel > 255 Then
                        pixel = 255
                    End If
                    Marshal.WriteByte(Scan0, 0, CByte(Fix(pixel)))
                    Scan0 = Scan0 + 3
                Next
                Scan0 = Scan0 + nOffset
            Next

            b.UnlockBits(bmData)


            Return True
        End Function

        '------------------------------------
        ' Adjust Gamma correction for the current bitmap
        ' Uses a lookup table for faster evaluation.
        ' Note use of +0.5 to round the float [0,1.0]-> Int [0,255] properly.
        '------------------------------------
        Public Shared Function ImageGamma(ByVal b As Bitmap, ByVal red As Double, ByVal green As Double, ByVal blue As Double) As Boolean
            ' Each channel has its own gamma, limited to 0.2..5, so 1 / gamma never divides by
            ' zero and stays at or below 5.
            If (red < 0.2) OrElse (red > 5) Then
                Return False
            End If
            If (green < 0.2) OrElse (green > 5) Then
                Return False
            End If
            If (blue < 0.2) OrElse (blue > 5) Then
                Return False
            End If

            Dim RedGamma(255) As Byte
            Dim GreenGamma(255) As Byte
            Dim BlueGamma(255) As Byte

            For i As Integer = 0 To 255
                RedGamma(i) = CByte(Math.Min(255, CInt(Fix(255 * Math.Pow(i / 255.0, 1 / red) + 0.5))))
                GreenGamma(i) = CByte(Math.Min(255, CInt(Fix(255 * Math.Pow(i / 255.0, 1 / green) + 0.5))))
                BlueGamma(i) = CByte(Math.Min(255, CInt(Fix(255 * Math.Pow(i / 255.0, 1 / blue) + 0.5))))

            Next

            Dim bmData As BitmapData = b.LockBits(New Rectangle(0, 0, b.Width, b.Height), _
                                                  ImageLockMode.ReadWrite, _
                                                  PixelFormat.Format24bppRgb)
            Dim stride As Integer = bmData.Stride
            Dim Scan0 As System.IntPtr = bmData.Scan0


            Dim nOffset As Integer = stride - b.Width * 3
            For y = 0 To b.Height - 1

                For x = 0 To b.Width - 1

                    ' The red table goes to offset 2 and the blue table to offset 0, matching the
                    ' blue, green, red byte order.
                    Marshal.WriteByte(Scan0, 2, RedGamma(Marshal.ReadByte(Scan0, 2)))
                    Marshal.WriteByte(Scan0, 1, GreenGamma(Marshal.ReadByte(Scan0, 1)))
                    Marshal.WriteByte(Scan0, 0, BlueGamma(Marshal.ReadByte(Scan0, 0)))

                    Scan0 = Scan0 + 3
                Next
                Scan0 = Scan0 + nOffset
            Next

            b.UnlockBits(bmData)

            Return True
        End Function

        '------------------------------------
        ' Adjust the colour balance of the current bitmap
        '------------------------------------
        Public Shared Function ImageColor(ByVal b As Bitmap, ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer) As Boolean
            If (red < -255) OrElse (red > 255) Then
                Return False
            End If
            If (green < -255) OrElse (green > 255) Then
                Return False
            End If
            If (blue < -255) OrElse (blue > 255) Then
                Return False
            End If

            Dim bmData As BitmapData = b.LockBits(New Rectangle(0, 0, b.Width, b.Height), _
                                                  ImageLockMode.ReadWrite, _
                                                  PixelFormat.Format24bppRgb)
            Dim stride As Integer = bmData.Stride
            Dim Scan0 As System.IntPtr = bmData.Scan0

            Dim nOffset As Integer = stride - b.Width * 3

            Dim nPixel As Integer

            For y = 0 To b.Height - 1

                For x = 0 To b.Width - 1

                    ' Max followed by Min clamps each channel to 0..255 before CByte. Example: red
                    ' +40 on 230 gives 270, written as 255; blue -60 on 20 gives 0.
                    nPixel = Marshal.ReadByte(Scan0, 2) + red
                    nPixel = Math.Max(nPixel, 0)
                    Marshal.WriteByte(Scan0, 2, CByte(Math.Min(255, nPixel)))

                    nPixel = Marshal.ReadByte(Scan0, 1) + green
                    nPixel = Math.Max(nPixel, 0)
                    Marshal.WriteByte(Scan0, 1, CByte(Math.Min(255, nPixel)))

                    nPixel = Marshal.ReadByte(Scan0, 0) + blue
                    nPixel = Math.Max(nPixel, 0)
                    Marshal.WriteByte(Scan0, 0, CByte(Math.Min(255, nPixel)))

                    Scan0 = Scan0 + 3
                Next
                Scan0 = Scan0 + nOffset
            Next

            b.UnlockBits(bmData)

            Return True
        End Function

        '------------------------------------
        ' Convert this image to grayscale.
        '------------------------------------
        Public Shared Function ImageGrayScale(ByVal b As Bitmap) As Boolean

            Dim bmData As BitmapData = b.LockBits(New Rectangle(0, 0, b.Width, b.Height), _
                                                  ImageLockMode.ReadWrite, _
                                                  PixelFormat.Format24bppRgb)
            Dim stride As Integer = bmData.Stride
            Dim Scan0 As System.IntPtr = bmData.Scan0


            Dim pb As Byte
            Dim nOffset As Integer = stride - b.Width * 3

            For y = 0 To b.Height - 1

                For x = 0 To b.Width - 1
                    ' All three bytes are read into locals before any write, so writing offset 0
                    ' first does not change the inputs of the other two writes. Offset 0 is blue.
                    pb = Marshal.ReadByte(Scan0, 0)
                    Dim pg As Byte = Marshal.ReadByte(Scan0, 1)
                    Dim pr As Byte = Marshal.ReadByte(Scan0, 2)
                    ' All three writes compute the same value, so the pixel ends with red = green
                    ' = blue.
                    Marshal.WriteByte(Scan0, 0, CByte(Fix(0.299 * pr + 0.587 * pg + 0.114 * pb)))
                    Marshal.WriteByte(Scan0, 1, CByte(Fix(0.299 * pr + 0.587 * pg + 0.114 * pb)))
                    Marshal.WriteByte(Scan0, 2, CByte(Fix(0.299 * pr + 0.587 * pg + 0.114 * pb)))
                    'y = 0.299r + 0.587g + 0.114b
                    Scan0 = Scan0 + 3
                Next
                Scan0 = Scan0 + nOffset
            Next

            b.UnlockBits(bmData)

            Return True
        End Function

#End Region

    End Class
End Namespace
