' Shows an explanation as HTML beside a list of figures, each loaded from a JPEG in the configured
' image folder and shown scaled in a scrolling panel. Choosing a figure drops the cached original
' and sets the zoom to 100. Every zoom change goes through ResizePercent, which calls LoadImage to
' rescale the cached original into picFig and records the new percent only if that succeeds. The
' down, up, 100 and Fit buttons all set that property, and Fit derives its percent from the panel
' and image sizes. A transparent overlay turns drags into panel scrolling, and a timer repaints
' the overlay after the scroll position or percent changes.
Imports System
Imports System.Diagnostics
Imports GroundSchool.CommonData
Imports GroundSchool.BizLayer
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO.Stream

#If DEBUG Then
Imports GroundSchool.UICore.clsDebug
#End If

Public Class ExplainForm

#Region "Private members"
  ''' <summary>
  ''' Zoom of the shown picture in percent of the original's size; it starts at 0, so the first set
  ''' to 100 always loads.
  ''' </summary>
  Private percent As Integer
  ''' <summary>
  ''' Percent seen at the last timer tick, which Timer1_Tick compares against to spot a zoom change.
  ''' </summary>
  Private prevTimedPercent As Integer
#End Region

  Public Sub New(ByVal explanation As String, ByVal figures As List(Of CommonData.Image))
    InitializeComponent()
    browExplain.DocumentText = explanation
    ' figures must be stored before InitImage, because selecting the first entry there fires
    ' cmbFig_SelectedIndexChanged, which reads figures through LoadImage.
    Me.figures = figures
    InitImage()
  End Sub

#Region "Properties"
  Private Property ResizePercent() As Integer
    Get
      Return percent
    End Get
    Set(ByVal value As Integer)
      ' 0 or less and exactly 200 are refused, so stepping by 10 from 100 stays within 10 to 190
      ' percent, and stepping down from the percent Fit sets stays above 0.
      If (value <= 0) Or (value = 200) Then Exit Property
      ' An unchanged value passes only while undefPercent is set.
      If percent <> value Then
      ElseIf undefPercent Then
      Else
        Exit Property
      End If
      ' percent and undefPercent change only after LoadImage succeeds, so a failed load keeps the
      ' previous zoom for the next step.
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
    End Set
  End Property

#End Region

#Region "Methods"
  ''' <summary>
  ''' Scales the cached original of the selected figure to the given percent and shows it; errors
  ''' are logged and passed back to the caller.
  ''' </summary>
  Private Sub LoadImage(ByVal percent As Integer)
    Dim img As CommonData.Image
    Dim W As Integer
    Dim H As Integer

    Try
      If cmbFig.SelectedIndex < 0 Then Exit Sub

      img = figures.Item(cmbFig.SelectedIndex)

      ' The file is read only when no original is cached, so zoom steps on one figure rescale from
      ' memory.
      If orgImg Is Nothing Then _
          orgImg = PhotoHelper.loadImageFromFile(Config.ImageFolder & _
                                                 "\" & _
                                                 img.ImageID.ToString & _
                                                 ".jpg")
      ' A Nothing result is raised as lack of memory, so callers show the memory message.
      If orgImg Is Nothing Then _
          Throw New OutOfMemoryException("Sorry you don't have enough memory to load image.")
      ' The old scaled picture is disposed before the new one is made, so the two are not held
      ' together.
      If picFig.Image IsNot Nothing Then
        picFig.Image.Dispose()
        picFig.Image = Nothing
      End If
      ' percent / 100 is floating division: a 640 by 480 original at 90 percent becomes 576 by 432
      ' once stored back as Integer.
      W = orgImg.Width * (percent / 100)
      H = orgImg.Height * (percent / 100)
      picFig.Image = PhotoHelper.ScaleImage(orgImg, W, H)
      ' Sizing picFig to the picture lets panFig scroll over the parts that do not fit.
      picFig.Size = picFig.Image.Size
    Catch ex As Exception
      debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
      Throw (ex)
    End Try
  End Sub

#End Region

#Region "Event handlers"

  Private Sub cmbFig_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFig.SelectedIndexChanged
    Try
      If cmbFig.SelectedIndex < 0 Then Exit Sub
      ' Clearing the cache makes LoadImage read the newly selected figure's file.
      If orgImg IsNot Nothing Then orgImg.Dispose()
      orgImg = Nothing
      ' Without this, a figure chosen while already at 100 percent would not be loaded, since the
      ' setter ignores an unchanged value.
      undefPercent = True
      ResizePercent = 100
    Catch ex As OutOfMemoryException
      debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
      MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
    Catch ex As Exception
      debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
      Throw (ex)
    End Try
  End Sub

  Private Sub cmdFigDownSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFigDownSize.Click
    Try
      ' From 10 the result 0 is refused, so the zoom stays at 10.
      ResizePercent = ResizePercent - 10
    Catch ex As OutOfMemoryException
      debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
      MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
    Catch ex As Exception
      debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
      Throw (ex)
    End Try
  End Sub

  Private Sub cmdFigUpSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFigUpSize.Click
    Try
      ResizePercent = ResizePercent + 10
    Catch ex As OutOfMemoryException
      debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
      MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
    Catch ex As Exception
      debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
      Throw (ex)
    End Try
  End Sub

  Private Sub cmdFig100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFig100.Click
    Try
      ResizePercent = 100
    Catch ex As OutOfMemoryException
      debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
      MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
    Catch ex As Exception
      debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
      Throw (ex)
    End Try
  End Sub

  Private Sub cmdFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFit.Click
    Dim minSide As Integer
    Dim maxSide As Integer
    Dim res As Integer

    Try
      Try
        ' Fits the image's longer side to the panel's shorter side: for a 240 by 280 panel and an
        ' 800 by 600 image, minSide 240 and maxSide 800 give 240 / 8 = 30 percent.
        minSide = CommonFunctions.Min(panFig.Width, panFig.Height)
        ' Nothing to fit until a figure has loaded; the Finally below still runs on this exit.
        If orgImg Is Nothing Then Exit Sub
        maxSide = CommonFunctions.Max(orgImg.Width, orgImg.Height)
        ' Convert.ToInt32 rounds the quotient; a result of 0 or 200 is refused by the setter.
        res = System.Convert.ToInt32(minSide / (maxSide / 100))
        ResizePercent = res
      Catch ex As OutOfMemoryException
        debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
        MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
      Catch ex As Exception
        debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
        Throw (ex)
      End Try
    Finally
      GC.Collect()
    End Try
  End Sub

  Private Sub InitImage()
    Dim img As CommonData.Image

    For Each img In figures
      cmbFig.Items.Add(img.ImageName)
    Next
    ' Setting SelectedIndex fires cmbFig_SelectedIndexChanged, which loads the first figure at 100
    ' percent; with no figures nothing is selected and no picture is shown.
    If cmbFig.Items.Count > 0 Then cmbFig.SelectedIndex = 0
    ' orgIndex is -1 when the list is empty.
    orgIndex = cmbFig.SelectedIndex
  End Sub

  ''' <summary>
  ''' figures is the list passed to the constructor, so the caller's list is emptied too, and every
  ''' BinImage array is zeroed before it is dropped.
  ''' </summary>
  Private Sub ExplainForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs)
    If browExplain IsNot Nothing Then
      browExplain.DocumentText = ""
      browExplain.Dispose()
      browExplain = Nothing
    End If

    If orgImg IsNot Nothing Then
      orgImg.Dispose()
      orgImg = Nothing
    End If
    If figures IsNot Nothing Then
      Dim img As CommonData.Image
      For Each img In figures
        If img.BinImage IsNot Nothing Then
          Array.Clear(img.BinImage, 0, img.BinImage.Length)
        End If
        img.BinImage = Nothing
      Next
      figures.Clear()
      figures = Nothing
    End If
    If picFig.Image IsNot Nothing Then
      picFig.Image.Dispose()
      picFig.Image = Nothing
    End If
  End Sub

#End Region

#Region "Private members - images"
  Private figures As List(Of CommonData.Image)
  Private startPos As Point
  ''' <summary>
  ''' Unscaled picture of the selected figure, decoded once and rescaled by each zoom step.
  ''' </summary>
  Private orgImg As System.Drawing.Image
  Private orgIndex As Integer
  ''' <summary>
  ''' True after a figure change until a load succeeds.
  ''' </summary>
  Private undefPercent As Boolean
#End Region

#Region "Private members - moving"
  ''' <summary>
  ''' Pointer position in overlay coordinates at the previous MouseMove, used to get each move's
  ''' delta.
  ''' </summary>
  Private oldPosition As Point
  Private newPosition As Point
  Private prevTimedPos As Point
  ''' <summary>
  ''' Set by MouseDown so that the first MouseMove of a drag resets oldPosition and scrolls by zero.
  ''' </summary>
  Private startedMove As Boolean
