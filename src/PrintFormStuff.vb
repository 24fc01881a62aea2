''' <summary>
''' Captures forms as bitmaps for Copy Window, Copy All and printing.
''' </summary>
Public Module PrintFormStuff

    ''' <summary>
    ''' A picture of the form as it stands on the screen, with the MDI children inside it. With
    ''' IncludeBorder the title bar and frame are taken too, else only the client area.
    ''' </summary>
    Public Function GetFormImage(ByVal frm As Form, ByVal IncludeBorder As Boolean) As Bitmap
        Dim Area As Rectangle = frm.RectangleToScreen(frm.ClientRectangle)
        If IncludeBorder Then
            Area = If(frm.Parent Is Nothing, frm.Bounds, frm.Parent.RectangleToScreen(frm.Bounds))
        End If
        Dim Image As New Bitmap(Math.Max(Area.Width, 1), Math.Max(Area.Height, 1))
        frm.Activate()
        frm.Refresh()
        Using g As Graphics = Graphics.FromImage(Image)
            g.CopyFromScreen(Area.Location, Point.Empty, Image.Size)
        End Using
        Return Image
    End Function

    ''' <summary>
    ''' Prints the form's picture through MainForm's print document.
    ''' </summary>
    Public Sub PrintForm(ByVal frm As Form, ByVal IncludeBorder As Boolean)
        MainForm.PrintBitmap(GetFormImage(frm, IncludeBorder))
    End Sub

End Module
