Imports Tamir.SharpSsh

Public Class frmMain
    Private Shared ssh(1) As SshShell
    Private Shared sftp(1) As Sftp
    Private ShowCopyrightWindow As Boolean
    Private ShowParameterWindow As Boolean
    Private NoLoginText As String

#Region "Formular Aktionen"

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    Tasks when closing the screenshot tool
        'Input:     through system
        'Returns:   -
        'Updated:   05.01.2015
        '---------------------------------------------------------------------------------------------------------------
        'save the application seetings
        SaveApplicationSettings()

        'save the connection data into the device.par
        SaveConnectionTable()
    End Sub

    ''' <summary>
    ''' The order matters. Settings must be loaded before the window size and language are used, and
    ''' the language items must be loaded before LanguageRefesh reads Item.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    Initialize the screenshot form on startup
        'Input:     through system
        'Returns:   -
        'Updated:   08.01.2015
        '---------------------------------------------------------------------------------------------------------------
        Me.Text = "txtScreenShot  " & Application.ProductVersion & "  **Freeware**  " & Application.CompanyName
        
        'load application setting from machine

        LoadApplicationSettings()

        System.Windows.Forms.Application.DoEvents()

        'init copyright display to false
        ShowCopyrightWindow = False

        'define the window size
        ' Setting the size raises Resize, which writes the new size back into APP_WINDOW_WIDTH and
        ' APP_WINDOW_HEIGHT, so both are read before either is set.
        Me.Size = New Size(Val(APP_WINDOW_WIDTH), Val(APP_WINDOW_HEIGHT))

        'set the window to the center of the screen
        Me.CenterToScreen()
        
        'set the start language
        LoadLanguages()
        ' Setting SelectedItem a few lines below raises cboLanguages_SelectedIndexChanged, which
        ' loads the same language items a second time.
        LoadLanguageItems(APP_LANGUAGE_NAME)
        
        'load the connection data into the connectiontabe
        LoadConnectionTable()

        'refresh all texts on the form 
        LanguageRefesh()

        'fill up the item list
        cboLanguages.Items.Clear()
        ' LanguageGrpName(0) holds the number of languages as text, and the names are stored in
        ' positions 1 to n.
        For i = 1 To Val(LanguageGrpName(0))
            cboLanguages.Items.Add(LanguageGrpName(i))
        Next
        'make the language name visible if the combobox
        cboLanguages.SelectedItem = APP_LANGUAGE_NAME
        
        'put all controls in the right sapce
        ControlPositionsSetup()

        'set to standard user as default
        rbtUserStandard.Checked = True
    End Sub

#End Region

#Region "Sprache"

    ''' <summary>
    ''' APP_LANGUAGE_NAME is updated here so that the next save keeps the language the user chose.
    ''' </summary>
    Private Sub cboLanguages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLanguages.SelectedIndexChanged
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    select a new language
        'Input:     through system
        'Returns:   -
        'Updated:   06.01.2015
        '---------------------------------------------------------------------------------------------------------------

        'delete text
        ToolStripStatusLabel1.Text = ""

        'get language name
        APP_LANGUAGE_NAME = cboLanguages.SelectedItem

        'get the language items (StreamReader might be better than dictionary)
        LoadLanguageItems(cboLanguages.SelectedItem)

        'refresh all texts on the form 
        LanguageRefesh()

    End Sub

    ''' <summary>
    ''' Every index used here must exist in the loaded language items.
    ''' </summary>
    Private Sub LanguageRefesh()
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    refresh all the texts on the screenshot form and go
        'Input:     -
        'Returns:   -
        'Updated:   06.01.2015
        '---------------------------------------------------------------------------------------------------------------
        Me.cmdSearchNewDevice.Text = Item(2)
        Me.cmdPrgEnd.Text = Item(5)
        Me.cmdGetPicture.Text = Item(12)
        Me.cmdCopyrightWindow.Text = Item(13)
        Me.cmdParameterWindow.Text = Item(14)
        Me.cmdFindPath.Text = Item(16)

        Me.lblFindNewDevice.Text = Item(3)
        Me.lblLanguage.Text = Item(4)
        Me.lblOutputPath.Text = Item(15)
        Me.lblLoginData.Text = Item(17)
        Me.lblConnectionTabelle.Text = Item(21)

        Me.rbtUserStandard.Text = Item(19)
        Me.rbtUserRoot.Text = Item(20)
        Me.grbUserDefinition.Text = Item(18)

        Me.dgvConnectionTable.Columns("ColumnIP").HeaderText = Item(22)
        Me.dgvConnectionTable.Columns("ColumnUser").HeaderText = Item(23)
        Me.dgvConnectionTable.Columns("ColumnPassword").HeaderText = Item(24)
    End Sub

#End Region

#Region "screenshot functions"

    Private Sub LoadActiveDevices()
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    Find all active devices out of the list devices.par and store the active devices in 
        '           the combobox cboDevices. The first device will be choosen. 
        '           Ping by IP address, no DNS name resolution.
        'Input:     -
        'Returns:   -
        'Updated:   07.01.2015
        '---------------------------------------------------------------------------------------------------------------
        On Error Resume Next

        'clear connection list 
        cboDevices.Items.Clear()
        
        'get number of devices in devices.par
        Me.Cursor = Cursors.WaitCursor

        'number of device entries in devices.par
        Dim nrOfEntries As Int16 = 0
        Dim tmpPosition

        ' The first pass only counts lines so the progress bar maximum can be set. Both passes
        ' skip the two header lines and stop at the first empty line or at end of file, so any
        ' lines after a blank line are ignored.
        Using reader As New IO.StreamReader(Application.StartupPath & "\txtScreenShooter.Devices.par")
            'read device.par 2 lines
            Dim x As String
            x = reader.ReadLine()
            x = reader.ReadLine()
            Do
                x = reader.ReadLine()
                ' The final read that ends the loop is counted too, and the second pass increments
                ' once per read as well. With three device lines, nrOfEntries is 4 and the bar
                ' ends exactly at its maximum.
                nrOfEntries += 1
            Loop Until Len(x) = 0
        End Using

        'Manage the task list
        ToolStripStatusLabel1.Text = Item(1)
        ToolStripProgressBar1.Visible = True
        ToolStripProgressBar1.Maximum = nrOfEntries
        ToolStripProgressBar1.Value = 0
        Application.DoEvents()

        'search choosen device
        Using reader As New IO.StreamReader(Application.StartupPath & "\txtScreenShooter.Devices.par")
            'read one line
            Dim x As String
            x = reader.ReadLine()
            x = reader.ReadLine()
            Do
                x = reader.ReadLine()
                'show progress
                ToolStripProgressBar1.Value += 1

                If Len(x) > 0 Then
                    'find ID: in input string
                    tmpPosition = InStr(x, "ID:")

                    ' A device line has the form "address ID:user PW:password". The address is the
                    ' text before "ID:" with all spaces removed. A line without "ID:" is used
                    ' whole, including any spaces.
                    If tmpPosition > 0 Then
                        'cut the string before ID:
                        x = Strings.Left(x, tmpPosition - 1)
                        'cut the spaces in the line
                        x = Replace(x, " ", "")

                    End If


                    ' The Ping timeout is given in milliseconds, so a device counts as reachable
                    ' only if it answers within 1 ms.
                    If pingDevice(x) Then
                        cboDevices.Items.Add(x)

                        'choose the first device as default
                        If IsNothing(cboDevices.Text) Or cboDevices.Text = "" Then
                            ' cboDevices is sorted, but the default text is the first reachable
                            ' device in file order.
                            cboDevices.Text = x
                        End If
                    End If
                End If
            Loop Until Len(x) = 0
        End Using

        ' This pause keeps the full progress bar visible briefly before it is hidden.
        Threading.Thread.Sleep(500)
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

        'delete text
        ToolStripStatusLabel1.Text = ""

        'set curser to Default
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A ping that throws, for a name that can't be resolved or with no network, counts as no
    ''' answer, so the search goes on with the next line of devices.par.
    ''' </summary>
    Private Function pingDevice(ByVal ComputerIP As String) As Boolean
        On Error Resume Next
        pingDevice = False
        pingDevice = My.Computer.Network.Ping(ComputerIP, 1)
    End Function

    Private Sub cmdSearchNewDevice_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearchNewDevice.Click
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    starts the method to find new devices
        'Input:     through system
        'Returns:   -
        'Updated:   06.01.2015
        '---------------------------------------------------------------------------------------------------------------
        On Error Resume Next

        'delete text
        ToolStripStatusLabel1.Text = ""
        'delete combobox items
        cboDevices.Text = ""
        'delete ID and PW
        txtID.Text = ""
        txtPW.Text = ""
        'show text
        Application.DoEvents()

        LoadActiveDevices()

    End Sub

    ''' <summary>
    ''' This runs the whole capture in order: command, transfer, conversion, then deletion of
    ''' screenshot.raw. Each failure sentinel jumps to L0, which skips the later steps. The result
    ''' of convertPicture is not checked, so the raw file is deleted even when conversion failed.
    ''' </summary>
    Private Sub cmdGetPicture_Click(sender As System.Object, e As System.EventArgs) Handles cmdGetPicture.Click
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    send command to device to get screenshot (text and vga display mode),
        '           ftp transfer of files to local PC, and convert the screenshot.raw file
        'Input:     through system
        'Returns:   -
        'Updated:   08.01.2015
        '---------------------------------------------------------------------------------------------------------------
        On Error Resume Next

        'Set form
        cmdSearchNewDevice.Enabled = False
        lblFindNewDevice.Enabled = False
        cboDevices.Enabled = False
        grbUserDefinition.Enabled = False
        lblLoginData.Enabled = False
        txtID.Enabled = False
        txtPW.Enabled = False
        cmdGetPicture.Enabled = False
        cmdParameterWindow.Enabled = False
        cmdCopyrightWindow.Enabled = False

        Dim tmpString As String

        'set curser to wait child
        Me.Cursor = Cursors.WaitCursor

        System.Windows.Forms.Application.DoEvents()

        'send screenshot command
        ToolStripStatusLabel1.Text = ""
        tmpString = sendScreenShotCmd(cboDevices.Text, txtID.Text, txtPW.Text)

        ' These checks compare against the exact strings that sendScreenShotCmd and
        ' transferPicture return. Any change to those strings must be made in both places.
        If tmpString = "sentScreenShotCmd error" Then
            GoTo L0
        End If

        'transfer screenshot files
        If rbtUserStandard.Checked Then
            ' Only one radio button in the group can be checked, so at most one of these two
            ' transfers runs.
            tmpString = transferPicture(cboDevices.Text, TXT_SCREENSHOT_PATH_STANDARDUSER, APP_TARGET_PATH, txtID.Text, txtPW.Text)
            If tmpString = "transferPicture error" Then
                GoTo L0
            End If
        End If

        If rbtUserRoot.Checked Then
            tmpString = transferPicture(cboDevices.Text, TXT_SCREENSHOT_PATH_ROOT, APP_TARGET_PATH, txtID.Text, txtPW.Text)
            If tmpString = "transferPicture error" Then
                GoTo L0
            End If
        End If

        'convert screenshot
        tmpString = convertPicture(APP_TARGET_PATH)

        'delete the raw screenshot file after the conversion (data protection)
        My.Computer.FileSystem.DeleteFile(APP_TARGET_PATH + "\screenshot.raw")


