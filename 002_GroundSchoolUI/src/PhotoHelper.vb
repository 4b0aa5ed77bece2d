''' <summary>
''' Resizes images, writes stored image bytes to JPEG files in the configured image folder, and
''' fills in the image placeholders in a question's explanation. RefreshExlaination looks up each
''' referenced image ID in the current test's image list with GetImageFromList. It saves the image
''' with saveImage and puts a file URL to the saved copy into the text. Both ScaleImage overloads
''' draw onto a new bitmap that the caller receives, and they log and rethrow any failure.
''' </summary>
Public Class PhotoHelper

    Public Shared Function ScaleImage(ByRef img As Image, ByVal percent As Integer) As Image
        Dim gr As Graphics = Nothing

        ' VB's / is floating division, so 50 gives 0.5 and 640x480 becomes 320x240; CInt rounds
        ' fractional sizes, with halves going to the even value.
        Dim fctr As Double = percent / 100
        Try
            Dim newWidth As Integer
            Dim newHeight As Integer
            Dim origWidth As Integer = img.Width
            Dim origHeight As Integer = img.Height

            newWidth = CInt(origWidth * fctr)
            newHeight = CInt(origHeight * fctr)

            Dim imgPhoto As Bitmap
            ' A percent that gives a zero width or height makes this constructor throw, which is
            ' logged and rethrown; the caller owns the returned bitmap.
            imgPhoto = New Bitmap(newWidth, newHeight)
            gr = Graphics.FromImage(imgPhoto)
            gr.DrawImage(img, New Rectangle(0, 0, newWidth, newHeight), New Rectangle(0, 0, origWidth, origHeight), GraphicsUnit.Pixel)

            Return imgPhoto
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Throw ex
        Finally
            If gr IsNot Nothing Then gr.Dispose()
        End Try
    End Function

    Public Shared Function ScaleImage(ByVal img As Image, ByVal width As Integer, ByVal height As Integer) As Image
        Dim gr As Graphics = Nothing

        Try
            Dim origWidth As Integer = img.Width
            Dim origHeight As Integer = img.Height

            ' Stretches to exactly width by height without keeping the aspect ratio, so 640x480
            ' drawn into 100x100 is distorted.
            Dim imgPhoto As Bitmap = New Bitmap(width, height)
            gr = Graphics.FromImage(imgPhoto)
            gr.DrawImage(img, New Rectangle(0, 0, width, height), New Rectangle(0, 0, origWidth, origHeight), GraphicsUnit.Pixel)

            Return imgPhoto
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Throw ex
        Finally
            If gr IsNot Nothing Then gr.Dispose() : gr = Nothing
        End Try
    End Function


    Public Shared Function saveImage(ByVal img As CommonData.Image)
        Dim filename As String
        filename = Config.ImageFolder & "\" & img.ImageID.ToString & ".jpg"
        ' An existing file is left untouched and its path is still returned, so each image ID is
        ' written to disk only once.
        If Not IO.File.Exists(filename) Then
            Using fs As IO.Stream = IO.File.OpenWrite(filename)
                fs.Write(img.BinImage, 0, img.BinImage.Length)
                fs.Close()
            End Using
        End If

        Return filename
    End Function
    Public Shared Function RefreshExlaination(ByVal q As CommonData.Question, ByVal showHTMLImage As Boolean, ByVal imgList As List(Of CommonData.Image)) As String
        Dim ret As String = q.Explaination
        imgList.Clear()
        If q.ExplainImgs IsNot Nothing AndAlso q.ExplainImgs.Count > 0 Then
            For Each img As Integer In q.ExplainImgs
                Dim image As CommonData.Image = GetImageFromList(img)
                If image IsNot Nothing Then
                    imgList.Add(image)
                    Dim imgHTML As String = String.Format("<img src=""file://{0}""/>", saveImage(image))
                    ' Zeroes the bytes in place on the shared Image object from the test's image
                    ' list, after writing, so later calls for this image rely on the file already
                    ' existing.
                    If image.BinImage IsNot Nothing Then Array.Clear(image.BinImage, 0, image.BinImage.Length)
                    If showHTMLImage Then
                        ' For ImageID 42 the text {{Image42}} becomes an img tag for
                        ' ImageFolder\42.jpg; placeholders whose ID is not in the list stay
                        ' unchanged.
                        ret = ret.Replace("{{Image" & image.ImageID.ToString & "}}", imgHTML)
                    Else
                        ret = ret.Replace("{{Image" & image.ImageID.ToString & "}}", String.Empty)
                    End If
                End If
            Next
        End If
        Return ret
    End Function
    Public Shared Function GetImageFromList(ByVal imgID As Integer) As CommonData.Image
        For Each img As CommonData.Image In StateManager.TestState.ImageList
            If img.ImageID = imgID Then
                Return img
            End If
        Next
        Return Nothing
    End Function

    Public Shared Function loadImageFromFile(ByVal filename As String) As Bitmap

        Cursor.Current = Cursors.WaitCursor

        Dim ret As Bitmap
        Dim numOfTries As Integer = 3
        While numOfTries > 0
            Try
                ' The first attempt leaves memory alone; each retry first raises
                ' SystemProgramMemory by 1000.
                If numOfTries < 3 Then
                    debugLog.Add2Log("Getting more memory, asking for 1MB", "Figure")
                    OpenNETCF.WindowsCE.MemoryManagement.SystemProgramMemory = OpenNETCF.WindowsCE.MemoryManagement.SystemProgramMemory + 1000
                End If
                debugLog.Add2Log("Loading " & filename, "Figure")
                ret = New Bitmap(filename.Replace("\", IO.Path.DirectorySeparatorChar))
            Catch ex As Exception
                numOfTries -= 1
                debugLog.Add2Log("Load failed, tries left:" & numOfTries.ToString, "Figure")
                Continue While
            End Try
            Exit While

        End While
        Cursor.Current = Cursors.Default

        ' Reaches zero only after three failed loads; a successful attempt leaves the count
        ' between 1 and 3.
        If numOfTries = 0 Then Return Nothing
        Return ret
    End Function

End Class
