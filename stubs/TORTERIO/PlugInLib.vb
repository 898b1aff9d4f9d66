' Stand-in for the TORTERIO host's plug-in library (the host itself can't be had): the plug-in
' interface that BegehungDataService implements, and a PlugInManager that loads plug-ins and
' passes published information on to them.
Imports System.Windows.Forms
Imports WeifenLuo.WinFormsUI.Docking
Imports TORTERIO.TORTERIO2DEngine.TORTERIODocuments
Imports TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
Imports TORTERIO.TORTERIOCollections
Imports TORTERIO.XMLStructure.XMLDocument

Namespace TORTERIO.PlugInLib

    Public Delegate Sub PlugInClosedHandler(sender As Object)
    Public Delegate Sub PlugInErrorHandler(sender As Object, ex As Exception)

    Public Class TORTERIOTypeDescriptor
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class PlugInInfoAttribute
        Inherits Attribute

        Public Sub New(name As String, isVisible As Boolean, caption As String, autoLoad As Boolean, sortKey As String)
        End Sub
    End Class

    Public Interface IPlugIn
        Property ContainerForm As Form
        Property ContainerFormMenu As MenuStrip
        Property DockingForm As IDockContent
        Property PlugInManager As PlugInManager
        Event PlugInClosed As PlugInClosedHandler
        Event PlugInError As PlugInErrorHandler
        Sub CollectedDataChanged(sender As Object)
        Sub GraphDocChanged(GraphDoc As ISHGDocument)
        Sub InitializeContainerForm()
        Function InitializePlugIn(GraphDoc As ISHGDocument, CurrXMLDoc As XMLDoc) As Boolean
        Sub PublishInformation(Receiver As String, Sender As String, Key As String, Data As Object)
        Function QueryInformation(Key As String, Queried As String, sender As String) As Object
        Sub SelectedGraphElementsChanged(Elements As TORTERIOHashArrayList)
        Function ShutDownPlugIn() As Boolean
        Sub UpgradeElementProperties(BaseElement As ISHGBase, Values As TORTERIOTypeDescriptor)
        Sub UpgradeTypeDescriptorBeforSelect(SelectedObject As TORTERIOTypeDescriptor)
        Sub XMLDocChanged(CurrXMLDoc As XMLDoc)
    End Interface

    Public Class PlugInManager
        Public Shared ReadOnly Property Instance As New PlugInManager

        Private ReadOnly m_PlugIns As New List(Of IPlugIn)

        ''' <summary>
        ''' Creates the plug-in as the host does, hands it this manager and keeps it.
        ''' </summary>
        Public Function LoadPlugIn(plugInType As Type) As IPlugIn
            Dim plugIn = DirectCast(Activator.CreateInstance(plugInType), IPlugIn)
            plugIn.PlugInManager = Me
            m_PlugIns.Add(plugIn)
            Return plugIn
        End Function

        ''' <summary>
        ''' Logs the item on the console and hands it to every loaded plug-in.
        ''' </summary>
        Public Sub PublishInformation(Receiver As String, Sender As String, Key As String, Data As Object)
            Console.WriteLine("{0} -> {1}: {2} = {3}", Sender, If(Receiver, "*"), Key, Data)
            For Each plugIn In m_PlugIns.ToArray()
                plugIn.PublishInformation(Receiver, Sender, Key, Data)
            Next
        End Sub
    End Class
End Namespace
