' Runs a Windows Forms editor for a virtual disk: the constructor loads and checks a runtime
' licence, then the menu handlers open a movie container, list its virtual files, and add, create,
' edit, copy out, delete and commit them. The isOpen flag is the shared state: RefreshList fills
' the list box only while a disk is open, and RefreshMenu enables items from that flag and from
' the list selection. Every handler that changes the disk contents or the open state ends by
' calling RefreshList, RefreshMenu or both.
Imports System.IO
Imports BBFlashBackVDisk

Public Class MainForm

    Enum LicenseType
        Basic = 0
        Professional = 1
        Advantage = 2
    End Enum

    Private Disk As BBFlashBackVDisk.FBVDisk

    ''' <summary>
    ''' Returns the licence level only for Professional or Advantage. A failed query, a Basic
    ''' licence or an unmapped integer (for example 3) throws.
    ''' </summary>
    Private Function TestLicence() As LicenseType
        Dim license As Integer
        If Not Disk.GetLicenceInfo(license) Then
            Throw New Exception("You should have valid licence to run this sample.")
        Else
            Dim type As LicenseType = license
            Select Case type
                Case LicenseType.Basic
                    Throw New Exception("Wrong license type, please purchase professional \n or advantage product license for using BB Flashback SDK")
                Case LicenseType.Professional, LicenseType.Advantage
                    Return type
                Case Else
                    Throw New Exception("Unknown license type")
            End Select
        End If
    End Function
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' If licensing fails, the message is shown and the exception is rethrown, so the form is
        ' never constructed.
        Try
            Disk = New FBVDiskClass
            Disk.SetRuntimeLicence("YOUR_RUNTIME_LICENCE_KEY")
            Dim licType As LicenseType = TestLicence()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "BB Flashback Virtual Disk")
            Throw ex
        End Try

    End Sub


