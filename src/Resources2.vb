' Missing art: the logo is a blank placeholder bitmap.
Module Resources2
    Function GetLogoBitmap() As Bitmap
        Return New Bitmap(80, 80)
    End Function
End Module
