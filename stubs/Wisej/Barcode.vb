' Stand-in for the Wisej framework's Barcode extension (Wisej.Web.Ext.Barcode), which no package
' registry serves.

Namespace Web.Ext.Barcode

    Public Enum BarcodeType
        UPC_A
    End Enum

    Public Class Barcode
        Inherits Control

        Public Property BarcodeType As BarcodeType
    End Class

End Namespace
