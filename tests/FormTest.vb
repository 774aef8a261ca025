''' <summary>
''' Each test starts from the data files as the build shipped them beside the runner
''' (Application.StartupPath), opens frmMain as the program does, and at the end closes it and
''' puts the files back.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Private Shared ReadOnly Shipped As New Dictionary(Of String, String)
    Protected Form As frmMain

    Shared Sub New()
        For Each name In {"Setup", "Devices"}
            Shipped(name) = IO.File.ReadAllText(DataFile(name))
        Next
    End Sub

    Protected Shared Function DataFile(name As String) As String
        Return IO.Path.Combine(Application.StartupPath, "txtScreenShooter." & name & ".par")
    End Function

    Protected Shared Sub SetSetting(key As String, value As String)
        Dim lines = IO.File.ReadAllLines(DataFile("Setup"))
        For i = 0 To lines.Length - 1
            If lines(i).StartsWith(key & "=") Then lines(i) = key & "=" & value
        Next
        IO.File.WriteAllLines(DataFile("Setup"), lines)
    End Sub

    Protected Shared Sub WriteDevices(ParamArray devices() As String)
        IO.File.WriteAllLines(DataFile("Devices"), {"txtScreenShooter file, don't change by hand", "file format version 1"}.Concat(devices))
    End Sub

    Protected Sub OpenForm()
        Form = New frmMain()
        Form.Show()
        Application.DoEvents()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close()
        For Each name In Shipped.Keys
            IO.File.WriteAllText(DataFile(name), Shipped(name))
        Next
    End Sub
End Class
