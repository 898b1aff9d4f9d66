Imports GarlaRen.Begehung
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure
Imports TORTERIO.XMLStructure.XMLDocument

''' <summary>
''' Does the host's part: makes the project with the data source read from an XML file active,
''' loads BegehungDataService and hands it a document, then shows ucCheckout for one RG.
''' </summary>
Module Program

    ''' <summary>
    ''' Exactly six arguments are needed and the sixth must be "checkout" or "checkin"; anything
    ''' else prints the usage line and returns exit code 2.
    ''' </summary>
    Function Main(args As String()) As Integer
        If args.Length <> 6 OrElse (args(5) <> "checkout" AndAlso args(5) <> "checkin") Then
            Console.Error.WriteLine("usage: GarlaRenBegehung.Example.exe <data.xml> <RGDataPath> <RGOfflineAppFolder> <RGOfflineAppPath> <rgId> checkout|checkin")
            Return 2
        End If

        ' The project and its data source are set up before the plug-in is loaded and handed a
        ' document; ReadXml fills the data source's tables from the file named by the first
        ' argument.
        Dim dataSource As New TORTERIODataSource("DRARALIO_SQLServer")
        dataSource.ReadXml(args(0))
        XMLProject.ActiveProject = New XMLProject()
        XMLProject.ActiveProject.DataSources.Add(dataSource)
        Dim plugIn = PlugInManager.Instance.LoadPlugIn(GetType(BegehungDataService))
        plugIn.XMLDocChanged(New XMLDoc())

        ' These shared paths are set before ucCheckout is created, since the control hands them on
        ' to its CheckoutHelper.
        BegehungMain.RGDataPath = args(1)
        BegehungMain.RGOfflineAppFolder = args(2)
        BegehungMain.RGOfflineAppPath = args(3)
        Dim checkout As New ucCheckout(New Guid(args(4))) With {.Dock = DockStyle.Fill}
        Dim form As New Form With {.Text = "RG " & args(5), .ClientSize = checkout.Size}
        form.Controls.Add(checkout)
        ' Closing the form ends Application.Run below, so aborting also leads to the plug-in
        ' shutdown.
        checkout.AbortCheckInOut = AddressOf form.Close
        ' The check-out or check-in only starts once the control's Load has fired, that is, when
        ' the form is shown.
        AddHandler checkout.Load, Sub()
                                      If args(5) = "checkin" Then
                                          checkout.StartCheckIn(AddressOf Start, Nothing, Nothing)
                                      Else
                                          checkout.StartCheckout(AddressOf Start, Nothing, Nothing)
                                      End If
                                  End Sub
        Application.Run(form)

        Console.WriteLine("ShutDownPlugIn: " & plugIn.ShutDownPlugIn())
        Return 0
    End Function

    ''' <summary>
    ''' A Nothing action keeps the current data directory; an exception from the action is caught
    ''' and printed, so the form stays open.
    ''' </summary>
    Private Sub Start(action As Action)
        If action Is Nothing Then
            Console.WriteLine("Keeping the current data directory.")
            Return
        End If
        Try
            action()
            Console.WriteLine("Done.")
        Catch ex As Exception
            Console.WriteLine("Failed: " & ex.Message)
        End Try
    End Sub
End Module