' Both success and every failure path reach this point, so the controls are always re-enabled.
L0:
        'Set form
        cmdSearchNewDevice.Enabled = True
        lblFindNewDevice.Enabled = True
        cboDevices.Enabled = True
        grbUserDefinition.Enabled = True
        lblLoginData.Enabled = True
        txtID.Enabled = True
        txtPW.Enabled = True
        cmdGetPicture.Enabled = True
        cmdParameterWindow.Enabled = True
        cmdCopyrightWindow.Enabled = True

        'set curser to Default
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The function returns the error sentinel unless the full command sequence finishes. The user
    ''' type is read from the radio buttons, not passed in as a parameter.
    ''' </summary>
    Private Function sendScreenShotCmd(ByVal ComputerIP As String, actUser As String, actPassw As String) As String
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    send command via SSH to txt device
        'Input:     IP Adress (Computer IP) , user name, user pw
        'Returns:   -
        'Updated:   05.01.2015
        '---------------------------------------------------------------------------------------------------------------
        sendScreenShotCmd = "sentScreenShotCmd error"
        System.Windows.Forms.Application.DoEvents()

        On Error GoTo L0

        'check for connect by IP address
        If My.Computer.Network.Ping(ComputerIP, 1) Then

            'Open New Shell
            ssh(1) = New SshShell(ComputerIP, actUser, actPassw)
            ssh(1).Connect()
            Threading.Thread.Sleep(1000)

            'Console Mode
            ' Expect waits for the device's login banner, so the command is not sent before the
            ' shell is ready.
            ssh(1).Expect("Welcome to FT-txt")
            ssh(1).RedirectToConsole()

            'Check user
            If rbtUserStandard.Checked Then
                'Picture on Display
                ssh(1).WriteLine(TXT_SCREENSHOT_CMD_STANDARDUSER)
                Threading.Thread.Sleep(100)
                ' This waits for the shell prompt to return after the command: "$" for the
                ' standard user and "#" for root.
                ssh(1).Expect("$")
            End If
            If rbtUserRoot.Checked Then
                'Picture on Display
                ssh(1).WriteLine(TXT_SCREENSHOT_CMD_ROOT)
                Threading.Thread.Sleep(100)
                ssh(1).Expect("#")
            End If
            Threading.Thread.Sleep(1000)

            'close connection
            ssh(1).Close()
            sendScreenShotCmd = "sentScreenShotCmd OK"

            ToolStripStatusLabel1.Text = Item(8)
            Application.DoEvents()
            Threading.Thread.Sleep(1000)

        Else
            ToolStripStatusLabel1.Text = Item(9) & ComputerIP
            Application.DoEvents()
            Threading.Thread.Sleep(3000)
        End If
        Exit Function

