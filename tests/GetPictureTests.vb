''' <summary>
''' Get Picture against the device stand-in (stubs/txt-device/start.sh), which must be running.
''' </summary>
Public Class GetPictureTests
    Inherits FormTest

    Private Const Screen As String = "/srv/txt-device/screen.raw"
    ''' <summary>
    ''' A new random folder for each test instance, so the file count of each test starts from zero.
    ''' </summary>
    Private ReadOnly Target As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Private Function GetPicture(root As Boolean) As String()
        IO.Directory.CreateDirectory(Target)
        OpenForm()
        ' Set after OpenForm because loading the form is expected to set the output path from the
        ' Setup file.
        APP_TARGET_PATH = Target
        Form.cmdSearchNewDevice.PerformClick()
        Form.cboDevices.SelectedItem = "127.0.0.1"
        If root Then Form.rbtUserRoot.PerformClick()
        Form.cmdGetPicture.PerformClick()
        ' The click runs to completion before returning, and afterwards both controls must be
        ' enabled again.
        Assert.True(Form.cmdGetPicture.Enabled)
        Assert.True(Form.cboDevices.Enabled)
        Return IO.Directory.GetFiles(Target)
    End Function

    <Fact>
    Public Sub StandardUserGetsTheScreenAsBmpInTheOutputFolder()
        ' 320 x 240 white pixels, low byte first, but for a red, a green and a blue one
        Dim frame(320 * 240 * 2 - 1) As Byte
        ' The frame holds 153600 bytes, two per pixel.
        For i = 0 To frame.Length - 1
            frame(i) = &HFF
        Next
        frame(0) = &H0 : frame(1) = &HF8
        frame(2) = &HE0 : frame(3) = &H7
        ' A row spans 320 * 2 = 640 bytes, so byte 640 starts the first pixel of the second row,
        ' which is checked at (0, 1).
        frame(640) = &H1F : frame(641) = &H0
        IO.File.WriteAllBytes(Screen, frame)

        Dim files = GetPicture(False)
        Assert.Equal("txtuser", Form.txtID.Text)
        Dim bmp = Assert.Single(files)
        ' The file name is expected to carry a date and time stamp.
        Assert.Matches("screenshot_\d{4}\.\d\d\.\d\d_\d\d\.\d\d\.\d\d\.bmp$", bmp)
        Using picture As New Bitmap(bmp)
            Assert.Equal(New Size(320, 240), picture.Size)
            Assert.Equal(Color.FromArgb(248, 0, 0), picture.GetPixel(0, 0))
            Assert.Equal(Color.FromArgb(0, 252, 0), picture.GetPixel(1, 0))
            Assert.Equal(Color.FromArgb(0, 0, 248), picture.GetPixel(0, 1))
            ' White is expected back as 248, 252, 248, not 255, so the lowest bits of each channel
            ' are not restored.
            Assert.Equal(Color.FromArgb(248, 252, 248), picture.GetPixel(319, 239))
        End Using
        Assert.StartsWith(Item(11), Form.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub RootGetsThePictureWithTheLoginOfTheConnectionTable()
        Dim files = GetPicture(True)
        Assert.Equal("txtroot", Form.txtID.Text)
        Assert.EndsWith(".bmp", Assert.Single(files))
    End Sub

    <Fact>
    Public Sub FailedLoginEndsWithNoConnectionAndNoPicture()
        ' This is the only device line, and it has a wrong password, so the root login must fail.
        WriteDevices("127.0.0.1 ID:txtroot PW:wrongpass")
        Dim files = GetPicture(True)
        Assert.Equal(Item(9) & "127.0.0.1", Form.ToolStripStatusLabel1.Text)
        Assert.Empty(files)
    End Sub

    ''' <summary>
    ''' The base Dispose closes the form and restores the data files, and the output folder is then
    ''' removed with its contents.
    ''' </summary>
    Public Overrides Sub Dispose()
        MyBase.Dispose()
        If IO.Directory.Exists(Target) Then IO.Directory.Delete(Target, True)
    End Sub
End Class
