Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' The icon cache file: each image of an image list with its key, as PNG bytes, followed by the
''' ImageKey of each row of the list.
''' </summary>
Public Class ImageSaveLoad
    Public Sub Save(ByVal strFilePath As String, ByVal imlImages As ImageList, ByVal lstList As ListView)
        Using bw As New BinaryWriter(File.Create(strFilePath))
            bw.Write(imlImages.Images.Count)
            For i As Integer = 0 To imlImages.Images.Count - 1
                Using ms As New MemoryStream
                    imlImages.Images(i).Save(ms, ImageFormat.Png)
                    bw.Write(imlImages.Images.Keys(i))
                    bw.Write(CInt(ms.Length))
                    bw.Write(ms.ToArray)
                End Using
            Next
            bw.Write(lstList.Items.Count)
            For Each appitem As ListViewItem In lstList.Items
                bw.Write(appitem.ImageKey)
            Next
        End Using
    End Sub
    ''' <summary>
    ''' Throws when the file cannot be read.
    ''' </summary>
    Public Sub Load(ByVal strFilePath As String, ByVal imlImages As ImageList, ByVal lstList As ListView)
        Using br As New BinaryReader(File.OpenRead(strFilePath))
            For i As Integer = 1 To br.ReadInt32
                Dim strKey As String = br.ReadString
                imlImages.Images.Add(strKey, Image.FromStream(New MemoryStream(br.ReadBytes(br.ReadInt32))))
            Next
            For i As Integer = 0 To br.ReadInt32 - 1
                lstList.Items(i).ImageKey = br.ReadString
            Next
        End Using
    End Sub
End Class