' Any exception after the connect attempt lands here, the shell is closed, and the error sentinel
' set at the top is returned. The 3-second pause keeps the message readable before the controls
' are re-enabled.
L0:
        If Not IsNothing(ssh(1)) Then ssh(1).Close()
        ToolStripStatusLabel1.Text = Item(9) & ComputerIP
        Application.DoEvents()
        Threading.Thread.Sleep(3000)

    End Function

    ''' <summary>
    ''' The file is copied from sourcePath on the device into targetPath. convertPicture later reads
    ''' targetPath\screenshot.raw, so the remote file must arrive under that name.
    ''' </summary>
    Private Function transferPicture(ByVal ComputerIP As String, sourcePath As String, targetPath As String, actUser As String, actPassw As String) As String
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    get picture data from txt device via FTP
        'Input:     IP Adress (Computer IP) , source path, target path, user name, user pw
        'Returns:   -
        'Updated:   05.01.2015
        '---------------------------------------------------------------------------------------------------------------
        transferPicture = "transferPicture error"

        System.Windows.Forms.Application.DoEvents()

        On Error GoTo L0

        'check for connect by IP address
        If My.Computer.Network.Ping(ComputerIP, 1) Then
            'Ftp transfer
            sftp(1) = New Sftp(ComputerIP, actUser, actPassw)
            Threading.Thread.Sleep(500)
            sftp(1).Connect()
            Threading.Thread.Sleep(500)
            ' Get blocks until the download completes or throws. A throw sends control to L0.
            sftp(1).Get(sourcePath, targetPath)
            Threading.Thread.Sleep(500)

            'close connection
            sftp(1).Close()

            transferPicture = "transferPicture OK"
            ToolStripStatusLabel1.Text = Item(7)
            Application.DoEvents()
            Threading.Thread.Sleep(1000)

        Else
            ToolStripStatusLabel1.Text = Item(6) & ComputerIP
            Application.DoEvents()
            Threading.Thread.Sleep(3000)
        End If
        Exit Function

