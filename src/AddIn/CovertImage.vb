''' <summary>Turns an Image into the IPictureDisp that command-bar buttons take; the picture holds its own copy, so the caller may dispose the image.</summary>
Public Class CovertImage
    Private Class Picture
        Implements stdole.IPictureDisp
        Friend ReadOnly Image As System.Drawing.Image
        Friend Sub New(ByVal img As System.Drawing.Image)
            Image = img
        End Sub
        Public ReadOnly Property Handle As Integer Implements stdole.IPictureDisp.Handle
            Get
                Return 0
            End Get
        End Property
        Public Property hPal As Integer Implements stdole.IPictureDisp.hPal
        Public ReadOnly Property Type As Short Implements stdole.IPictureDisp.Type
            Get
                Return 1
            End Get
        End Property
        ' Width and Height are in HIMETRIC units (0.01 mm), as OLE pictures measure.
        Public ReadOnly Property Width As Integer Implements stdole.IPictureDisp.Width
            Get
                Return CInt(Image.Width * 2540 / Image.HorizontalResolution)
            End Get
        End Property
        Public ReadOnly Property Height As Integer Implements stdole.IPictureDisp.Height
            Get
                Return CInt(Image.Height * 2540 / Image.VerticalResolution)
            End Get
        End Property
        Public Sub Render(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal cxSrc As Integer, ByVal cySrc As Integer, ByVal prcWBounds As IntPtr) Implements stdole.IPictureDisp.Render
            Throw New NotSupportedException()
        End Sub
    End Class

    Public Shared Function Convert(ByVal img As System.Drawing.Image) As stdole.IPictureDisp
        Return New Picture(New System.Drawing.Bitmap(img))
    End Function

    ''' <summary>The Image behind a picture made by Convert.</summary>
    Public Shared Function ToImage(ByVal pic As stdole.IPictureDisp) As System.Drawing.Image
        Return CType(pic, Picture).Image
    End Function
End Class
