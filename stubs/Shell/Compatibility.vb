' Stand-in for Microsoft.VisualBasic.Compatibility (the VB6 compatibility library, not on this
' machine): only IPictureDispToImage.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        ''' <summary>Turns a picture object into an Image, through the TypeConverter that the picture names.</summary>
        Public Function IPictureDispToImage(pict As Object) As System.Drawing.Image
            If pict Is Nothing Then Return Nothing
            If TypeOf pict Is System.Drawing.Image Then Return DirectCast(pict, System.Drawing.Image)
            Return DirectCast(System.ComponentModel.TypeDescriptor.GetConverter(pict).ConvertTo(pict, GetType(System.Drawing.Image)), System.Drawing.Image)
        End Function
    End Module
End Namespace
