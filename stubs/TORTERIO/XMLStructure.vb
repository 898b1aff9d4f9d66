' Stand-in for the TORTERIO host's project structure (the host itself can't be had): the active
' project with its named data sources, and the document type that the host hands to plug-ins.
Imports System.Data

Namespace TORTERIO.XMLStructure

    ''' <summary>
    ''' A project's named data source; here a DataSet whose tables are its data.
    ''' </summary>
    Public Class TORTERIODataSource
        Inherits DataSet

        Public Sub New(name As String)
            MyBase.New(name)
        End Sub
    End Class

    Public Class XMLProject
        Public Shared Property ActiveProject As XMLProject

        Public ReadOnly Property DataSources As New List(Of TORTERIODataSource)

        Public Function GetDataSource(name As String) As TORTERIODataSource
            Return DataSources.Find(Function(ds) ds.DataSetName = name)
        End Function
    End Class
End Namespace

Namespace TORTERIO.XMLStructure.XMLDocument
    Public Class XMLDoc
    End Class
End Namespace