#End Region

#Region "Private form methods"

  Private Sub Timer1_Tick(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) Handles Timer1.Tick
    ' One change is handled per tick: if scroll position and percent both change, the percent
    ' repaint comes on the next tick, since prevTimedPercent is left as it was.
    If prevTimedPos <> panFig.AutoScrollPosition Then
      TransparentLabel1.Refresh()
      prevTimedPos = panFig.AutoScrollPosition
    ElseIf prevTimedPercent <> percent Then
      TransparentLabel1.Refresh()
      prevTimedPercent = percent
    End If
  End Sub

  Private Sub TransparentLabel1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TransparentLabel1.MouseUp
    Timer1.Enabled = True
  End Sub

  Private Sub TransparentLabel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TransparentLabel1.MouseMove
    If startedMove Then
      oldPosition.X = e.X
      oldPosition.Y = e.Y
      startedMove = False
    End If
    ' AutoScrollPosition reads back negative offsets but is set with positive ones, hence the
    ' negation: a read of (-100, -40) and a move of 5 right and 0 down give (95, 40), so the
    ' content follows the pointer.
    newPosition = panFig.AutoScrollPosition
    newPosition.X = -newPosition.X - (e.X - oldPosition.X)
    newPosition.Y = -newPosition.Y - (e.Y - oldPosition.Y)
    oldPosition.X = e.X
    oldPosition.Y = e.Y
    panFig.AutoScrollPosition = New Point(newPosition.X, newPosition.Y)
  End Sub

  Private Sub TransparentLabel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TransparentLabel1.MouseDown
    startedMove = True
    ' Off during a drag, and a move does not repaint the overlay: under Mono each repaint sends the
    ' overlay another move. MouseUp turns it back on, and it repaints once the picture has scrolled.
    Timer1.Enabled = False
  End Sub
#End Region

End Class