L0:
        If Not IsNothing(sftp(1)) Then sftp(1).Close()
        ToolStripStatusLabel1.Text = Item(6) & ComputerIP
        Application.DoEvents()
        Threading.Thread.Sleep(3000)
    End Function

    Private Function convertPicture(targetPath As String) As String
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    convert the picture data into a bmp
        'Input:     -
        'Returns:   -
        'Updated:   06.01.2015
        '---------------------------------------------------------------------------------------------------------------

        'Check for Errors, but in the procedure can't use any Voids for an error check (function only)
        On Error GoTo L0

        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    convert the txt Screenshot file (.raw) into a readable graphic file (.bmp)
        'Input:     -
        'Returns:   -
        'Updated:   05.01.2015
        '---------------------------------------------------------------------------------------------------------------

        Dim bmpA As Object
        Dim bmpR As Object
        Dim bmpG As Object
        Dim bmpB As Object
        Dim Counter1 As Integer
        Dim Counter2 As Integer
        Dim Color As Color
        Dim BeginPicture As Object

        Dim bmpPixel As Object
        Dim convTimeDate As String

        Dim myPicture As Bitmap

        convertPicture = "convertPicture error"

        ToolStripStatusLabel1.Text = Item(10)
        Application.DoEvents()

        ' The bitmap size comes from the setup file through Val, so both values must be positive
        ' numbers. Val of an empty or non-numeric value gives 0, and the Bitmap constructor then
        ' fails into L0.
        myPicture = New Bitmap(Val(TXT_SCREENSHOT_WIDTH), Val(TXT_SCREENSHOT_HEIGHT), Imaging.PixelFormat.Format24bppRgb)
        PictureBox1.Image = myPicture

        BeginPicture = 0
        Counter1 = 0
        Counter2 = 0

        ' The raw file holds two bytes per pixel, low byte first. BeginPicture alternates 0 and 1,
        ' so even bytes are kept in bmpA and each odd byte completes a pixel. An odd trailing byte
        ' never completes a pixel and is dropped.
        For Each data As Byte In My.Computer.FileSystem.ReadAllBytes(targetPath & "\screenshot.raw")
            If BeginPicture = 0 Then
                bmpA = Convert.ToString(data, 2).PadLeft(8, "0")
            Else
                bmpB = Convert.ToString(data, 2).PadLeft(8, "0")
                ' The high byte goes first, giving a 16-bit string read as 5 red, 6 green and 5
                ' blue bits. For example, the bytes 00011111 then 11111000 give
                ' "1111100000011111", so R=31, G=0 and B=31.
                bmpPixel = bmpB & bmpA
                bmpR = Strings.Left(bmpPixel, 5).PadLeft(8, "0")
                bmpG = Mid(bmpPixel, 6, 6).PadLeft(8, "0")
                bmpB = Strings.Right(bmpPixel, 5).PadLeft(8, "0")
                bmpR = Convert.ToInt32(bmpR, 2)
                bmpG = Convert.ToInt32(bmpG, 2)
                bmpB = Convert.ToInt32(bmpB, 2)
                ' This scales each channel up to the 0..255 range. Red and blue go from 0..31 to
                ' 0..248, and green from 0..63 to 0..252. In the example above, R=248, G=0 and
                ' B=248.
                bmpR = bmpR * 8
                bmpG = bmpG * 4
                bmpB = bmpB * 8
                Color = Color.FromArgb(bmpR, bmpG, bmpB)
                myPicture.SetPixel(Counter1, Counter2, Color)
                Counter1 += 1
                ' After Counter1 is incremented it equals the width once a row is full, so each
                ' row takes exactly TXT_SCREENSHOT_WIDTH pixels, or twice that many bytes. A file
                ' holding more than width × height pixels makes SetPixel throw, which jumps to L0
                ' and saves nothing.
                If Counter1 + 1 > myPicture.Width Then
                    Counter1 = 0
                    Counter2 += 1
                    ' Yielding once per row lets the picture box repaint as the image fills in,
                    ' without paying that cost for every pixel.
                    Application.DoEvents()
                End If

                PictureBox1.Image = myPicture
            End If

            BeginPicture += 1
            If BeginPicture = 2 Then
                BeginPicture = 0
            End If
        Next

        PictureBox1.Image = myPicture
        Application.DoEvents()

        Dim Date1 As Date = Now()

        Dim myYear As String = Date1.Year
        Dim myMonth As String = Format(Date1.Month, "").PadLeft(2, "0")
        Dim myDay As String = Format(Date1.Day, "").PadLeft(2, "0")
        Dim myHour As String = Format(Date1.Hour, "").PadLeft(2, "0")
        Dim myMinute As String = Format(Date1.Minute, "").PadLeft(2, "0")
        Dim mySecond As String = Format(Date1.Second, "").PadLeft(2, "0")

        ' The file name suffix has the form _yyyy.MM.dd_HH.mm.ss, with every part except the year
        ' padded to two digits with zeros. Two conversions within the same second produce the same
        ' name.
        convTimeDate = "_" & myYear & "." & myMonth & "." & myDay & "_" & myHour & "." & myMinute & "." & mySecond

        ' The bitmap is saved in the same folder the raw file was read from.
        PictureBox1.Image.Save(IO.Path.Combine(targetPath, "screenshot" & convTimeDate & ".bmp"), Imaging.ImageFormat.Bmp)

        convertPicture = "convertPicture OK"
        ToolStripStatusLabel1.Text = Item(11) & "...\screenshot" & convTimeDate & ".bmp"
        Application.DoEvents()
        Exit Function

