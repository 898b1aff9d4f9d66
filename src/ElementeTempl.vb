' This Windows Forms window hosts the WPF template editor in an ElementHost that fills the form.
' The constructor stores the given data source and then builds the hosted view.
Imports System.Windows.Forms.Integration

Public Class ElementeTempl

    Dim m_ds As TORTERIO.XMLStructure.TORTERIODataSource

    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource)

        ' This call is required by the designer.
        InitializeComponent()
        m_ds = ds

        Me.LoadWPF()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub LoadWPF()
        Try
            Me.ElementHost1.Dock = DockStyle.Fill
            Me.ElementHost1.Visible = True
            Me.ElementHost1.Child = New ElementeTempEdit

        Catch ex As Exception
            ' A failure while creating the hosted view is shown through the log handler, not
            ' rethrown, so the constructor still completes without the editor.
            TORTERIO.LogHandler.ShowError(GetType(ElementeTempl), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
