' Stand-in for the host's plan renderer (2D engine): a graph document with its selection, the
' registered external draw delegates and a plain transform (scale, offset, rotation).
Namespace Global.TORTERIO.TORTERIOCollections
    Public Class TORTERIOHashArrayList
        Inherits ArrayList
    End Class
End Namespace

Namespace Global.TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
    Public Class ISHGBase
        Public Property GewerkID As Integer
        Public Property RKVId As String
        Public Property Location As PointF
    End Class
End Namespace

Namespace Global.TORTERIO.TORTERIO2DEngine

    Public Class ExternalDrawObjectsEventArgs
        Inherits EventArgs
        Public Sub New(g As Graphics)
            Graphics = g
        End Sub
        Public ReadOnly Property Graphics As Graphics
    End Class

    Namespace TORTERIODocuments
        Public Class ISHGDocument
            Public Delegate Sub ExternalDrawObjects(sender As Object, e As ExternalDrawObjectsEventArgs)

            Public Property SelectedObjects As New TORTERIOCollections.TORTERIOHashArrayList
            Public ReadOnly Property ExternalDrawDelegates As New Dictionary(Of String, ExternalDrawObjects)
            ''' <summary>Bildpunkte je Zeichnungseinheit.</summary>
            Public Property Scale As Double = 10
            Public Property Offset As PointF
            ''' <summary>Drehung des Plans im Bogenmaß.</summary>
            Public Property Rotation As Double

            Public Sub SetExternalDrawObjectsDelegate(key As String, del As ExternalDrawObjects, order As Integer)
                ExternalDrawDelegates(key) = del
            End Sub

            Public Function TransformPoint(o As TORTERIOGraphObjects.ISHGBase) As PointF
                Return New PointF(CSng(Offset.X + o.Location.X * Scale), CSng(Offset.Y + o.Location.Y * Scale))
            End Function

            Public Function TransformDist2d(dx As Double, dy As Double) As Double
                Return Math.Sqrt(dx * dx + dy * dy) * Scale
            End Function

            ''' <summary>Zeichnet den Plan: ruft die registrierten Zeichenfunktionen auf.</summary>
            Public Sub Draw(g As Graphics)
                For Each d In ExternalDrawDelegates.Values
                    d(Me, New ExternalDrawObjectsEventArgs(g))
                Next
            End Sub
        End Class
    End Namespace

End Namespace