L0:
        ToolStripStatusLabel1.Text = Item(28)
        Exit Function

    End Function

    ''' <summary>
    ''' End stops the process at once and the FormClosing handler does not run, so both files are
    ''' saved here first.
    ''' </summary>
    Private Sub cmdPrgEnd_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrgEnd.Click
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    end the program and save the application seetings
        'Input:     through system
        'Returns:   -
        'Updated:   05.01.2015
        '---------------------------------------------------------------------------------------------------------------

        'save the application seetings
        SaveApplicationSettings()

        'save the connection data into the device.par
        SaveConnectionTable()

        'end the program
        End

    End Sub

#End Region

#Region "Application Settings"

    ''' <summary>
    ''' This stores the window size on every resize, so the size saved at exit is the last one the
    ''' user chose.
    ''' </summary>
    Private Sub frmMain_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    set the new picture size at window resizing
        'Input:     through system
        'Returns:   -
        'Updated:   05.01.2015
        '---------------------------------------------------------------------------------------------------------------
        PictureBox1.Width = Me.Width - PictureBox1.Left - 20
        PictureBox1.Height = Me.Height - PictureBox1.Top - 60
        APP_WINDOW_WIDTH = "" & Me.Width
        APP_WINDOW_HEIGHT = "" & Me.Height

        RichTextBox1.Height = PictureBox1.Height
        RichTextBox1.Width = PictureBox1.Width
        RichTextBox1.Refresh()

        'Push Control out of PictureBox1
        cmdFindPath.Left = Me.Width - cmdFindPath.Width - 20
        'Resize txtOutputPath Text Box
        txtOutputPath.Width = cmdFindPath.Left - txtOutputPath.Left - 20
        'Resize the connection table
        dgvConnectionTable.Width = PictureBox1.Width
        dgvConnectionTable.Height = PictureBox1.Height - (dgvConnectionTable.Top - PictureBox1.Top)
    End Sub

    Public Sub LoadApplicationSettings()
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    load the application seetings at start
        'Input:     -
        'Returns:   -
        'Updated:   05.01.2015
        '---------------------------------------------------------------------------------------------------------------

        Using reader As New IO.StreamReader(Application.StartupPath & "\txtScreenShooter.Setup.par")
            'read one line
            Dim x As String
            ' The header lines match no key. Reading stops at the first empty line or at end of
            ' file, and keys not found keep their current values. There is no error handler, so a
            ' missing file raises an exception to the caller.
            Do
                x = reader.ReadLine()

                ' Each key matches as a prefix whose length must equal the key's character count
                ' including "=". For example, "APP_TARGET_PATH=" is 16 characters. The value is
                ' the rest of the line.
                If Strings.Left(x, 18) = "APP_LANGUAGE_NAME=" Then
                    APP_LANGUAGE_NAME = Strings.Right(x, Len(x) - 18)
                End If

                If Strings.Left(x, 17) = "APP_WINDOW_WIDTH=" Then
                    APP_WINDOW_WIDTH = Strings.Right(x, Len(x) - 17)
                End If

                If Strings.Left(x, 18) = "APP_WINDOW_HEIGHT=" Then
                    APP_WINDOW_HEIGHT = Strings.Right(x, Len(x) - 18)
                End If

                If Strings.Left(x, 16) = "APP_TARGET_PATH=" Then
                    APP_TARGET_PATH = Strings.Right(x, Len(x) - 16)
                End If

                If Strings.Left(x, 33) = "TXT_SCREENSHOT_PATH_STANDARDUSER=" Then
                    TXT_SCREENSHOT_PATH_STANDARDUSER = Strings.Right(x, Len(x) - 33)
                End If

                If Strings.Left(x, 25) = "TXT_SCREENSHOT_PATH_ROOT=" Then
                    TXT_SCREENSHOT_PATH_ROOT = Strings.Right(x, Len(x) - 25)
                End If

                If Strings.Left(x, 32) = "TXT_SCREENSHOT_CMD_STANDARDUSER=" Then
                    TXT_SCREENSHOT_CMD_STANDARDUSER = Strings.Right(x, Len(x) - 32)
                End If

                If Strings.Left(x, 24) = "TXT_SCREENSHOT_CMD_ROOT=" Then
                    TXT_SCREENSHOT_CMD_ROOT = Strings.Right(x, Len(x) - 24)
                End If

                If Strings.Left(x, 21) = "TXT_SCREENSHOT_WIDTH=" Then
                    TXT_SCREENSHOT_WIDTH = Strings.Right(x, Len(x) - 21)
                End If

                If Strings.Left(x, 22) = "TXT_SCREENSHOT_HEIGHT=" Then
                    TXT_SCREENSHOT_HEIGHT = Strings.Right(x, Len(x) - 22)
                End If

                If Strings.Left(x, 20) = "TXT_STANDARDUSER_ID=" Then
                    TXT_STANDARDUSER_ID = Strings.Right(x, Len(x) - 20)
                End If

                If Strings.Left(x, 20) = "TXT_STANDARDUSER_PW=" Then
                    TXT_STANDARDUSER_PW = Strings.Right(x, Len(x) - 20)
                End If

            Loop Until Len(x) = 0
        End Using

    End Sub

    Public Sub SaveApplicationSettings()
        Dim file1 As IO.StreamWriter

        ' The file is overwritten, not appended. The two header lines written here are the ones
        ' the loader skips. A value containing a line break would end the file early on the next
        ' load.
        file1 = My.Computer.FileSystem.OpenTextFileWriter(Application.StartupPath & "\txtScreenShooter.Setup.par", False)
        'file header
        file1.WriteLine("txtScreenShooter application setting file, don't change by hand")
        file1.WriteLine("file format version 1")

        'write content
        file1.WriteLine("APP_LANGUAGE_NAME=" & APP_LANGUAGE_NAME)
        file1.WriteLine("APP_WINDOW_WIDTH=" & APP_WINDOW_WIDTH)
        file1.WriteLine("APP_WINDOW_HEIGHT=" & APP_WINDOW_HEIGHT)
        file1.WriteLine("APP_TARGET_PATH=" & APP_TARGET_PATH)
        file1.WriteLine("TXT_SCREENSHOT_PATH_STANDARDUSER=" & TXT_SCREENSHOT_PATH_STANDARDUSER)
        file1.WriteLine("TXT_SCREENSHOT_PATH_ROOT=" & TXT_SCREENSHOT_PATH_ROOT)
        file1.WriteLine("TXT_SCREENSHOT_CMD_STANDARDUSER=" & TXT_SCREENSHOT_CMD_STANDARDUSER)
        file1.WriteLine("TXT_SCREENSHOT_CMD_ROOT=" & TXT_SCREENSHOT_CMD_ROOT)
        file1.WriteLine("TXT_SCREENSHOT_WIDTH=" & TXT_SCREENSHOT_WIDTH)
        file1.WriteLine("TXT_SCREENSHOT_HEIGHT=" & TXT_SCREENSHOT_HEIGHT)
        file1.WriteLine("TXT_STANDARDUSER_ID=" & TXT_STANDARDUSER_ID)
        file1.WriteLine("TXT_STANDARDUSER_PW=" & TXT_STANDARDUSER_PW)

        file1.Close()

    End Sub

