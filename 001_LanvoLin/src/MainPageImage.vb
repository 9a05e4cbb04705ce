Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports LanvoLin.Core


Public Class MainPageImage


    Private _ImageFileName As String = Nothing

    Public Sub New()
        ' The stored name is read once, here. After that, only UploadImage updates the field on
        ' this instance.
        Me._ImageFileName = Settings.MainPageImageName
    End Sub

    Public ReadOnly Property ImageFileName() As String
        Get
            Return _ImageFileName
        End Get
    End Property


    Public ReadOnly Property Url(Optional ByVal relAdmin As Boolean = False) As String
        Get

            Return Core.FilePath.Images.GetImageProductPath(relAdmin) + ImageFileName

        End Get
    End Property


    Public ReadOnly Property Exist As Boolean
        Get
            ' Returns False both when no name is stored and when the named file is absent from the
            ' product image folder.
            If String.IsNullOrEmpty(_ImageFileName) OrElse Not System.IO.File.Exists(Core.FilePath.Images.GetImageProductPathAbsolut + ImageFileName) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property


    ''' <summary>
    ''' Rejects names that resolve outside the folder. GetFullPath normalizes "..\x.jpg" before the
    ''' prefix check. The added trailing separator stops a sibling folder such as "images2" from
    ''' matching "images". The length test rejects the folder itself.
    ''' </summary>
    Private Shared Function IsInImageFolder(ByVal name As String) As Boolean
        If String.IsNullOrEmpty(name) Then Return False
        Dim basePath As String = Core.FilePath.Images.GetImageProductPathAbsolut
        Dim baseFull As String = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(basePath), ".", basePath))
        If Not baseFull.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
            baseFull &= System.IO.Path.DirectorySeparatorChar
        End If
        Dim targetFull As String = System.IO.Path.GetFullPath(basePath + name)
        Return targetFull.Length > baseFull.Length AndAlso targetFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
    End Function


    Public Sub UploadImage(ByVal fs As System.IO.Stream, ByVal fileName As String)
        Try
            If Not IsInImageFolder(fileName) Then
                Throw New ArgumentException("Invalid file name.", "fileName")
            End If

            ' The whole stream goes into one buffer sized from fs.Length, so the stream must
            ' support Length.
            Dim byt As Byte() = New Byte(CInt(fs.Length - 1)) {}
            fs.Read(byt, 0, CInt(fs.Length))
            Using writer As New System.IO.FileStream(Core.FilePath.Images.GetImageProductPathAbsolut + fileName, System.IO.FileMode.Create)
                writer.Write(byt, 0, byt.Length)
                writer.Close()

            End Using

            ' The file is written first, then the setting is pointed at it, and only then is the
            ' old file removed. If the write throws, the setting still names the previous file.
            Settings.MainPageImageName = fileName

            ' ImageFileName still holds the previous name at this point. The case-insensitive
            ' comparison keeps a re-upload under the same name from deleting the file just
            ' written.
            If Not String.Equals(ImageFileName, fileName, StringComparison.OrdinalIgnoreCase) AndAlso IsInImageFolder(ImageFileName) AndAlso System.IO.File.Exists(Core.FilePath.Images.GetImageProductPathAbsolut + ImageFileName) Then

                System.IO.File.Delete(Core.FilePath.Images.GetImageProductPathAbsolut + ImageFileName)
            End If

            Me._ImageFileName = fileName
        Catch ex As Exception
            Core.Debug.LogError(ex, fileName)
            ' The error is logged and rethrown, so callers see upload failures. Delete, by
            ' contrast, logs and swallows them.
            Throw
        End Try
    End Sub


    Public Sub Delete()
        Try
            ' Only the setting is cleared. The field keeps the old name, which the file removal
            ' below relies on.
            Settings.MainPageImageName = String.Empty

            If IsInImageFolder(ImageFileName) AndAlso System.IO.File.Exists(Core.FilePath.Images.GetImageProductPathAbsolut + ImageFileName) Then
                System.IO.File.Delete(Core.FilePath.Images.GetImageProductPathAbsolut + ImageFileName)
            End If


        Catch ex As Exception
            Core.Debug.LogError(ex, True)
        End Try
    End Sub

End Class
