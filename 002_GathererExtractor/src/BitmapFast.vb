' Loads or creates an image, copies its pixels into a managed byte array and does all later pixel
' work on that array, not on a GDI+ bitmap. Getpixel and Setpixel find a pixel's four bytes by
' arithmetic on x, y and the stored width, and the brightness and contrast methods loop over every
' pixel through that pair. Save and Get_Bitmap copy the array back into a fresh 32bpp ARGB bitmap.
' The array, width and height are the only shared state, so edits must come after construction and
' before Save, Get_Bitmap or Dispose.
Imports System.Math
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging

Public Class BitmapFast
    'http://www.codeproject.com/Articles/10347/Accessing-RGB-Data-in-a-Bitmap
    Private b As Byte()
    Private i_Width As Integer
    Private i_Height As Integer
    Private i_tag As String = ""

    ''' <summary>
    ''' The path "new" creates a blank bitmap of the given size; any other value is opened as a
    ''' file, and then the size arguments are ignored and the size comes from the image.
    ''' </summary>
    Public Sub New(ByVal largeur As Integer, ByVal hauteur As Integer, ByVal file_path As String)
        Dim bmData As BitmapData
        Dim rectangle As Rectangle
        Dim img As Bitmap = Nothing
        If file_path = "new" Then
            'réation de l'image
            i_Width = largeur
            i_Height = hauteur
            img = New Bitmap(largeur, hauteur)
        Else
            'chargement de l'image
            Using file_reader As Stream = File.OpenRead(file_path)
                ' Image.FromStream needs its stream kept open for the image's life, so the pixels
                ' are copied into a separate Bitmap before both Using blocks close.
                Using file_image As Image = Image.FromStream(file_reader)
                    img = New Bitmap(file_image)
                End Using
                Me.i_Width = img.Width
                Me.i_Height = img.Height
            End Using
        End If

        'transfert des données dans le tableau de bytes
        rectangle = New Rectangle(0, 0, img.Width, img.Height)
        bmData = img.LockBits(rectangle, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        ' ReDim takes an upper bound, so the array gets one element more than the bytes copied: a
        ' 10x5 image with stride 40 gives 201 elements, of which 200 are filled.
        ReDim b((img.Height * bmData.Stride))
        Marshal.Copy(bmData.Scan0, Me.b, 0, (Me.b.Length - 1))
        img.UnlockBits(bmData)
        img.Dispose()
        img = Nothing
    End Sub
    Public Sub New(ByVal file_image As Image)
        Dim bmData As BitmapData
        Dim rectangle As Rectangle
        Dim img As Bitmap = Nothing
        ' CType throws InvalidCastException if the image is not a Bitmap, and the Dispose further
        ' down disposes the caller's image, so the caller must not use it after this constructor.
        img = CType(file_image, Bitmap)
        Me.i_Width = img.Width
        Me.i_Height = img.Height

        'transfert des données dans le tableau de bytes
        rectangle = New Rectangle(0, 0, img.Width, img.Height)
        bmData = img.LockBits(rectangle, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        ReDim b((img.Height * bmData.Stride))
        Marshal.Copy(bmData.Scan0, Me.b, 0, (Me.b.Length - 1))
        img.UnlockBits(bmData)
        img.Dispose()
        img = Nothing
    End Sub

    ''' <summary>
    ''' Byte 0 is read as blue, 1 as green, 2 as red and 3 as alpha. Setpixel writes the same order,
    ''' so the pair round-trips. Offset example: x=2, y=1, width 10 gives 2*4+1*40 = 48. Coordinates
    ''' are not checked.
    ''' </summary>
    Public Function Getpixel(ByVal x As Integer, ByVal y As Integer) As Color
        Dim red, green, blue, alpha As Byte
        blue = b(x * 4 + y * (Me.i_Width * 4))
        green = b((x * 4) + 1 + y * (Me.i_Width * 4))
        red = b((x * 4) + 2 + y * (Me.i_Width * 4))
        alpha = b((x * 4) + 3 + y * (Me.i_Width * 4))
        Return Color.FromArgb(alpha, red, green, blue)
    End Function

    Public Sub Setpixel(ByVal x As Integer, ByVal y As Integer, ByVal color As Color)
        Dim red, green, blue, alpha As Byte
        blue = color.B
        green = color.G
        red = color.R
        alpha = color.A
        b(x * 4 + y * (Me.i_Width * 4)) = blue
        b((x * 4) + 1 + y * (Me.i_Width * 4)) = green
        b((x * 4) + 2 + y * (Me.i_Width * 4)) = red
        b((x * 4) + 3 + y * (Me.i_Width * 4)) = alpha
    End Sub
    Public Sub SetpixelAlpha40(ByVal x As Integer, ByVal y As Integer, ByVal color As Color)
        Dim red, green, blue, alpha As Byte
        blue = color.B
        green = color.G
        red = color.R
        ' Only alpha is scaled and the colour channels pass through unchanged; CType rounds, so
        ' alpha 255 becomes 102 here and 191 in SetpixelAlpha75.
        alpha = CType(color.A * 0.4, Byte)
        b(x * 4 + y * (Me.i_Width * 4)) = blue
        b((x * 4) + 1 + y * (Me.i_Width * 4)) = green
        b((x * 4) + 2 + y * (Me.i_Width * 4)) = red
        b((x * 4) + 3 + y * (Me.i_Width * 4)) = alpha
    End Sub
    Public Sub SetpixelAlpha75(ByVal x As Integer, ByVal y As Integer, ByVal color As Color)
        Dim red, green, blue, alpha As Byte
        blue = color.B
        green = color.G
        red = color.R
        alpha = CType(color.A * 0.75, Byte)
        b(x * 4 + y * (Me.i_Width * 4)) = blue
        b((x * 4) + 1 + y * (Me.i_Width * 4)) = green
        b((x * 4) + 2 + y * (Me.i_Width * 4)) = red
        b((x * 4) + 3 + y * (Me.i_Width * 4)) = alpha
    End Sub

    ''' <summary>
    ''' The same offset is added to red, green and blue and each result is clamped to 0..255 while
    ''' alpha is kept: red 250 with +10 gives 255, and with -300 gives 0.
    ''' </summary>
    Public Sub ModifierBrightness(ByVal diff_brightness As Integer)
        Dim pxl As Color
        Dim x, y As Integer
        Dim R, V, Bleu As Integer
        For x = 0 To Me.i_Width - 1
            For y = 0 To Me.i_Height - 1
                pxl = Getpixel(x, y)
                R = Min(255, Max(0, pxl.R + diff_brightness))
                V = Min(255, Max(0, pxl.G + diff_brightness))
                Bleu = Min(255, Max(0, pxl.B + diff_brightness))
                pxl = Color.FromArgb(pxl.A, R, V, Bleu)
                Setpixel(x, y, pxl)
            Next
        Next
    End Sub
    Public Sub ModifierContrast(ByVal diff_contrast As Integer)
        Dim pxl As Color
        Dim x, y As Integer
        Dim R, V, Bleu As Integer

        Dim lum As Double = 0.00392156862745098
        ' A diff of 0 gives exp(0) = 1 and a factor of about 0.99948, leaving pixels almost
        ' unchanged; a diff of 75 gives about 2.7177, which stretches values away from 127.5;
        ' negative diffs give factors below 1, which pull values toward it.
        Dim contrast As Double = lum + (Math.Exp((diff_contrast) / 75.0R) - 0.0044444444444444444R)

        For x = 0 To Me.i_Width - 1
            For y = 0 To Me.i_Height - 1
                pxl = Getpixel(x, y)
                ' With a factor of 2.7177, red 200 gives 72.5*2.7177 = 197.03, Int makes it 197,
                ' and adding 127.5 gives 324.5, which is clamped to 255; red 50 gives Int(-210.6)
                ' = -211 and then -83.5, which is clamped to 0. Results that are not clamped end
                ' in .5 and are rounded when stored in the Integer.
                R = System.Math.Min(255.0R, System.Math.Max(0, 127.5 + Int(contrast * (pxl.R - 127.5))))
                V = System.Math.Min(255.0R, System.Math.Max(0, 127.5 + Int(contrast * (pxl.G - 127.5))))
                Bleu = System.Math.Min(255.0R, System.Math.Max(0, 127.5 + Int(contrast * (pxl.B - 127.5))))
                pxl = Color.FromArgb(pxl.A, R, V, Bleu)
                Setpixel(x, y, pxl)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The new bitmap's buffer holds Height*Stride bytes, which is b.Length-1, so the copy fills it
    ''' exactly; the Finally disposes the bitmap even when Save throws.
    ''' </summary>
    Public Sub Save(ByVal filename As String, ByVal Format As ImageFormat)
        Dim bmData As BitmapData
        Dim rectangle As Rectangle
        Dim img As Bitmap = Nothing
        img = New Bitmap(i_Width, i_Height, PixelFormat.Format32bppArgb)
        rectangle = New Rectangle(0, 0, img.Width, img.Height)
        bmData = img.LockBits(rectangle, ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
        Marshal.Copy(Me.b, 0, bmData.Scan0, Me.b.Length - 1)
        img.UnlockBits(bmData)
        Try
            img.Save(filename, Format)
        Finally
            img.Dispose()
        End Try
        img = Nothing
    End Sub


    ''' <summary>
    ''' Each call returns a new, separate bitmap that the caller owns and must dispose; pixel edits
    ''' made afterwards do not reach it.
    ''' </summary>
    Public Function Get_Bitmap() As Bitmap
        Dim bmData As BitmapData
        Dim rectangle As Rectangle
        Dim img As New Bitmap(i_Width, i_Height, PixelFormat.Format32bppArgb)
        rectangle = New Rectangle(0, 0, img.Width, img.Height)
        bmData = img.LockBits(rectangle, ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
        Marshal.Copy(Me.b, 0, bmData.Scan0, Me.b.Length - 1)
        img.UnlockBits(bmData)
        Return img
    End Function

    ''' <summary>
    ''' Free text, starting empty, that nothing in this class reads.
    ''' </summary>
    Public Property tag As String
        Get
            Return i_tag
        End Get
        Set(value As String)
            i_tag = value
        End Set
    End Property

    Public ReadOnly Property Width() As Integer
        Get
            Return i_Width
        End Get
    End Property
    Public ReadOnly Property Height() As Integer
        Get
            Return i_Height
        End Get
    End Property

    Public Disposed As Boolean
    ''' <summary>
    ''' Only drops the array, since the class does not implement IDisposable, and a second call does
    ''' nothing; afterwards pixel access, Save and Get_Bitmap all throw NullReferenceException on
    ''' the missing array.
    ''' </summary>
    Public Sub Dispose()
        If Disposed Then Exit Sub
        Me.b = Nothing
        Disposed = True
    End Sub
End Class
