' Stand-in for the host's project and document structure: the active project with its data
' sources by name, and the current document with its plan (graph document).
Namespace Global.TORTERIO.XMLStructure

    Public Class ActiveProjectChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class XMLProject
        Private Shared m_Active As XMLProject
        Public Shared Event ActiveProjectChanged As EventHandler(Of ActiveProjectChangedEventArgs)
        Public ReadOnly Property DataSources As New Dictionary(Of String, TORTERIODataSource)(StringComparer.OrdinalIgnoreCase)

        Public Shared Property ActiveProject As XMLProject
            Get
                Return m_Active
            End Get
            Set(value As XMLProject)
                m_Active = value
                RaiseEvent ActiveProjectChanged(Nothing, New ActiveProjectChangedEventArgs)
            End Set
        End Property

        Public Function GetDataSource(name As String) As TORTERIODataSource
            Dim ds As TORTERIODataSource = Nothing
            DataSources.TryGetValue(name, ds)
            Return ds
        End Function
    End Class

    Public Class XMLProperty
    End Class

    Namespace XMLDocument
        Public Class XMLDoc
            Public Shared Property CurrentXMLDoc As New XMLDoc
            Public Property GraphDoc As TORTERIO2DEngine.TORTERIODocuments.ISHGDocument
        End Class
    End Namespace

End Namespace