#End Region

#Region "control positions in the screen shoter tool"

    Private Sub cmdCopyrightWindow_Click(sender As Object, e As EventArgs) Handles cmdCopyrightWindow.Click
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    dispay the licence text
        'Input:     through system
        'Returns:   -
        'Updated:   05.01.2015
        '---------------------------------------------------------------------------------------------------------------
        If ShowCopyrightWindow = False Then
            ShowCopyrightWindow = True
            'put all controls in the right sapce
            ControlPositionsSetup()

            PictureBox1.Visible = False
            RichTextBox1.LoadFile(Application.StartupPath & "\txtScreenShooter.Copyright.rtf")
            RichTextBox1.Visible = True
            cmdGetPicture.Enabled = False
            cmdSearchNewDevice.Enabled = False
            cmdParameterWindow.Enabled = False
            lblFindNewDevice.Enabled = False
            lblLanguage.Enabled = False
            lblLoginData.Enabled = False
            cboDevices.Enabled = False
            cboLanguages.Enabled = False
            txtID.Enabled = False
            txtPW.Enabled = False
            grbUserDefinition.Enabled = False
        Else
            ShowCopyrightWindow = False
            PictureBox1.Visible = True
            RichTextBox1.Visible = False
            cmdGetPicture.Enabled = True
            cmdSearchNewDevice.Enabled = True
            cmdParameterWindow.Enabled = True
            lblFindNewDevice.Enabled = True
            lblLanguage.Enabled = True
            lblLoginData.Enabled = True
            cboDevices.Enabled = True
            cboLanguages.Enabled = True
            txtID.Enabled = True
            txtPW.Enabled = True
            grbUserDefinition.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both the picture box and the text box are moved to the same top-right area, so only one of
    ''' them should be visible at a time.
    ''' </summary>
    Private Sub ControlPositionsSetup()
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    Set the right controll object position on screen
        'Input:     -
        'Returns:   -
        'Updated:   07.01.2015
        '---------------------------------------------------------------------------------------------------------------

        'define screen shot and copyright window size
        RichTextBox1.Left = 165
        RichTextBox1.Top = 11

        PictureBox1.Left = 165
        PictureBox1.Top = 11

        PictureBox1.Width = Me.Width - PictureBox1.Left - 20
        PictureBox1.Height = Me.Height - PictureBox1.Top - 60

        RichTextBox1.Height = PictureBox1.Height
        RichTextBox1.Width = PictureBox1.Width

        dgvConnectionTable.Width = PictureBox1.Width
        ' The table keeps the picture box's bottom edge but starts lower. With a form height of
        ' 488, the picture height is 488 − 11 − 60 = 417, and the table height is 417 − (77 − 11)
        ' = 351.
        dgvConnectionTable.Height = PictureBox1.Height - (dgvConnectionTable.Top - PictureBox1.Top)
    End Sub

    Private Sub cmdParameterWindow_Click(sender As Object, e As EventArgs) Handles cmdParameterWindow.Click
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    dispay the texmod output path window
        'Input:     through system
        'Returns:   -
        'Updated:   05.01.2015
        '---------------------------------------------------------------------------------------------------------------
        If ShowParameterWindow = False Then
            ShowParameterWindow = True
            'put all controls in the right sapce
            ControlPositionsSetup()
            PictureBox1.Visible = False
            lblOutputPath.Visible = True
            lblConnectionTabelle.Visible = True
            txtOutputPath.Visible = True
            cmdFindPath.Visible = True
            txtOutputPath.Text = APP_TARGET_PATH
            dgvConnectionTable.Visible = True
            ToolStripStatusLabel1.Text = Item(25)
            ' The red status text is set back to black when the view closes.
            ToolStripStatusLabel1.ForeColor = System.Drawing.Color.Red
            Application.DoEvents()
            cmdGetPicture.Enabled = False
            cmdSearchNewDevice.Enabled = False
            cmdCopyrightWindow.Enabled = False
            lblFindNewDevice.Enabled = False
            lblLanguage.Enabled = False
            lblLoginData.Enabled = False
            cboDevices.Enabled = False
            cboLanguages.Enabled = False
            txtID.Enabled = False
            txtPW.Enabled = False
            grbUserDefinition.Enabled = False
        Else
            ShowParameterWindow = False
            'put all controls in the right sapce
            ControlPositionsSetup()
            PictureBox1.Visible = True
            lblOutputPath.Visible = False
            lblConnectionTabelle.Visible = False
            txtOutputPath.Visible = False
            cmdFindPath.Visible = False
            dgvConnectionTable.Visible = False
            ToolStripStatusLabel1.Text = ""
            ToolStripStatusLabel1.ForeColor = System.Drawing.Color.Black
            Application.DoEvents()
            cmdGetPicture.Enabled = True
            cmdSearchNewDevice.Enabled = True
            cmdCopyrightWindow.Enabled = True
            lblFindNewDevice.Enabled = True
            lblLanguage.Enabled = True
            lblLoginData.Enabled = True
            cboDevices.Enabled = True
            cboLanguages.Enabled = True
            txtID.Enabled = True
            txtPW.Enabled = True
            grbUserDefinition.Enabled = True
        End If

    End Sub
    Private Sub cmdFindPath_Click(sender As Object, e As EventArgs) Handles cmdFindPath.Click
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    Find the target path for all input files and output files (tex and pic)
        'Input:     -
        'Returns:   -
        'Updated:   07.01.2015
        '---------------------------------------------------------------------------------------------------------------
        Dim mypath As String

        System.Windows.Forms.Application.DoEvents()

        mypath = DialogForm.FindFolder(Item(27))
        ' An empty result leaves the current output path unchanged.
        If mypath <> "" Then
            txtOutputPath.Text = mypath
            APP_TARGET_PATH = mypath
        End If
    End Sub