#End Region

    ''' <summary>
    ''' Disables every item and then enables by state. A closed disk offers only Open. Copy, Edit
    ''' and Delete also need a selected row.
    ''' </summary>
    Private Sub RefreshMenu()
        miOpen.Enabled = False
        miClose.Enabled = False
        miSave.Enabled = False
        miCopy.Enabled = False
        miAdd.Enabled = False
        miCreate.Enabled = False
        miEdit.Enabled = False
        miDelete.Enabled = False

        If isOpen Then
            miClose.Enabled = True
            miSave.Enabled = True
            miAdd.Enabled = True
            miCreate.Enabled = True
            If (lbFiles.SelectedIndex >= 0) Then
                miCopy.Enabled = True
                miEdit.Enabled = True
                miDelete.Enabled = True
            End If
        Else
            miOpen.Enabled = True
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' isOpen already defaults to False, so this first refresh leaves only Open enabled.
        RefreshMenu()
        isOpen = False
        ' Points the dialog at a Movies folder three levels above the executable's directory.
        openFileDialog.InitialDirectory = (Path.GetDirectoryName(Application.ExecutablePath) & "\..\..\..\Movies\")
    End Sub

    ''' <summary>
    ''' Lists the virtual files in the disk's index order and selects the first, so that the next
    ''' RefreshMenu call enables the per-file items.
    ''' </summary>
    Private Sub RefreshList()
        Dim i As Integer
        Dim fname As String
        lbFiles.Items.Clear()
        If isOpen Then
            For i = 0 To Disk.FilesCount - 1
                fname = Disk.GetFile(i)
                lbFiles.Items.Add(fname)
            Next
            If Disk.FilesCount > 0 Then
                lbFiles.SelectedIndex = 0
            End If
        End If
    End Sub


    Private Sub miOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miOpen.Click
        openFileDialog.Filter = "FlashBack movies (*.fbr)|*.fbr"
        If openFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim error_ As Integer
            ' The library reports its status through error_, and only zero counts as a successful
            ' open.
            Disk.Open(openFileDialog.FileName, VDISK_FLAGS.VDISK_OPEN_READ_WRITE, error_)
            isOpen = (error_ = 0)
            ' The list is filled before the menu is refreshed, so the selection it sets is already
            ' present when Copy, Edit and Delete are enabled.
            RefreshList()
            RefreshMenu()
        End If
    End Sub

    Dim isOpen As Boolean

    Private Sub miClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miClose.Click
        If isOpen Then
            Disk.Close()
            isOpen = False
            ' With isOpen now False, the list is emptied and the menu returns to offering only
            ' Open.
            RefreshList()
            RefreshMenu()
        End If
    End Sub

    Private Sub miSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSave.Click
        If isOpen Then
            Disk.Commit()
        End If
    End Sub

    Private Sub miCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miCopy.Click
        ' Because And does not short-circuit, the dialog is shown before the selection is tested.
        If saveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK _
                    And lbFiles.SelectedIndex >= 0 Then
            Dim error_ As Integer
            Dim vfname = Disk.GetFile(lbFiles.SelectedIndex)
            Disk.CopyVFileToExternalFile(vfname, saveFileDialog.FileName, error_)
        End If
    End Sub

    Private Sub miExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExit.Click
        ' The disk is closed before the application exits.
        If isOpen Then
            isOpen = False
            Disk.Close()
        End If
        Application.Exit()
    End Sub

    Private Sub miAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAdd.Click
        ' An empty filter removes the .fbr filter left by Open, so every file is listed.
        openFileDialog.Filter = ""
        If openFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The external file's full path also becomes the virtual file's name.
            Disk.CopyExternalFileToVFile(openFileDialog.FileName, openFileDialog.FileName)
            RefreshList()
        End If
    End Sub

    Private Sub miCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miCreate.Click
        Dim f As New FileForm
        f.Text = "Create File"

        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim nfile = Disk.CreateFile(f.tbFilename.Text, FILE_FLAGS.FILE_DEFAULT)
            ' Uses the system default encoding, so "abc" gives count 3.
            Dim count As Integer = System.Text.Encoding.Default.GetByteCount(f.tbText.Text)
            Dim buffer As Byte() = System.Text.Encoding.Default.GetBytes(f.tbText.Text)
            ' Write takes the first byte by reference plus a length. Empty text skips the call,
            ' since an empty array has no element 0.
            If count > 0 Then nfile.Write(buffer(0), count)
            nfile.Close()
            RefreshList()
        End If
        f.Dispose()
    End Sub

    Private Sub miDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miDelete.Click
        If lbFiles.SelectedIndex >= 0 Then
            Dim vfname = Disk.GetFile(lbFiles.SelectedIndex)
            Try
                Disk.DeleteFile(vfname)
            Catch ex As ArgumentException
                MessageBox.Show(ex.Message)
            End Try
            RefreshList()
        End If
    End Sub

    Private Sub miEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miEdit.Click
        If lbFiles.SelectedIndex >= 0 Then
            Dim f As New FileForm
            f.Text = "Edit File"
            ' The name is locked because the save below writes back to the same name.
            f.tbFilename.Enabled = False
            Dim vfname As String = Disk.GetFile(lbFiles.SelectedIndex)
            f.tbFilename.Text = vfname
            Dim file = Disk.OpenFile(vfname, VDISK_FLAGS.VDISK_OPEN_READ_WRITE)
            ' CInt throws OverflowException for sizes above Integer.MaxValue. A VB array bound is
            ' an upper index, so a 5-byte file gives a 6-element buffer, of which Read fills the
            ' first 5.
            Dim buffer(CInt(file.Size)) As Byte
            file.Read(buffer(0), CInt(file.Size))
            file.Close()
            f.tbText.Text = System.Text.Encoding.Default.GetString(buffer)
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The text is written to the virtual file made anew, so nothing of the old text stays.
                file = Disk.CreateFile(vfname, FILE_FLAGS.FILE_DEFAULT)
                Dim wbuff = System.Text.Encoding.Default.GetBytes(f.tbText.Text)
                If wbuff.Length > 0 Then file.Write(wbuff(0), wbuff.Length)
                file.Close()
            End If
            f.Dispose()
        End If
    End Sub

    Private Sub miAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAbout.Click
        ' The about dialog is shown modally.
        Dim aboutForm As New AboutForm()
        aboutForm.ShowDialog()
    End Sub

End Class
