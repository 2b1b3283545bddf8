Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' Captures the screen area of the window whose handle it is given (the whole primary screen for
''' a window that is not one of this process's forms, such as the desktop) and keeps the image, in
''' the given format, as base64.
''' </summary>
Public Class ScreenCapture
    Public base64 As String

    Public Sub New(ByVal format As ImageFormat, ByVal handle As Integer)
        Dim area As Rectangle = Screen.PrimaryScreen.Bounds
        Dim window As Control = Control.FromHandle(New IntPtr(handle))
        If window IsNot Nothing Then area = window.RectangleToScreen(window.ClientRectangle)

        Using bmp As New Bitmap(area.Width, area.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.CopyFromScreen(area.Location, Point.Empty, area.Size)
            End Using
            Using ms As New MemoryStream()
                bmp.Save(ms, format)
                base64 = Convert.ToBase64String(ms.ToArray())
            End Using
        End Using
    End Sub
End Class
