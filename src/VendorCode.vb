Imports System.Text

Public Class VendorCode
   Protected Const vendorCodeString = "YOUR_VENDOR_CODE"


   Public Shared ReadOnly Property Code() As Byte()
      Get
         Const vendorCode = vendorCodeString
         Dim vendorCodeBytes As Byte()
         ' Encoding.Default is the machine's ANSI code page, so the returned bytes can differ
         ' between system locales. Each read builds a new array.
         vendorCodeBytes = Encoding.Default.GetBytes(vendorCode)
         Return vendorCodeBytes
      End Get
   End Property
End Class
