Imports System.IO

''' <summary>
''' Check-out and check-in of one RG between RGDataPath and a chosen folder. Runs with
''' MONO_IOMAP=all, so "AppData\RGData" is a folder inside a folder.
''' </summary>
Public Class CheckoutHelperTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder under the temp path, which Dispose deletes with everything in
    ''' it.
    ''' </summary>
    Private ReadOnly m_Root As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
    Private ReadOnly m_RgId As Guid = Guid.NewGuid()
    Private ReadOnly m_Database As String = "BGH__" & m_RgId.ToString() & ".sdf"
    ''' <summary>
    ''' A second database for another id shows that only the file named after m_RgId is touched.
    ''' </summary>
    Private ReadOnly m_OtherDatabase As String = "BGH__" & Guid.NewGuid().ToString() & ".sdf"
    Private ReadOnly m_DataPath As String = Path.Combine(m_Root, "Data")
    Private ReadOnly m_AppFolder As String = Path.Combine(m_Root, "App")
    Private ReadOnly m_Target As String = Path.Combine(m_Root, "Target")
    Private ReadOnly m_Helper As CheckoutHelper

    Public Sub New()
        ' A file in a "bin" subfolder checks that nested folders of the app are copied.
        Directory.CreateDirectory(Path.Combine(m_AppFolder, "bin"))
        Directory.CreateDirectory(m_DataPath)
        Directory.CreateDirectory(m_Target)
        File.WriteAllText(Path.Combine(m_AppFolder, "RGOffline.exe"), "app")
        File.WriteAllText(Path.Combine(m_AppFolder, "bin", "lib.dll"), "lib")
        File.WriteAllText(Path.Combine(m_DataPath, m_Database), "rg")
        File.WriteAllText(Path.Combine(m_DataPath, m_OtherDatabase), "other")
        ' The arguments go in this order: app file, app folder, data path, RG id.
        m_Helper = New CheckoutHelper(Path.Combine(m_AppFolder, "RGOffline.exe"), m_AppFolder, m_DataPath, m_RgId)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(m_Root, True)
    End Sub

    <Fact>
    Public Sub CheckoutToFolderMovesOnlyTheRGDatabaseAndCopiesTheApp()
        m_Helper.CopyRGofflineSystemToFolder(m_Target)

        ' The app folder's contents land under Target\RGOffline, while RGOffline.exe lands
        ' directly in Target.
        Assert.True(File.Exists(Path.Combine(m_Target, "RGOffline", "bin", "lib.dll")))
        Assert.True(File.Exists(Path.Combine(m_Target, "RGOffline.exe")))
        ' Only the RG database reaches AppData\RGData, and it is gone from the data path, so it
        ' was moved, not copied.
        Assert.Equal({m_Database}, Directory.GetFiles(Path.Combine(m_Target, "AppData", "RGData")).Select(AddressOf Path.GetFileName))
        Assert.Equal({m_OtherDatabase}, Directory.GetFiles(m_DataPath).Select(AddressOf Path.GetFileName))
    End Sub

    <Fact>
    Public Sub CheckinFromFolderMovesTheRGDatabaseBack()
        Dim rgData = Path.Combine(m_Target, "AppData", "RGData")
        Directory.CreateDirectory(rgData)
        File.Move(Path.Combine(m_DataPath, m_Database), Path.Combine(rgData, m_Database))
        ' notes.sdf does not match the RG's file name, so check-in leaves it where it is.
        File.WriteAllText(Path.Combine(rgData, "notes.sdf"), "notes")

        m_Helper.CopyRGOfflineDataFromFolder(m_Target)

        ' The content "rg" shows the same file came back.
        Assert.Equal("rg", File.ReadAllText(Path.Combine(m_DataPath, m_Database)))
        Assert.Equal({"notes.sdf"}, Directory.GetFiles(rgData).Select(AddressOf Path.GetFileName))
    End Sub

    <Fact>
    Public Sub CheckoutWithoutAppFolderThrowsBeforeAnythingIsCopied()
        ' With the app folder gone the helper throws, and neither the target nor the data path has
        ' changed.
        Directory.Delete(m_AppFolder, True)

        Assert.Throws(Of DirectoryNotFoundException)(Sub() m_Helper.CopyRGofflineSystemToFolder(m_Target))
        Assert.False(File.Exists(Path.Combine(m_Target, "RGOffline.exe")))
        Assert.True(File.Exists(Path.Combine(m_DataPath, m_Database)))
    End Sub
End Class
