' Turns an image embedded as a manifest resource into an OLE IPictureDisp for COM hosts. The
' conversion goes through a private AxHost subclass, because GetIPictureDispFromPicture is a
' protected shared member that only a derived class can reach. The subclass is never created as an
' instance here.
Imports System.Reflection

Public Class GM_OutlookUi
    Private Class Ax
        Inherits System.Windows.Forms.AxHost

        Public Sub New()
            MyBase.New("59EE46BA-677D-4d20-BF10-8D8067CB8B33")
        End Sub


        Public Shared Function IPictureDisp(ByVal Image As System.Drawing.Image) As stdole.IPictureDisp
            Return CType(AxHost.GetIPictureDispFromPicture(Image), stdole.IPictureDisp)
        End Function
    End Class


    Public Shared Function AddPicture(ThisAssembly As Assembly, picName As String) As stdole.IPictureDisp
        ' GetManifestResourceStream returns Nothing for an unknown name, and Image.FromStream then
        ' throws. Both the image and the stream are disposed once the IPictureDisp has been made.
        Using stream As System.IO.Stream = ThisAssembly.GetManifestResourceStream(picName), image As System.Drawing.Image = System.Drawing.Image.FromStream(stream)
            Return Ax.IPictureDisp(image)
        End Using
    End Function
End Class
