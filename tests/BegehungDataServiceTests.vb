Imports Begehung.Core
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure
Imports TORTERIO.XMLStructure.XMLDocument

''' <summary>
''' The plug-in as the host loads it: created through the PlugInManager for an active project.
''' </summary>
Public Class BegehungDataServiceTests

    ''' <summary>
    ''' A second plug-in that records what the PlugInManager hands on to it.
    ''' </summary>
    Private Class RecordingPlugIn
        Inherits BegehungDataService
        Implements IPlugIn

        ''' <summary>
        ''' Each entry holds Sender, Key and Data; the Receiver is not kept.
        ''' </summary>
        Public ReadOnly Received As New List(Of Tuple(Of String, String, Object))

        ''' <summary>
        ''' Re-implementing IPlugIn lets the PlugInManager's PublishInformation calls reach this
        ''' method.
        ''' </summary>
        Public Sub Record(Receiver As String, Sender As String, Key As String, Data As Object) Implements IPlugIn.PublishInformation
            Received.Add(Tuple.Create(Sender, Key, Data))
        End Sub
    End Class

    Private ReadOnly m_DataSource As New TORTERIODataSource("DRARALIO_SQLServer")
    Private ReadOnly m_Recorder As RecordingPlugIn

    ''' <summary>
    ''' The "Other" source goes in first, so the project holds two data sources; the test source has
    ''' the tables "Begehung" and "Raum".
    ''' </summary>
    Public Sub New()
        m_DataSource.Tables.Add("Begehung")
        m_DataSource.Tables.Add("Raum")
        XMLProject.ActiveProject = New XMLProject()
        XMLProject.ActiveProject.DataSources.Add(New TORTERIODataSource("Other"))
        XMLProject.ActiveProject.DataSources.Add(m_DataSource)
        ' Clearing the shared provider means each test's plug-in load starts without one.
        ' PlugInManager.Instance is never cleared, so plug-ins loaded by earlier tests stay in it.
        BegehungDataProvider.Instance = Nothing
        m_Recorder = DirectCast(PlugInManager.Instance.LoadPlugIn(GetType(RecordingPlugIn)), RecordingPlugIn)
    End Sub

    <Fact>
    Public Sub LaterInstancesReuseTheFirstBinding()
        Dim provider = BegehungDataProvider.Instance
        ' The new project has no data sources, yet the later plug-in still publishes the first
        ' source's two tables, in the order they were added.
        XMLProject.ActiveProject = New XMLProject()

        Dim later = PlugInManager.Instance.LoadPlugIn(GetType(BegehungDataService))
        later.XMLDocChanged(New XMLDoc())

        Assert.Same(provider, BegehungDataProvider.Instance)
        Assert.Equal({"Begehung", "Raum"}, m_Recorder.Received.Select(Function(item) item.Item2))
    End Sub

    <Fact>
    Public Sub XMLDocChangedPublishesEachTableToThePlugIns()
        m_Recorder.XMLDocChanged(New XMLDoc())

        ' Two items come through, one per table.
        Assert.Equal(2, m_Recorder.Received.Count)
        For Each item In m_Recorder.Received
            Assert.Equal("BegehungDataService", item.Item1)
            ' The sender is "BegehungDataService", and each item is the DataTable object itself,
            ' looked up by its key as the table name.
            Assert.Same(m_DataSource.Tables(item.Item2), item.Item3)
        Next
    End Sub

    <Fact>
    Public Sub ShutDownKeepsTheSharedProvider()
        Dim provider = BegehungDataProvider.Instance

        ' ShutDownPlugIn returns True and leaves the shared provider in place.
        Assert.True(m_Recorder.ShutDownPlugIn())
        Assert.Same(provider, BegehungDataProvider.Instance)
    End Sub
End Class
