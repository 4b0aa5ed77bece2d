' Shows one figure at a time from a list of image records, picked by name in a combo box, loading
' each from a JPEG named by its image ID and scaling it by a zoom percentage. Choosing a figure,
' the 100 percent, zoom in, zoom out and Fit buttons all set the ResizePercent property, which
' calls LoadImage to rescale the cached full-size image into the picture box. Dragging over a
' transparent overlay label scrolls the panel that holds the picture. A timer repaints the overlay
' once the drag ends and the scroll position has changed. The deactivate handler frees the images
' and empties the figure list.
Imports GroundSchool.BizDataLayer
Imports GroundSchool.CommonData

Public Class FigureForm
    ''' <summary>
    ''' Current zoom in percent of the full-size image; it changes only after LoadImage returns
    ''' without error.
    ''' </summary>
    Dim percent As Integer
    Dim figures As List(Of Image)
    Dim startPos As Point
    ''' <summary>
    ''' Full-size image of the selected figure, cached so zoom changes rescale it without reading
    ''' the file again; Nothing means the next LoadImage reads the file.
    ''' </summary>
    Dim orgImg As Drawing.Image
    Dim orgIndex As Integer
    ''' <summary>
    ''' When True, the setter reloads even if the new percent equals the current one, as happens
    ''' when a new figure is chosen while the zoom is already 100.
    ''' </summary>
    Dim undefPercent As Boolean
    ''' <summary>
    ''' Pointer position at the previous move event, in overlay coordinates; each move scrolls by
    ''' the distance from it.
    ''' </summary>
    Dim oldPosition As Point
    Dim newPosition As Point
    ''' <summary>
    ''' Scroll position seen at the last timer tick.
    ''' </summary>
    Dim prevTimedPos As Point
    ''' <summary>
    ''' Set by MouseDown so that the first move only records the pointer position and scrolls by
    ''' zero.
    ''' </summary>
    Dim startedMove As Boolean
    Dim moveCount As Integer

    Public Sub New(ByVal figures As List(Of Image))
        InitializeComponent()
        ' The caller's list is kept by reference, so the deactivate handler's Clear empties it for
        ' the caller too.
        Me.figures = figures
        InitImage()
    End Sub

    Private Property ResizePercent() As Integer
        Get
            Return percent
        End Get
        Set(ByVal value As Integer)
            ' Zero or less and exactly 200 are rejected, so the 10-step buttons stop at 10 and 190
            ' when starting from 100, and above 0 from the percent Fit sets.
            If value <= 0 Or value = 200 Then Return
            ' percent and undefPercent are updated only after LoadImage returns, so a failed load
            ' keeps the previous zoom and a retry at the same value loads again.
            If percent <> value Or undefPercent Then
                Try
                    LoadImage(value)
                    percent = value
                    undefPercent = False
                Catch ex As OutOfMemoryException
                    debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
                    MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
                Catch ex As Exception
                    debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
                    MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
                End Try
            End If
        End Set
    End Property

    Private Sub LoadImage(ByVal percent As Integer)
        Try
            ' With no selection this returns without error, so the setter still records the new
            ' percent.
            If cmbFig.SelectedIndex < 0 Then Return
            Dim i As Integer = cmbFig.SelectedIndex

            Dim item As Image = figures(i)

            ' The file is read only when the cache has been cleared, by a new selection or at
            ' start.
            If orgImg Is Nothing Then
                orgImg = PhotoHelper.loadImageFromFile(Config.ImageFolder & "\" & item.ImageID.ToString() & ".jpg")
            End If

            ' A Nothing result from the loader is treated as lack of memory, so the setter shows
            ' the memory message.
            If orgImg Is Nothing Then
                Throw New OutOfMemoryException("Sorry you don't have enough memory to load image.")
            End If

            ' The previous scaled image is disposed before the next is made, so the two are not
            ' held at once.
            If picFig.Image IsNot Nothing Then
                picFig.Image.Dispose()
                picFig.Image = Nothing
            End If

            Dim height, width As Integer
            ' For example an 800 by 600 image at 90 percent scales to 720 by 540; CInt rounds to
            ' the nearest whole pixel.
            width = CInt(orgImg.Width * (percent / 100))
            height = CInt(orgImg.Height * (percent / 100))
            picFig.Image = PhotoHelper.ScaleImage(orgImg, width, height)
            ' Sizing the picture box to the image lets the panel scroll over the parts that do not
            ' fit.
            picFig.Size = picFig.Image.Size

        Catch exc As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(exc), "Exception")
            Throw exc
        Finally
            ' Runs after every load, whether it succeeds or fails, to reclaim the large bitmaps.
            GC.Collect()
        End Try
    End Sub

    Private Sub cmbFig_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFig.SelectedIndexChanged
        Try
            If cmbFig.SelectedIndex >= 0 Then
                ' Disposing the cached original makes LoadImage read the newly chosen figure's
                ' file.
                If orgImg IsNot Nothing Then
                    orgImg.Dispose()
                    orgImg = Nothing
                End If
                undefPercent = True
                ResizePercent = 100
            End If

        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch exc As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(exc), "Exception")
            Throw exc
        End Try
        ' The overlay is repainted after the change so it is drawn over the new image.
        TransparentLabel1.Refresh()
    End Sub

    Private Sub cmdFig100_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b3_zoom100.Click
        Try
            ResizePercent = 100
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch exc As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(exc), "Exception")
            Throw exc
        End Try
        TransparentLabel1.Refresh()
    End Sub

    Private Sub cmdFigDownSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b3_zoomOut.Click
        Try
            ResizePercent = ResizePercent - 10
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch exc As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(exc), "Exception")
            Throw exc
        End Try
        TransparentLabel1.Refresh()
    End Sub

    Private Sub cmdFigUpSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b3_zoomIn.Click
        Try
            ResizePercent = ResizePercent + 10
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch exc As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(exc), "Exception")
            Throw exc
        End Try
        TransparentLabel1.Refresh()
    End Sub

    Private Sub InitImage()
        For Each fig As Image In figures
            cmbFig.Items.Add(fig.ImageName)
        Next
        If cmbFig.Items.Count > 0 Then
            ' Selecting the first entry raises SelectedIndexChanged, which loads that figure at
            ' 100 percent while the form is being built.
            cmbFig.SelectedIndex = 0
        End If

        orgIndex = cmbFig.SelectedIndex
    End Sub

    Private Sub cmdFit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b3_zoomFit.Click
        Try
            ' Nothing to fit until a figure has been loaded.
            If orgImg Is Nothing Then Return
            Dim minValue As Integer = CInt(CommonFunctions.Min(panFig.Width, panFig.Height))
            Dim maxValue As Integer = CInt(CommonFunctions.Max(orgImg.Width, orgImg.Height))
            ' Scales the longer image side to the shorter panel side. A 240 by 320 panel and an
            ' 800 by 600 image give 240 / 8 = 30, so the image shows at 240 by 180 and fits both
            ' ways.
            Dim percent As Integer = Convert.ToInt32(minValue / (maxValue / 100))
            ResizePercent = percent
            TransparentLabel1.Refresh()
            Return
        Catch ex As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch exc As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(exc), "Exception")
            Throw exc
        Finally
            GC.Collect()
        End Try
        TransparentLabel1.Refresh()
    End Sub

    Private Sub FigureForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs)
        If orgImg IsNot Nothing Then
            orgImg.Dispose()
        End If
        orgImg = Nothing

        ' Zeroes each record's byte data before dropping it; after this loop figures is Nothing,
        ' so no figure can be loaded on this form again.
        For Each fig As Image In Me.figures
            If Not fig.BinImage Is Nothing Then
                Array.Clear(fig.BinImage, 0, fig.BinImage.Length)
            End If
            fig.BinImage = Nothing
        Next
        figures.Clear()
        figures = Nothing

        If Not picFig.Image Is Nothing Then
            picFig.Image.Dispose()
            picFig.Image = Nothing
        End If
    End Sub

    Private Sub TransparentLabel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TransparentLabel1.MouseMove
        If startedMove Then
            oldPosition.X = e.X
            oldPosition.Y = e.Y
            startedMove = False
        End If
        newPosition = panFig.AutoScrollPosition
        ' AutoScrollPosition reads back as negative offsets but is set with positive ones, so the
        ' read value is negated before the pointer's movement is subtracted, and the content
        ' follows the pointer. Reading (-50, 0) with the pointer moved 10 to the right sets (40,
        ' 0).
        newPosition.X = -newPosition.X - (e.X - oldPosition.X)
        newPosition.Y = -newPosition.Y - (e.Y - oldPosition.Y)
        oldPosition.X = e.X
        oldPosition.Y = e.Y
        panFig.AutoScrollPosition = New Point(newPosition.X, newPosition.Y)

        moveCount += 1
    End Sub

    Private Sub TransparentLabel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TransparentLabel1.MouseDown
        startedMove = True
        moveCount = 0
        ' A move does not repaint the overlay: under Mono each repaint sends it another move. The
        ' timer is off while dragging; MouseUp turns it back on, and it repaints the overlay once the
        ' scroll position has changed.
        Timer1.Enabled = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Repaints only when the scroll position has changed since the last tick, so idle ticks
        ' cause no repaint.
        If Not prevTimedPos = panFig.AutoScrollPosition Then
            TransparentLabel1.Refresh()
            prevTimedPos = panFig.AutoScrollPosition
        End If
    End Sub

    Private Sub TransparentLabel1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TransparentLabel1.MouseUp
        Timer1.Enabled = True
    End Sub
End Class
