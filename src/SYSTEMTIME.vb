''' <summary>
''' kernel32's SYSTEMTIME: eight 16-bit fields in this order. As a class with sequential layout it
''' is passed to SetLocalTime by pointer.
''' </summary>
<System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
Public Class SYSTEMTIME
    Public Year As UShort
    Public Month As UShort
    Public DayOfWeek As UShort
    Public Day As UShort
    Public Hour As UShort
    Public Minute As UShort
    Public Second As UShort
    Public Milliseconds As UShort
End Class
