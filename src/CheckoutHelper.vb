' Moves an offline application and one per-ID database file between local folders and a removable
' drive or another folder. The constructor fixes three paths and an ID. The public copy methods
' build the target layout, with RGOffline for the application folder and AppData\RGData for data,
' and then delegate to the recursive DirectoryCopy. DirectoryCopy filters by extension and exact
' file name and can delete each source file after copying it, so data transfers act as moves. The
' only data file ever moved is BGH__<id>.sdf.
Imports System.IO

Public Class CheckoutHelper
    ' https://msdn.microsoft.com/en-us/library/bb762914(v=vs.110).aspx

    Private _RGOfflineAppPath As String

    Public Property RGOfflineAppPath() As String
        Get
            Return _RGOfflineAppPath
        End Get
        Set
            _RGOfflineAppPath = Value
        End Set
    End Property
    Private _RGOfflineAppFolder As String

    Public Property RGOfflineAppFolder() As String
        Get
            Return _RGOfflineAppFolder
        End Get
        Set
            _RGOfflineAppFolder = Value
        End Set
    End Property
    Private _RGDataPath As String

    Public Property RGDataPath() As String
        Get
            Return _RGDataPath
        End Get
        Set
            _RGDataPath = Value
        End Set
    End Property

    ''' <summary>
    ''' The default Guid string is 36 lowercase hyphenated characters, so the file name is "BGH__"
    ''' plus those characters plus ".sdf". Name matching is exact and case-sensitive.
    ''' </summary>
    Private m_rgId As Guid
    Public Sub New(rgOfflineAppPath As String, rgOfflineAppFolder As String, rgDataPath As String,
        rgId As Guid)
        Me.RGDataPath = rgDataPath
        Me.RGOfflineAppFolder = rgOfflineAppFolder
        Me.RGOfflineAppPath = rgOfflineAppPath
        m_rgId = rgId
    End Sub
    ''' <summary>
    ''' Drives are filtered only by type, so a removable drive with no media can still be returned.
    ''' </summary>
    Public Function GetRemoveableDrives() As List(Of DriveInfo)
        Dim drives = From drive In DriveInfo.GetDrives() Where drive.DriveType = DriveType.Removable
        Return drives.ToList()
    End Function

    ''' <summary>
    ''' The target is the drive root. For a root of E:\, the application goes to E:\RGOffline, the
    ''' data to E:\AppData\RGData, and the application file to E:\.
    ''' </summary>
    Public Sub CopyRGOfflineSystemToRemovableDrive(drive As DriveInfo, writeAutorun As Boolean)
        Dim targetFolder = drive.RootDirectory.FullName

        CopyRGofflineSystemToFolder(targetFolder)

    End Sub

    Public Sub CopyRGOfflineDataFromRemovableDrive(drive As DriveInfo)
        ' This reads from the same AppData\RGData layout that CopyRGofflineSystemToFolder writes.
        Dim sourceFolder As String = Path.Combine(drive.RootDirectory.FullName, "AppData\RGData")
        CopyRGOfflineDataFromPath(sourceFolder)
    End Sub
    Public Sub CopyRGOfflineDataFromFolder(folder As String)
        Dim sourceFolder As String = Path.Combine(folder, "AppData\RGData")
        CopyRGOfflineDataFromPath(sourceFolder)
    End Sub

    ''' <summary>
    ''' The matching file is moved into RGDataPath, overwriting any existing copy and deleting the
    ''' source. If the path does not exist, DirectoryNotFoundException is thrown.
    ''' </summary>
    Public Sub CopyRGOfflineDataFromPath(path As String)
        ' Copy the rgData database of the current RG from the rgData directory
        ' of the offline RG-System.
        DirectoryCopy(path,
            RGDataPath, copySubDirs:=False, overwriteExisting:=True,
            extFilter:={".sdf"},
            deleteAfterCopy:=True, fileFilter:={"BGH__" & m_rgId.ToString() & ".sdf"})
    End Sub

    ''' <summary>
    ''' The application folder is copied recursively and its source is kept. The data file is then
    ''' moved, so afterwards the only copy is in the target until it is copied back. A failure in an
    ''' earlier step stops the later ones.
    ''' </summary>
    Public Sub CopyRGofflineSystemToFolder(folder As String)

        ' RG Offline Applikation auf Stick kopieren um installation zuverbessern:
        DirectoryCopy(RGOfflineAppFolder, Path.Combine(folder, "RGOffline"),
            copySubDirs:=True, overwriteExisting:=True, extFilter:=Nothing, deleteAfterCopy:=False, fileFilter:=Nothing)

        ' Alle Anwenderdaten in den App_Data Ordner des Sticks kopieren:
        DirectoryCopy(RGDataPath, Path.Combine(folder, "AppData\RGData"),
            copySubDirs:=False, overwriteExisting:=True, extFilter:={".sdf"},
            deleteAfterCopy:=True, fileFilter:={"BGH__" & m_rgId.ToString() & ".sdf"})

        ' The single application file is placed at the target root, and an existing file there is
        ' replaced.
        File.Copy(RGOfflineAppPath, Path.Combine(folder, Path.GetFileName(RGOfflineAppPath)), overwrite:=True)

    End Sub

    Private Shared Sub DirectoryCopy(sourceDirName As String, destDirName As String,
        copySubDirs As Boolean, overwriteExisting As Boolean, extFilter As String(),
        deleteAfterCopy As Boolean, fileFilter As String())
        ' Get the subdirectories for the specified directory.
        ' If the destination directory doesn't exist, create it.
        ' Get the files in the directory and copy them to the new location.
        ' If copying subdirectories, copy them and their contents to new location.
        Dim dir As New DirectoryInfo(sourceDirName)
        ' The check runs before any destination folder is created, so a missing source leaves
        ' nothing behind.
        If Not dir.Exists Then
            Throw New DirectoryNotFoundException("Source directory does not exist or could not be found: " & sourceDirName)
        End If

        ' Subdirectories are listed before the destination is created. A destination inside the
        ' source is therefore not recursed into by this call.
        Dim dirs As DirectoryInfo() = dir.GetDirectories()

        If Not Directory.Exists(destDirName) Then
            Directory.CreateDirectory(destDirName)
        End If

        Dim Files As FileInfo() = dir.GetFiles()
        For Each currentFile As FileInfo In Files
            ' GetExtension includes the dot, and Contains is case-sensitive, so ".SDF" would not
            ' match ".sdf". When both filters are Nothing, every file is copied.
            If extFilter Is Nothing OrElse extFilter.Contains(Path.GetExtension(currentFile.FullName)) Then
                If fileFilter Is Nothing OrElse fileFilter.Contains(currentFile.Name) Then
                    Dim temppath As String = Path.Combine(destDirName, currentFile.Name)
                    ' With overwriteExisting False, an existing target file makes CopyTo throw.
                    currentFile.CopyTo(temppath, overwriteExisting)
                    If deleteAfterCopy Then
                        ' The source is deleted only after a successful copy. If CopyTo throws,
                        ' the source file stays in place.
                        File.Delete(currentFile.FullName)
                    End If

                End If
            End If
        Next

        If copySubDirs Then
            For Each subdir As DirectoryInfo In dirs
                Dim temppath As String = Path.Combine(destDirName, subdir.Name)
                ' The same filters and delete flag apply at every level of the recursion.
                DirectoryCopy(subdir.FullName, temppath, copySubDirs, overwriteExisting, extFilter, deleteAfterCopy, fileFilter)
            Next
        End If
    End Sub

End Class
