''' <summary>
''' Tests that drive frmMain only through its controls and globals, each one starting from the
''' shipped Setup and Devices files that FormTest restores on Dispose. Data files are edited before
''' OpenForm because the form is expected to read them while loading, and closing is expected to
''' write them back.
''' </summary>
Public Class FormTests
    Inherits FormTest

    <Fact>
    Public Sub StartReadsSetupLanguagesAndConnectionTable()
        ' SetSetting rewrites only lines that already start with the key, so both keys must exist
        ' in the shipped Setup file.
        SetSetting("APP_LANGUAGE_NAME", "Deutsch")
        SetSetting("APP_WINDOW_WIDTH", "700")
        OpenForm()
        Assert.Equal(700, Form.Width)
        ' The list is expected in this order, with the language from the Setup file selected and
        ' the control texts already translated.
        Assert.Equal({"Deutsch", "English"}, Form.cboLanguages.Items.Cast(Of String)())
        Assert.Equal("Deutsch", Form.cboLanguages.SelectedItem)
        Assert.Equal("Bild holen", Form.cmdGetPicture.Text)
        Assert.Equal("IP-Adresse", Form.dgvConnectionTable.Columns("ColumnIP").HeaderText)
        ' The first grid row is expected to hold the first device line, split into address, user
        ' and password.
        Dim row = Form.dgvConnectionTable.Rows(0)
        Assert.Equal({"127.0.0.1", "txtroot", "rootpass"}, {row.Cells("ColumnIP").Value, row.Cells("ColumnUser").Value, row.Cells("ColumnPassword").Value})
    End Sub

    <Fact>
    Public Sub ChoosingAnotherLanguageChangesTextsAndSetting()
        OpenForm()
        ' Selecting another item is expected to change the global setting at once, not only when
        ' the form closes.
        Assert.Equal("English", APP_LANGUAGE_NAME)
        Form.cboLanguages.SelectedItem = "Deutsch"
        Assert.Equal("Deutsch", APP_LANGUAGE_NAME)
        Assert.Equal("Sprache wählen", Form.lblLanguage.Text)
        Assert.Equal("Bild holen", Form.cmdGetPicture.Text)
    End Sub

    <Fact>
    Public Sub FindDevicesListsOnlyReachableAddresses()
        ' WriteDevices keeps the two header lines and adds one line per device as "address ID:user
        ' PW:password"; the .invalid name cannot resolve, so only the loopback address should be
        ' listed and preselected.
        WriteDevices("127.0.0.1 ID:txtroot PW:rootpass", "nodevice.invalid ID:txtroot PW:rootpass")
        OpenForm()
        Form.cmdSearchNewDevice.PerformClick()
        Assert.Equal({"127.0.0.1"}, Form.cboDevices.Items.Cast(Of String)())
        Assert.Equal("127.0.0.1", Form.cboDevices.Text)
    End Sub

    <Fact>
    Public Sub LoginChoiceFillsStandardOrRootLogin()
        ' The second device line has no login part.
        WriteDevices("127.0.0.1 ID:txtroot PW:rootpass", "127.0.0.2")
        OpenForm()
        Form.cmdSearchNewDevice.PerformClick()
        Form.cboDevices.SelectedItem = "127.0.0.1"
        ' The standard login is expected to be a fixed account and the root login to come from the
        ' device line; for a device line without a login, both root fields are expected to show
        ' Item(26).
        Assert.Equal({"txtuser", "txtpass"}, {Form.txtID.Text, Form.txtPW.Text})
        Form.rbtUserRoot.PerformClick()
        Assert.Equal({"txtroot", "rootpass"}, {Form.txtID.Text, Form.txtPW.Text})

        Form.cboDevices.SelectedItem = "127.0.0.2"
        Assert.True(Form.rbtUserStandard.Checked)
        Assert.Equal("txtuser", Form.txtID.Text)
        Form.rbtUserRoot.PerformClick()
        Assert.Equal({Item(26), Item(26)}, {Form.txtID.Text, Form.txtPW.Text})
    End Sub

    <Fact>
    Public Sub ParameterViewShowsOutputPathAndConnectionTableAndTogglesBack()
        OpenForm()
        ' Each click toggles the parameter view, and the picture button stays disabled while the
        ' view is shown.
        Form.cmdParameterWindow.PerformClick()
        Assert.True(Form.txtOutputPath.Visible)
        Assert.Equal("/tmp", Form.txtOutputPath.Text)
        Assert.True(Form.dgvConnectionTable.Visible)
        Assert.Equal("127.0.0.1", Form.dgvConnectionTable.Rows(0).Cells("ColumnIP").Value)
        Assert.Equal(Item(25), Form.ToolStripStatusLabel1.Text)
        Assert.False(Form.cmdGetPicture.Enabled)

        Form.cmdParameterWindow.PerformClick()
        Assert.False(Form.dgvConnectionTable.Visible)
        Assert.False(Form.txtOutputPath.Visible)
        Assert.True(Form.cmdGetPicture.Enabled)
    End Sub

    <Fact>
    Public Sub CopyrightViewShowsTheFreewareNoticeAndTogglesBack()
        OpenForm()
        Form.cmdCopyrightWindow.PerformClick()
        Assert.True(Form.RichTextBox1.Visible)
        ' Checks that the shown text is the plain notice and not raw RTF markup.
        Assert.Contains("**Freeware**", Form.RichTextBox1.Text)
        Assert.DoesNotContain("\rtf1", Form.RichTextBox1.Text)
        Assert.False(Form.cmdGetPicture.Enabled)

        Form.cmdCopyrightWindow.PerformClick()
        Assert.False(Form.RichTextBox1.Visible)
        Assert.True(Form.cmdGetPicture.Enabled)
    End Sub

    <Fact>
    Public Sub ClosingSavesSettingsAndConnectionTableThatLoadBack()
        ' Closing is expected to save both files, and reopening to load them back with the added
        ' row placed after the shipped first row.
        OpenForm()
        Form.cboLanguages.SelectedItem = "Deutsch"
        Form.dgvConnectionTable.Rows.Add("127.0.0.9", "user9", "pass9")
        Form.Close()
        Assert.Contains("APP_LANGUAGE_NAME=Deutsch", IO.File.ReadAllLines(DataFile("Setup")))
        Assert.Contains("127.0.0.9 ID:user9 PW:pass9", IO.File.ReadAllLines(DataFile("Devices")))

        OpenForm()
        Assert.Equal("Deutsch", Form.cboLanguages.SelectedItem)
        ' The output path is expected to keep the shipped value across the save.
        Assert.Equal("/tmp", APP_TARGET_PATH)
        Dim rows = Form.dgvConnectionTable.Rows
        Assert.Equal(3, rows.Count)
        Assert.Equal({"127.0.0.1", "txtroot", "rootpass"}, {rows(0).Cells("ColumnIP").Value, rows(0).Cells("ColumnUser").Value, rows(0).Cells("ColumnPassword").Value})
        Assert.Equal({"127.0.0.9", "user9", "pass9"}, {rows(1).Cells("ColumnIP").Value, rows(1).Cells("ColumnUser").Value, rows(1).Cells("ColumnPassword").Value})
    End Sub
End Class
