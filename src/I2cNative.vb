' Declares open, close, read and write entry points of i2cfe.dll, which is resolved by a relative
' path against the current working directory.
Imports System.Runtime.InteropServices

Public Class I2cNative

    Const nomdll = ".\i2cfe.dll"

    ''' <summary>
    ''' Passing a buffer's first element ByRef gives the native code a pointer into the array, so
    ''' ReadLen must not exceed the buffer's size.
    ''' </summary>
    Declare Function read_dev_async Lib ".\i2cfe.dll" Alias "read_dev_async" (ByVal hRead As Integer, <[In](), Out()> ByRef pInBuffer As Byte, ByVal ReadLen As Integer, <[In](), Out()> ByRef nBytesRead As Integer, ByVal msec As Integer) As Integer

    ''' <summary>
    ''' Alias binds the .NET names write and close to the DLL's _async exports.
    ''' </summary>
    Declare Function write Lib ".\i2cfe.dll" Alias "write_dev_async" (ByVal hwrite As Integer, ByRef pOutBuffer As Byte, ByVal Writelen As Integer, <[In](), Out()> ByRef nBytesWrite As Integer, ByVal msec As Integer) As Integer

    Declare Function openIO Lib ".\i2cfe.dll" Alias "openIO_async" () As Integer

    Declare Function close Lib ".\i2cfe.dll" Alias "close_async" () As Integer
End Class