#End Region

#Region "device user management"

    Private Sub cboDevices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDevices.SelectedIndexChanged
        cboDevices_Action()
    End Sub

    Private Sub cboDevices_Validated(sender As Object, e As EventArgs) Handles cboDevices.Validated
        cboDevices_Action()
    End Sub

    ''' <summary>
    ''' Checking the standard button first unchecks root, which fires rbtUserRoot_CheckedChanged.
    ''' Selecting a device therefore always resets the form to the standard login.
    ''' </summary>
    Private Sub cboDevices_Action()
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    Set the right login name and password for standrad and root user
        'Input:     -
        'Returns:   -
        'Updated:   08.01.2005
        '---------------------------------------------------------------------------------------------------------------

        rbtUserStandard.Checked = True
        'choose standard user standard password
        If cboDevices.Text <> "" Then
            'get standard 
            txtID.Text = TXT_STANDARDUSER_ID
            txtPW.Text = TXT_STANDARDUSER_PW
        Else
            txtID.Text = ""
            txtPW.Text = ""
        End If

    End Sub

    Public Sub LoadConnectionTable()
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    Load all connection data in the datagrid table cboConnectionTable
        'Input:     -
        'Returns:   -
        'Updated:   08.01.2005
        '---------------------------------------------------------------------------------------------------------------
        Dim tmpString As String
        Dim tmpStringID As String
        Dim tmpStringPW As String
        Dim tmpPositionID As Integer
        Dim tmpPositionPW As Integer
        Dim rowPosition As Integer

        ' the placeholder of the language at load time, which SaveConnectionTable leaves out
        NoLoginText = Item(26)

        'open devices.par and get connection data
        Using reader As New IO.StreamReader(Application.StartupPath & "\txtScreenShooter.Devices.par")
            'read device.par 2 lines
            Dim x As String
            x = reader.ReadLine()
            x = reader.ReadLine()
            Do
                x = reader.ReadLine()
                If Len(x) > 0 Then
                    'find ID: in input string
                    tmpPositionID = InStr(x, "ID:")
                    tmpPositionPW = InStr(x, "PW:")
                    tmpString = x
                    tmpStringID = x
                    tmpStringPW = x

                    If tmpPositionID > 0 Then
                        'cut the string before ID:
                        tmpString = Strings.Left(tmpString, tmpPositionID - 1)
                        'cut the spaces in the line
                        tmpString = Replace(tmpString, " ", "")
                    End If
                    ' Rows are appended without clearing the grid first, so this is meant to be
                    ' called once, from Load.
                    rowPosition = dgvConnectionTable.Rows.Add()
                    'fill IP adress into datagrid
                    dgvConnectionTable.Rows.Item(rowPosition).Cells("ColumnIP").Value = tmpString

                    'if ID and PW then get ID
                    If tmpPositionID > 0 And tmpPositionPW > 0 Then
                        ' The user name starts right after "ID:" and ends before "PW:". For "A
                        ' ID:root PW:xy", Mid takes 5 characters from position 6 ("root "), which
                        ' becomes "root" once spaces are removed.
                        tmpStringID = Mid(tmpStringID, tmpPositionID + 3, tmpPositionPW - tmpPositionID - 3)
                        'cut the spaces in the line
                        tmpStringID = Replace(tmpStringID, " ", "")
                        dgvConnectionTable.Rows.Item(rowPosition).Cells("ColumnUser").Value = tmpStringID
                    End If

                    'if ID and PW then get PW
                    If tmpPositionPW > 0 And (Len(tmpStringPW) - tmpPositionPW - 2) > 0 Then
                        ' This takes the text after "PW:" only if at least one character follows.
                        ' For "A ID:root PW:xy" that is 15 − 11 − 2 = 2 characters, giving "xy".
                        tmpStringPW = Strings.Right(tmpStringPW, Len(tmpStringPW) - tmpPositionPW - 2)
                        'cut the spaces in the line
                        tmpStringPW = Replace(tmpStringPW, " ", "")
                        dgvConnectionTable.Rows.Item(rowPosition).Cells("ColumnPassword").Value = tmpStringPW
                    End If

                    ' An unset cell compares equal to an empty string here, so a row without login
                    ' data gets Item(26) in both columns.
                    If (dgvConnectionTable.Rows.Item(rowPosition).Cells("ColumnUser").Value = "" And dgvConnectionTable.Rows.Item(rowPosition).Cells("ColumnPassword").Value = "") Then
                        dgvConnectionTable.Rows.Item(rowPosition).Cells("ColumnUser").Value = Item(26)
                        dgvConnectionTable.Rows.Item(rowPosition).Cells("ColumnPassword").Value = Item(26)
                    End If

                    If dgvConnectionTable.Rows.Item(rowPosition).Cells("ColumnUser").Value = "" Then
                        dgvConnectionTable.Rows.Item(rowPosition).Cells("ColumnUser").Value = Item(26)
                    End If

                End If
            Loop Until Len(x) = 0
        End Using

    End Sub

    Public Sub SaveConnectionTable()
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    Save all connection data from the datagrid table cboConnectionTable
        'Input:     -
        'Returns:   -
        'Updated:   08.01.2005
        '---------------------------------------------------------------------------------------------------------------
        Dim file1 As IO.StreamWriter

        file1 = My.Computer.FileSystem.OpenTextFileWriter(Application.StartupPath & "\txtScreenShooter.Devices.par", False)
        'file header
        file1.WriteLine("txtScreenShooter file, don't change by hand")
        file1.WriteLine("file format version 1")

        ' Rows.Count − 2 leaves out the grid's trailing new-row entry. An empty grid has a count
        ' of 1, so nothing is written after the header.
        For i = 0 To (dgvConnectionTable.Rows.Count - 2) Step 1
            ' " ID:" and " PW:" are always written, even when the cells are empty. The placeholder
            ' text that loading put in a cell is written as empty, and loading puts it back.
            file1.WriteLine(dgvConnectionTable.Rows.Item(i).Cells("ColumnIP").Value & " ID:" & IIf(dgvConnectionTable.Rows.Item(i).Cells("ColumnUser").Value = NoLoginText, "", dgvConnectionTable.Rows.Item(i).Cells("ColumnUser").Value) & " PW:" & IIf(dgvConnectionTable.Rows.Item(i).Cells("ColumnPassword").Value = NoLoginText, "", dgvConnectionTable.Rows.Item(i).Cells("ColumnPassword").Value))
        Next

        file1.Close()
    End Sub

    Public Sub GetConnectionData(InputIP As String)
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    Extract the connection data from the connection table and prepare for ftp and ssh
        'Input:     IP Adress (Computer IP)
        'Returns:   -
        'Updated:   08.01.2005
        '---------------------------------------------------------------------------------------------------------------

        txtID.Text = ""
        txtPW.Text = ""

        ' The loop does not stop at the first match, so the last row with a matching address wins.
        ' Matching is an exact text comparison.
        For i = 0 To (dgvConnectionTable.Rows.Count - 2) Step 1
            If InputIP = dgvConnectionTable.Rows.Item(i).Cells("ColumnIP").Value Then
                txtID.Text = dgvConnectionTable.Rows.Item(i).Cells("ColumnUser").Value
                txtPW.Text = dgvConnectionTable.Rows.Item(i).Cells("ColumnPassword").Value
            End If
        Next

        ' An address that is not found, or whose user name is empty, gets Item(26) in both fields.
        If txtID.Text = "" Then
            txtID.Text = Item(26)
            txtPW.Text = Item(26)
        End If
    End Sub

    ''' <summary>
    ''' This fires both when root is checked and when it is unchecked. Unchecking root brings back
    ''' the standard login.
    ''' </summary>
    Private Sub rbtUserRoot_CheckedChanged(sender As Object, e As EventArgs) Handles rbtUserRoot.CheckedChanged
        '---------------------------------------------------------------------------------------------------------------
        'Pupose:    The adjust the right ID and password (root or standard)
        'Input:     -
        'Returns:   -
        'Updated:   08.01.2005
        '---------------------------------------------------------------------------------------------------------------

        'root user and root password
        If rbtUserRoot.Checked Then
            If cboDevices.Text <> "" Then
                'get root user and root password 
                GetConnectionData(cboDevices.Text)
            End If
        Else
            If cboDevices.Text <> "" Then
                'get standard 
                txtID.Text = TXT_STANDARDUSER_ID
                txtPW.Text = TXT_STANDARDUSER_PW
            End If
        End If

    End Sub

#End Region

End Class
