' When loaded, this WPF view turns off virtualization on the templates tree. If a region manager
' is found for it, it resolves a template object tree view model from that manager's Unity
' container and uses it as both the tree's view model and its own DataContext.
Option Explicit On

Imports System.Windows.Controls
Imports DOX.Framework.Core
Imports DOX.Framework.Core.UI
Imports TORTERIO.UI.UIControls
Imports Microsoft.Practices.Unity

Public Class ElementeTempEdit

    Public Sub New()
        ' This call is required by the designer.
        Me.InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub ElementeTempEdit_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' With virtualization off, the tree creates item containers for all nodes, not only the
        ' visible ones.
        VirtualizingPanel.SetIsVirtualizing(Me.trvTemplates.TreeView, False)
        Dim regionManager = DOX.Framework.Core.DOXRegionManager.FindRegionManager(Me)
        If regionManager IsNot Nothing Then
            ' Loaded can fire more than once, so an existing view model is kept rather than
            ' resolved again.
            If Me.trvTemplates.ViewModel Is Nothing Then
                Dim viewModel = regionManager.AppSpace.UnityContainer.Resolve(Of DOX.Framework.Core.TemplateObjectTreeViewModel)()
                Me.trvTemplates.ViewModel = viewModel
                Me.DataContext = viewModel
            End If
        End If
    End Sub


End Class
