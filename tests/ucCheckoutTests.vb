''' <summary>
''' The control in a shown form, as the program that checks an RG out or in shows it. Mono on
''' Linux reports no drive as Removable, so the drive list stays empty here.
''' </summary>
Public Class ucCheckoutTests
    Implements IDisposable

    ''' <summary>
    ''' Showing the form and processing pending messages lets the control's Load run before each
    ''' test.
    ''' </summary>
    Private ReadOnly m_Form As New Form()
    Private ReadOnly m_Control As New ucCheckout(Guid.NewGuid())
    ''' <summary>
    ''' Each action the control hands to the start callback is recorded, including Nothing.
    ''' </summary>
    Private ReadOnly m_Started As New List(Of Action)

    Public Sub New()
        m_Form.Controls.Add(m_Control)
        m_Form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Form.Dispose()
    End Sub

    ''' <summary>
    ''' Only the control's direct children are searched, by name.
    ''' </summary>
    Private Function Child(Of T As Control)(name As String) As T
        Return DirectCast(m_Control.Controls(name), T)
    End Function

    Private Sub StartCheckout()
        m_Control.StartCheckout(AddressOf m_Started.Add, Nothing, Nothing)
    End Sub

    <Fact>
    Public Sub CurrentDirectoryButtonStartsWithNothing()
        ' The current-directory button hands Nothing to the start callback, once.
        StartCheckout()
        Child(Of Button)("cmdCheckOutCurrent").PerformClick()

        Assert.Equal(1, m_Started.Count)
        Assert.Null(m_Started(0))
    End Sub

    <Fact>
    Public Sub AbortButtonCallsAbortCheckInOut()
        Dim aborted = 0
        m_Control.AbortCheckInOut = Sub() aborted += 1
        StartCheckout()
        Child(Of Button)("cmdAbort").PerformClick()

        Assert.Equal(1, aborted)
    End Sub

    <Fact>
    Public Sub CheckInSwitchesTheImagesAndOffersNoDrive()
        ' The image is taken before check-in, and after it each of the three buttons has a
        ' different Bitmap.
        Dim checkoutImage = Child(Of Button)("cmdCheckOutFolder").Image
        m_Control.StartCheckIn(AddressOf m_Started.Add, Nothing, Nothing)

        For Each name In {"cmdCheckOutCurrent", "cmdCheckOutUSB", "cmdCheckOutFolder"}
            Dim image = Child(Of Button)(name).Image
            Assert.IsType(Of Bitmap)(image)
            Assert.NotSame(checkoutImage, image)
        Next
        ' With no removable drive, the USB button is disabled and the drive list is hidden.
        Assert.False(Child(Of Button)("cmdCheckOutUSB").Enabled)
        Assert.False(Child(Of ComboBox)("cmbDrives").Visible)
    End Sub

    <Fact>
    Public Sub DriveListRefreshesEveryFiveSeconds()
        StartCheckout()
        Dim drives = Child(Of ComboBox)("cmbDrives").DataSource

        ' After 4.5 seconds the drive list is the same object; by 6.5 seconds it has been
        ' replaced, which fits a refresh every five seconds.
        PumpMessages(4.5)
        Assert.Same(drives, Child(Of ComboBox)("cmbDrives").DataSource)
        PumpMessages(2)
        Assert.NotSame(drives, Child(Of ComboBox)("cmbDrives").DataSource)
    End Sub

    ''' <summary>
    ''' Pumping messages lets the control's timer fire on this thread, and the short sleep keeps the
    ''' loop from spinning.
    ''' </summary>
    Private Shared Sub PumpMessages(seconds As Double)
        Dim until = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub
End Class
