Imports System.IO
Imports LanvoLin.Core


Public Class LogoImageHandler

    Public Shared Sub LoadLogo(ByVal fs As Stream, ByVal fileName As String)

        Dim b(fs.Length - 1) As Byte
        fs.Read(b, 0, fs.Length)

        ' Only the bare name is kept, so any directory part of the client's name is dropped.
        fileName = Path.GetFileName(fileName)

        Dim fi As New FileInfo(FilePath.Images.GetImageProductPathAbsolut() & fileName)
        If fi.Exists Then
            Dim s As String
            Dim dot As Integer = fileName.LastIndexOf("."c)
            If dot < 0 Then dot = fileName.Length
            ' On a clash, the unpadded hour, minute and second go before the last dot (or at the end
            ' when there is none), so logo.png
            ' at 9:05:07 becomes logo957.png.
            s = fileName.Insert(dot, DateTime.Now.Hour.ToString & DateTime.Now.Minute.ToString & DateTime.Now.Second.ToString)
            fileName = s
        End If

        Using fs_1 As New FileStream(FilePath.Images.GetImageProductPathAbsolut() & fileName, FileMode.Create)
            fs_1.Write(b, 0, b.Length)
            fs_1.Close()
        End Using

        LanvoLin.Settings.LogoImageName = fileName
    End Sub


    Public Shared Sub DeleteLogo()
        Dim ImageName As String = LanvoLin.Settings.LogoImageName


        If File.Exists(FilePath.Images.GetImageProductPathAbsolut() & ImageName) Then
            File.Delete(FilePath.Images.GetImageProductPathAbsolut() & ImageName)
        End If

        LanvoLin.Settings.LogoImageName = ""

    End Sub
End Class
