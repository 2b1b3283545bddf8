''' <summary>
''' The Windows calls the add-in makes from user32.dll.
''' </summary>
Public Class User32
    Public Declare Function GetDesktopWindow Lib "user32.dll" () As Integer
End Class
