' Lets the user pick where a check-out goes or where a check-in comes from: the current location,
' a removable drive or a chosen folder. StartCheckout or StartCheckIn stores the caller's
' callbacks, and each button hands m_start either Nothing or an action that copies through
' CheckoutHelper. Once loaded, a timer rebuilds the drive list every five seconds, so drives
' plugged in later appear. The helper is created in Load, so the Start methods need the control
' loaded first.
Imports System.Threading
Imports System.Threading.Tasks
Imports System.IO

Public Class ucCheckout
    Private m_CheckoutHelper As CheckoutHelper
    Private m_start As Action(Of Action)
    Private m_work As Func(Of CancellationToken, Object)
    Private m_completed As Func(Of Task(Of Object), Object)
    Private m_Timer As System.Windows.Forms.Timer
    ''' <summary>
    ''' False by default and set only by StartCheckIn. It switches both the drive filter and every
    ''' copy action to the check-in direction.
    ''' </summary>
    Private m_CheckIn As Boolean
    Private m_rgId As Guid

    Public Property AbortCheckInOut As Action

    Public Sub New(ByVal rgId As Guid)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_rgId = rgId
    End Sub

    Private Sub ucCheckout_Load(sender As Object, e As EventArgs) Handles Me.Load
        m_CheckoutHelper = New CheckoutHelper(BegehungMain.RGOfflineAppPath, BegehungMain.RGOfflineAppFolder,
                BegehungMain.RGDataPath, m_rgId)
        m_Timer = New System.Windows.Forms.Timer()
        AddHandler m_Timer.Tick, AddressOf OnTimerTick
        ' 5000 ms, so a newly inserted drive shows up within about five seconds.
        m_Timer.Interval = 5000
        m_Timer.Start()
    End Sub

    Public Sub StartCheckout(start As Action(Of Action), work As Func(Of CancellationToken, Object), completed As Func(Of Task(Of Object), Object))
        m_start = start
        m_work = work
        m_completed = completed
        RefreshDrives()
    End Sub

    Public Sub StartCheckIn(start As Action(Of Action), work As Func(Of CancellationToken, Object), completed As Func(Of Task(Of Object), Object))
        m_start = start
        m_work = work
        m_completed = completed
        m_CheckIn = True
        cmdCheckOutCurrent.Image = My.Resources.ArrowCheckIn
        cmdCheckOutUSB.Image = My.Resources.ArrowCheckIn
        cmdCheckOutFolder.Image = My.Resources.ArrowCheckIn

        RefreshDrives()
    End Sub

    Private Sub RefreshDrives()
        Dim drives As List(Of DriveInfo) = m_CheckoutHelper.GetRemoveableDrives()
        ' Read before the list is rebound, because assigning a new DataSource replaces the current
        ' selection.
        Dim selectedDrive As DriveInfo = DirectCast(cmbDrives.SelectedItem, DriveInfo)
        If m_CheckIn Then
            ' Runs backwards so RemoveAt never shifts an index that has not been checked yet. For
            ' check-in, only drives that already hold AppData\RGData are kept.
            For i As Integer = drives.Count - 1 To 0 Step -1
                Dim RGDataFolder As String = Path.Combine(drives(i).RootDirectory.FullName, "AppData\RGData")
                If Not Directory.Exists(RGDataFolder) Then
                    drives.RemoveAt(i)
                End If
            Next
        End If

        cmbDrives.DisplayMember = "Name"
        cmbDrives.DataSource = drives
        If drives.Count = 0 Then
            cmdCheckOutUSB.Enabled = False
            cmbDrives.Visible = False
        Else
            cmdCheckOutUSB.Enabled = True
            cmbDrives.Visible = True
            If selectedDrive Is Nothing Then
                selectedDrive = drives(0)
            End If

            ' Each refresh builds new DriveInfo objects, so the old selection is matched by root
            ' path. For example, if F:\ was selected among E:\ and F:\, F:\ is selected again
            ' after the refresh. If the drive is gone, the selection stays where the rebinding put
            ' it.
            For Each drive As DriveInfo In cmbDrives.Items
                If drive.RootDirectory.FullName = selectedDrive.RootDirectory.FullName Then
                    cmbDrives.SelectedItem = drive
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub OnTimerTick(sender As Object, e As EventArgs)
        RefreshDrives()
    End Sub

    Private Sub cmdCheckOutCurrent_Click(sender As Object, e As EventArgs) Handles cmdCheckOutCurrent.Click
        ' Nothing tells the caller there is no copy to run for the current location.
        m_start(Nothing)
    End Sub

    Private Sub cmdCheckOutUSB_Click(sender As Object, e As EventArgs) Handles cmdCheckOutUSB.Click
        ' The selected drive is read when the action runs, not when the button is clicked.
        m_start(Sub()
                    If m_CheckIn Then
                        m_CheckoutHelper.CopyRGOfflineDataFromRemovableDrive(DirectCast(cmbDrives.SelectedItem, DriveInfo))
                    Else
                        m_CheckoutHelper.CopyRGOfflineSystemToRemovableDrive(DirectCast(cmbDrives.SelectedItem, DriveInfo), True)
                    End If
                End Sub)
    End Sub
    Private Sub cmdCheckOutFolder_Click(sender As Object, e As EventArgs) Handles cmdCheckOutFolder.Click
        Using fbd As New FolderBrowserDialog
            fbd.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The start action may run after the dialog is disposed, so it takes the path read here.
                Dim selectedPath As String = fbd.SelectedPath
                m_start(Sub()
                            If m_CheckIn Then
                                m_CheckoutHelper.CopyRGOfflineDataFromFolder(selectedPath)
                            Else
                                m_CheckoutHelper.CopyRGofflineSystemToFolder(selectedPath)
                            End If
                        End Sub)
            End If
        End Using
    End Sub

    Private Sub cmdAbort_Click(sender As Object, e As EventArgs) Handles cmdAbort.Click
        ' Throws if AbortCheckInOut was never assigned.
        AbortCheckInOut.Invoke()
    End Sub

End Class
