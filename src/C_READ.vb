''' <summary>
''' Pairs a byte array with an integer count; both stay unset until assigned.
''' </summary>
Public Class C_Read

    Public Length As Integer
    Public Data As Byte()

End Class
