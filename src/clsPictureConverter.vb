''' <summary>
''' Inherits AxHost only to reach its protected shared picture conversions; the private constructor
''' stops callers from creating instances.
''' </summary>
Friend Class clsPictureConverter
    Inherits AxHost
    Private Sub New()
        MyBase.New(String.Empty)
    End Sub
    Public Shared Function ImageToPictureDisp(ByVal image As Image) As stdole.IPictureDisp
        Return CType(AxHost.GetIPictureDispFromPicture(image), stdole.IPictureDisp)
    End Function
    Public Shared Function IconToPictureDisp(ByVal icon As Icon) As stdole.IPictureDisp
        ' An icon is converted through a bitmap copy of it.
        Return ImageToPictureDisp(icon.ToBitmap)
    End Function

    Public Shared Function PictureDispToImage(ByVal picture As stdole.IPictureDisp) As System.Drawing.Image
        Return AxHost.GetPictureFromIPicture(picture)
    End Function

End Class
