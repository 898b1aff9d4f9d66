' Registers a plug-in whose only real work is to set up and feed a shared BegehungDataProvider.
' The constructor creates that provider once, from the active project's data source named by the
' DataSource setting and the plug-in manager. After that, each XML document change is handed to
' the provider's PublishAll. Most other interface members have empty bodies, and shutdown always
' reports success.
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure
Imports TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
Imports TORTERIO.XMLStructure.XMLDocument
Imports WeifenLuo.WinFormsUI.Docking
Imports Begehung.Core
Imports TORTERIO.TORTERIO2DEngine.TORTERIODocuments

<PlugInInfo("BegehungDataService", False, "BegehungDataService", True, "zzz")> _
Public Class BegehungDataService
    Implements IPlugIn
    ''' <summary>
    ''' The Instance check means only the first plug-in object builds the provider, and every later
    ''' one reuses it. An active project must already exist when the constructor runs, because the
    ''' data source is read from it.
    ''' </summary>
    Public Sub New()
        If BegehungDataProvider.Instance Is Nothing Then
            ' My.Settings.DataSource picks which of the project's data sources the provider reads
            ' from.
            BegehungDataProvider.Instance = New BegehungDataProvider(TORTERIO.XMLStructure.XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource), PlugInManager.Instance)
        End If
    End Sub
    Public Sub CollectedDataChanged(sender As Object) Implements IPlugIn.CollectedDataChanged
    End Sub

    Public Property ContainerForm As Form Implements IPlugIn.ContainerForm
    Public Property ContainerFormMenu As MenuStrip Implements IPlugIn.ContainerFormMenu
    Public Property DockingForm As IDockContent Implements IPlugIn.DockingForm
    Public Sub GraphDocChanged(GraphDoc As TORTERIO.TORTERIO2DEngine.TORTERIODocuments.ISHGDocument) Implements IPlugIn.GraphDocChanged
    End Sub

    Public Sub InitializeContainerForm() Implements IPlugIn.InitializeContainerForm

    End Sub

    Public Function InitializePlugIn(GraphDoc As TORTERIO.TORTERIO2DEngine.TORTERIODocuments.ISHGDocument, CurrXMLDoc As TORTERIO.XMLStructure.XMLDocument.XMLDoc) As Boolean Implements IPlugIn.InitializePlugIn

    End Function

    Public Event PlugInClosed As PlugInClosedHandler Implements IPlugIn.PlugInClosed
    Public Event PlugInError As PlugInErrorHandler Implements IPlugIn.PlugInError

    Public Property PlugInManager As PlugInManager Implements IPlugIn.PlugInManager

    Public Sub PublishInformation(Receiver As String, Sender As String, Key As String, Data As Object) Implements IPlugIn.PublishInformation

    End Sub

    Public Function QueryInformation(Key As String, Queried As String, sender As String) As Object Implements IPlugIn.QueryInformation

    End Function

    Public Sub SelectedGraphElementsChanged(Elements As TORTERIO.TORTERIOCollections.TORTERIOHashArrayList) Implements IPlugIn.SelectedGraphElementsChanged
    End Sub

    ''' <summary>
    ''' Shutdown always agrees and leaves the shared provider in place for later plug-in instances.
    ''' </summary>
    Public Function ShutDownPlugIn() As Boolean Implements IPlugIn.ShutDownPlugIn
        Return True
    End Function


    Public Sub UpgradeElementProperties(BaseElement As ISHGBase, Values As TORTERIOTypeDescriptor) Implements IPlugIn.UpgradeElementProperties

    End Sub

    Public Sub UpgradeTypeDescriptorBeforSelect(SelectedObject As TORTERIOTypeDescriptor) Implements IPlugIn.UpgradeTypeDescriptorBeforSelect

    End Sub

    ''' <summary>
    ''' This depends on the constructor having set BegehungDataProvider.Instance. The whole new
    ''' document is passed on each time it changes.
    ''' </summary>
    Public Sub XMLDocChanged(CurrXMLDoc As XMLDoc) Implements IPlugIn.XMLDocChanged
        BegehungDataProvider.Instance.PublishAll(CurrXMLDoc)
    End Sub
End Class
