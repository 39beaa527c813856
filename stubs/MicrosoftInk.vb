' Stand-in for Microsoft.Ink, the Tablet PC library, which needs pen hardware that is not on this
' machine. It holds only the members the program calls; InkEdit is a plain RichTextBox and InkPicture
' a plain PictureBox that keeps its drawing settings and an empty stroke collection.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.Ink

    Public Enum InkMode
        Disabled
        Ink
        InkAndGesture
    End Enum

    Public Enum InkOverlayEditingMode
        Ink
        Delete
    End Enum

    Public Enum PenTip
        Ball
        Rectangle
    End Enum

    Public Enum RasterOperation
        CopyPen
        MaskPen
    End Enum

    Public Class PenInputPanel
        Implements IDisposable

        Public Sub New()
        End Sub

        Public Sub New(ByVal attachedEditControl As Control)
        End Sub

        Public Sub EnableTsf(ByVal enable As Boolean)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class InkEdit
        Inherits RichTextBox

        Public Property InkMode() As InkMode = InkMode.Ink
    End Class

    Public Class DrawingAttributes
        Public Property PenTip() As PenTip
        Public Property Width() As Single
        Public Property Height() As Single
        Public Property Color() As Color
        Public Property RasterOperation() As RasterOperation
        Public Property IgnorePressure() As Boolean
    End Class

    Public Class Strokes
        Inherits CollectionBase
    End Class

    Public Class Ink
        Private ReadOnly allStrokes As New Strokes

        Public ReadOnly Property Strokes() As Strokes
            Get
                Return allStrokes
            End Get
        End Property

        Public Sub DeleteStrokes(ByVal strokesToDelete As Strokes)
            If strokesToDelete Is allStrokes Then allStrokes.Clear()
        End Sub
    End Class

    Public Class InkPicture
        Inherits PictureBox

        Public Property MarginX() As Integer
        Public Property MarginY() As Integer
        Public Property EditingMode() As InkOverlayEditingMode
        Public ReadOnly Property Ink() As New Ink
        Public ReadOnly Property DefaultDrawingAttributes() As New DrawingAttributes
    End Class

End Namespace
