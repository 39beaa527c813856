' A drawing form with ink on a canvas control. The colour, Write and Highlight buttons switch the
' canvas to Ink mode and then call updateMode. updateMode turns the two fields, penColor and
' highlighting, into the default drawing attributes used for new strokes. Erase switches the
' canvas to Delete mode without touching the attributes. The Paint handler draws a white ruled
' background under the ink.
Imports Microsoft.Ink

Public Class frmSketchPad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        'clears the ink
        ipCanvas.Ink.DeleteStrokes(ipCanvas.Ink.Strokes)
        ' Refresh makes the canvas repaint straight away, so the deleted strokes vanish from the
        ' screen.
        ipCanvas.Refresh()
    End Sub

    ''' <summary>
    ''' updateMode is not called here, because it returns at once in Delete mode. Drawing resumes
    ''' only when a colour, Write or Highlight button sets Ink mode again.
    ''' </summary>
    Private Sub btnErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnErase.Click
        'Rubs ink
        ipCanvas.EditingMode = InkOverlayEditingMode.Delete
    End Sub

    Private Sub frmSketchPad_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ipCanvas.Dispose()
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        'Starts writes in ink
        highlighting = False
        ipCanvas.EditingMode = InkOverlayEditingMode.Ink
        updateMode()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub btnBlack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlack.Click
        ' The button's own BackColor is used as the pen colour, so recolouring the button changes
        ' the ink it gives. Picking a colour also leaves highlighting.
        penColor = btnBlack.BackColor
        highlighting = False
        ipCanvas.EditingMode = InkOverlayEditingMode.Ink
        updateMode()
    End Sub

    Private Sub btnBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlue.Click
        penColor = btnBlue.BackColor
        highlighting = False
        ipCanvas.EditingMode = InkOverlayEditingMode.Ink
        updateMode()
    End Sub

    Private Sub btnRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRed.Click
        penColor = btnRed.BackColor
        highlighting = False
        ipCanvas.EditingMode = InkOverlayEditingMode.Ink
        updateMode()
    End Sub

    Private Sub btnGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGreen.Click
        penColor = btnGreen.BackColor
        highlighting = False
        ipCanvas.EditingMode = InkOverlayEditingMode.Ink
        updateMode()
    End Sub

    ''' <summary>
    ''' Callers must set highlighting and EditingMode before calling, because the mode is checked
    ''' first and the flag picks which set of attributes to apply. Strokes already drawn keep their
    ''' old attributes.
    ''' </summary>
    Private Sub updateMode()

        If (ipCanvas.EditingMode = InkOverlayEditingMode.Delete) Then Return
        If highlighting Then
            ipCanvas.DefaultDrawingAttributes.PenTip = PenTip.Rectangle
            ' Ink sizes are in HIMETRIC units, so the tip is a tall narrow bar, 1 mm wide and 7.5
            ' mm high.
            ipCanvas.DefaultDrawingAttributes.Width = 100
            ipCanvas.DefaultDrawingAttributes.Height = 750
            ipCanvas.DefaultDrawingAttributes.Color = Color.Yellow
            ' MaskPen ANDs yellow with the pixels underneath, so white turns yellow while black
            ' ink stays black and readable.
            ipCanvas.DefaultDrawingAttributes.RasterOperation = RasterOperation.MaskPen
            ipCanvas.DefaultDrawingAttributes.IgnorePressure = False
        Else
            'Writing
            ipCanvas.DefaultDrawingAttributes.PenTip = PenTip.Ball
            ' 50 HIMETRIC units give a 0.5 mm round tip. Because pressure is ignored, the stroke
            ' width stays even.
            ipCanvas.DefaultDrawingAttributes.Width = 50
            ipCanvas.DefaultDrawingAttributes.Height = 50
            ' penColor keeps the last chosen colour through highlighting, so Write returns to it.
            ipCanvas.DefaultDrawingAttributes.Color = penColor
            ' CopyPen paints the chosen colour over whatever is underneath.
            ipCanvas.DefaultDrawingAttributes.RasterOperation = RasterOperation.CopyPen
            ipCanvas.DefaultDrawingAttributes.IgnorePressure = True
        End If
    End Sub

    Private Sub frmSketchPad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With the starting field values, the first strokes use the black ball pen.
        updateMode()
    End Sub

    Private Sub btnHighlight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHighlight.Click
        'Highlights
        highlighting = True
        ipCanvas.EditingMode = InkOverlayEditingMode.Ink
        updateMode()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


    Private Sub ipCanvas_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ipCanvas.Paint
        'If the width or height is 0, don't do anything
        If (ipCanvas.Width = 0 Or ipCanvas.Height = 0) Then Return
        ' The brush and pen are made on every paint and disposed at the end.
        Dim White As New SolidBrush(Color.White)
        Dim LightBlue As New Pen(Color.Cyan, 1)
        e.Graphics.FillRectangle(White, 0, 0, ipCanvas.Width, ipCanvas.Height)

        Dim i As Integer = 0

        ' A line is drawn only while the next step stays inside the canvas. For a height of 120,
        ' lines go at 50 and 100, then 150 fails the test.
        Do While i + 50 < ipCanvas.Height
            i += 50
            e.Graphics.DrawLine(LightBlue, 0, i, ipCanvas.Width - 1, i)
        Loop
        White.Dispose()
        LightBlue.Dispose()

    End Sub

    ''' <summary>
    ''' This holds the last chosen colour and starts as black. Only the colour buttons change it.
    ''' </summary>
    Dim penColor As Color = Color.Black
    Dim highlighting As Boolean = False

End Class
