' Stand-in for the host's 2D engine (ISH.ISH2DEngine, ISH.ISHCollections): a drawing of labelled
' rectangles in drawing units, its selection, its transforms and its external draw delegates.
Namespace ISH.ISHCollections
    Public Class ISHHashArrayList
        Inherits ArrayList
    End Class
End Namespace

Namespace ISH.ISH2DEngine.ISHGraphObjects
    Public Class ISHGraphNode
    End Class

    Public Class ISHGBase
        Public Property RKVId As String
        Public Property GewerkID As Integer
        ' Host side: position and size in drawing units, and the label.
        Public Property X As Double
        Public Property Y As Double
        Public Property Width As Double
        Public Property Height As Double
        Public Property Label As String
    End Class
End Namespace

Namespace ISH.ISH2DEngine.ISHDocuments
    Public Class ExternalDrawObjectsEventArgs
        Inherits EventArgs
        Public Sub New(ByVal g As Graphics)
            Graphics = g
        End Sub
        Public ReadOnly Property Graphics As Graphics
    End Class

    Public Class ISHGDocument
        Public Delegate Sub ExternalDrawObjects(ByVal sender As Object, ByVal e As ExternalDrawObjectsEventArgs)

        Private ReadOnly m_External As New Dictionary(Of String, KeyValuePair(Of Integer, ExternalDrawObjects))

        Public ReadOnly Property GraphObjects As New ISH.ISHCollections.ISHHashArrayList
        Public ReadOnly Property SelectedObjects As New ISH.ISHCollections.ISHHashArrayList
        ''' <summary>Radians.</summary>
        Public Property Rotation As Double
        ' Host side: pixels per drawing unit, the screen offset and the view's size.
        Public Property Scale As Double = 40
        Public Property Offset As PointF
        Public Property ViewSize As Size

        ''' <summary>Host side: raised when the selection changes.</summary>
        Public Event SelectionChanged As EventHandler
        ''' <summary>Host side: raised when the view must repaint.</summary>
        Public Event Changed As EventHandler

        ''' <summary>The element's centre on the screen.</summary>
        Public Function TransformPoint(ByVal Element As ISH.ISH2DEngine.ISHGraphObjects.ISHGBase) As PointF
            Return New PointF(CSng((Element.X + Element.Width / 2) * Scale + Offset.X), CSng((Element.Y + Element.Height / 2) * Scale + Offset.Y))
        End Function

        Public Function TransformDist2d(ByVal Length As Double) As Integer
            Return CInt(Length * Scale)
        End Function

        Public Sub SetExternalDrawObjectsDelegate(ByVal Key As String, ByVal Del As ExternalDrawObjects, ByVal Order As Integer)
            m_External(Key) = New KeyValuePair(Of Integer, ExternalDrawObjects)(Order, Del)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Host side: the element's rectangle on the screen.</summary>
        Private Function ScreenBounds(ByVal Element As ISH.ISH2DEngine.ISHGraphObjects.ISHGBase) As RectangleF
            Return New RectangleF(CSng(Element.X * Scale + Offset.X), CSng(Element.Y * Scale + Offset.Y), CSng(Element.Width * Scale), CSng(Element.Height * Scale))
        End Function

        ''' <summary>Host side: draws every element, the selected ones marked, then the external delegates in their order.</summary>
        Public Sub Draw(ByVal g As Graphics)
            For Each el As ISH.ISH2DEngine.ISHGraphObjects.ISHGBase In GraphObjects
                Dim r As RectangleF = ScreenBounds(el)
                g.FillRectangle(If(el.GewerkID = 49, Brushes.WhiteSmoke, Brushes.LightSteelBlue), r)
                g.DrawRectangle(If(SelectedObjects.Contains(el), New Pen(Color.Red, 3), Pens.Black), r.X, r.Y, r.Width, r.Height)
                g.DrawString(el.Label, SystemFonts.DefaultFont, Brushes.Black, r.X + 2, r.Y + 2)
            Next
            For Each kv As KeyValuePair(Of Integer, ExternalDrawObjects) In m_External.Values.OrderBy(Function(v) v.Key)
                kv.Value.Invoke(Me, New ExternalDrawObjectsEventArgs(g))
            Next
        End Sub

        ''' <summary>Host side: the topmost element under a screen point.</summary>
        Public Function HitTest(ByVal p As Point) As ISH.ISH2DEngine.ISHGraphObjects.ISHGBase
            For i As Integer = GraphObjects.Count - 1 To 0 Step -1
                Dim el As ISH.ISH2DEngine.ISHGraphObjects.ISHGBase = GraphObjects(i)
                Dim r As RectangleF = ScreenBounds(el)
                If r.Contains(p) Then Return el
            Next
            Return Nothing
        End Function

        ''' <summary>Host side: selects the elements, adding them to the selection when Add is set.</summary>
        Public Sub SelectElements(ByVal Elements As IEnumerable, ByVal Add As Boolean)
            If Not Add Then SelectedObjects.Clear()
            For Each el As Object In Elements
                If Not SelectedObjects.Contains(el) Then SelectedObjects.Add(el)
            Next
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Host side: moves the view so that the element is in its centre.</summary>
        Public Sub CenterOn(ByVal Element As ISH.ISH2DEngine.ISHGraphObjects.ISHGBase)
            Dim p As PointF = TransformPoint(Element)
            Offset = New PointF(Offset.X + ViewSize.Width / 2.0F - p.X, Offset.Y + ViewSize.Height / 2.0F - p.Y)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
