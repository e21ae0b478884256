' Stands in for the host program's image document: a plain two-dimensional FITS image (BITPIX 16
' with BZERO and BSCALE, or -32), with the selection rectangle that the user drags on it.

Public Class Document
    ''' <summary>
    ''' The pixel values, indexed (x, y), with BZERO and BSCALE applied.
    ''' </summary>
    Public Pixels(,) As Double
    ''' <summary>
    ''' EXPTIME from the header, in seconds.
    ''' </summary>
    Public ExposureTime As Double
    ''' <summary>
    ''' The selected area in image pixels; Rectangle.Empty while nothing is selected.
    ''' </summary>
    Public Selection As Rectangle

    Public Sub New(ByVal Path As String)
        Using Stream As IO.FileStream = IO.File.OpenRead(Path)
            Dim Reader As New IO.BinaryReader(Stream)
            Dim Header As New Dictionary(Of String, Double)
            ' The header is a run of 80-character cards that ends with END, padded to 2880 bytes.
            Do
                Dim Card As String = Text.Encoding.ASCII.GetString(Reader.ReadBytes(80))
                If Card.Substring(0, 8).Trim = "END" Then Exit Do
                Dim Number As Double
                If Card.Substring(8, 2) = "= " AndAlso Double.TryParse(Card.Substring(10).Split("/"c)(0), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Number) Then
                    Header(Card.Substring(0, 8).Trim) = Number
                End If
            Loop
            Stream.Position = ((Stream.Position + 2879) \ 2880) * 2880

            Dim Keyword = Function(Name As String, Missing As Double) If(Header.ContainsKey(Name), Header(Name), Missing)
            Dim BitPix As Integer = Header("BITPIX")
            If BitPix <> 16 AndAlso BitPix <> -32 Then Throw New NotSupportedException("BITPIX " & BitPix & " is not supported")
            Dim Zero As Double = Keyword("BZERO", 0), Scale As Double = Keyword("BSCALE", 1)
            ExposureTime = Keyword("EXPTIME", 0)
            ReDim Pixels(CInt(Header("NAXIS1")) - 1, CInt(Header("NAXIS2")) - 1)
            For Y As Integer = 0 To Pixels.GetLength(1) - 1
                For X As Integer = 0 To Pixels.GetLength(0) - 1
                    ' FITS stores its numbers big-endian.
                    Dim Bytes() As Byte = Reader.ReadBytes(Math.Abs(BitPix) \ 8)
                    Array.Reverse(Bytes)
                    Pixels(X, Y) = Zero + Scale * If(BitPix = 16, BitConverter.ToInt16(Bytes, 0), BitConverter.ToSingle(Bytes, 0))
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The average pixel value over Area, which lies inside the image.
    ''' </summary>
    Public Function CalcAverage(ByVal Area As Rectangle) As Double
        Dim Sum As Double = 0
        For Y As Integer = Area.Top To Area.Bottom - 1
            For X As Integer = Area.Left To Area.Right - 1
                Sum += Pixels(X, Y)
            Next
        Next
        Return Sum / (Area.Width * Area.Height)
    End Function
End Class
