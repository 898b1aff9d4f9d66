' Stand-in for the rest of the TORTERIO host's types that GarlaRen.Begehung names (the host
' itself can't be had): its graph and collection types, and its error log.
Namespace TORTERIO

    Public Class LogHandler
        Public Shared Sub ShowError(source As Type, message As String, ex As Exception)
            Console.Error.WriteLine(source.FullName & ":" & message)
            Console.Error.WriteLine(ex)
        End Sub
    End Class
End Namespace

Namespace TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
    Public Interface ISHGBase
    End Interface
End Namespace

Namespace TORTERIO.TORTERIO2DEngine.TORTERIODocuments
    Public Interface ISHGDocument
    End Interface
End Namespace

Namespace TORTERIO.TORTERIOCollections
    Public Class TORTERIOHashArrayList
    End Class
End Namespace
