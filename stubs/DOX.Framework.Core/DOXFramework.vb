' Stand-in for the DOX framework's WPF assembly (it can't be had): the object tree control, the
' region manager that a host sets on an element with the Unity container of its app space, and
' the template tree's view model.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports Microsoft.Practices.Unity

Public Class AppSpace
    Public Property UnityContainer As IUnityContainer
End Class

Public Class DOXRegionManager
    Public Shared ReadOnly RegionManagerProperty As DependencyProperty =
        DependencyProperty.RegisterAttached("RegionManager", GetType(DOXRegionManager), GetType(DOXRegionManager))

    Public Property AppSpace As AppSpace

    ''' <summary>
    ''' Walks up from the element to the first one with a region manager set; Nothing when none is.
    ''' </summary>
    Public Shared Function FindRegionManager(element As DependencyObject) As DOXRegionManager
        While element IsNot Nothing
            Dim manager = DirectCast(element.GetValue(RegionManagerProperty), DOXRegionManager)
            If manager IsNot Nothing Then Return manager
            element = If(VisualTreeHelper.GetParent(element), LogicalTreeHelper.GetParent(element))
        End While
        Return Nothing
    End Function
End Class

Public Class TemplateObjectTreeViewModel
End Class

Namespace UI
    Public Class ObjectTree
        Inherits UserControl

        Public Sub New()
            Content = TreeView
        End Sub

        Public ReadOnly Property TreeView As New TreeView

        Public Property ViewModel As TemplateObjectTreeViewModel
    End Class
End Namespace
