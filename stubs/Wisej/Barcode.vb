' Stand-in for the Wisej framework's Barcode extension (Wisej.Web.Ext.Barcode), which no package
' registry serves; ZXing.Net encodes and draws the code.
Imports ZXing

Namespace Web.Ext.Barcode

    ''' <summary>The barcode formats used, each named as ZXing's BarcodeFormat for it.</summary>
    Public Enum BarcodeType
        UPC_A
    End Enum

    ''' <summary>Draws the barcode for its Text and BarcodeType, fitted to its client area.</summary>
    Public Class Barcode
        Inherits Control

        Private _barcodeType As BarcodeType

        Public Property BarcodeType As BarcodeType
            Get
                Return _barcodeType
            End Get
            Set(value As BarcodeType)
                _barcodeType = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Draws the bars over BackColor, or ZXing's message where it refuses the Text.</summary>
        Protected Overrides Sub PaintContent(g As Graphics)
            Dim writer As New BarcodeWriter With {
                .Format = CType([Enum].Parse(GetType(BarcodeFormat), BarcodeType.ToString()), BarcodeFormat),
                .Options = New Common.EncodingOptions With {.Width = ClientSize.Width, .Height = ClientSize.Height},
                .Renderer = New Rendering.BitmapRenderer With {.Background = BackColor, .Foreground = ForeColor}
            }
            Try
                Using bars = writer.Write(Text)
                    g.DrawImage(bars, ClientRectangle)
                End Using
            Catch ex As Exception
                DrawText(g, ex.Message)
            End Try
        End Sub
    End Class

End Namespace
