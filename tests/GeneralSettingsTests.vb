''' <summary>
''' Checks that the general settings window loads values from the config ini into its controls,
''' writes edited values back through its save handler, and that a second window shows what was
''' saved. The steps run in this order because each window is checked against the file right after
''' it is shown.
''' </summary>
Public Class GeneralSettingsTests

    <Fact>
    Public Sub AddressesReloadTimesAndIvAcSettingsAreSavedToConfigIniAndReadBack()
        StartInTempAppData()
        ' A delay below the spinner's minimum of 50 is skipped on load.
        File.WriteAllText(StripManager.ApplicationConfigFilename, "[IVAO]" & vbCrLf & "IvAcDelay=20" & vbCrLf & "MacroIvAcPort=7000" & vbCrLf)
        StripManager.sMainFunction = "Settings"
        Dim f As New frmGeneralSettings
        f.Show()
        Assert.Equal(50D, f.nrIvAcDelay.Value)

        f.txtIVAOshared.Text = "/tmp/whazzup.txt"
        f.txtVATSIM.Text = "http://127.0.0.1/status.txt"
        f.nrReloadFileVATSIM.Value = 45
        f.nrIvAcDelay.Value = 250
        f.txtMacroIvAcAddress.Text = "127.0.0.1"
        Click(f, "btnSave_Click")

        ' Read back under the names the board reads them by.
        Assert.Equal("/tmp/whazzup.txt", StripManager.iniConfig.ReadString("FileIVAO", "Whazzup"))
        Assert.Equal(45, StripManager.iniConfig.ReadInteger("FileVATSIM", "Reload", 0))
        Assert.Equal(250, StripManager.iniConfig.ReadInteger("IVAO", "IvAcDelay", 0))
        ' MacroIvAcPort is never edited. A value that was only loaded and still reads 7000 after
        ' the save shows that loaded values survive saving.
        Assert.Equal(7000, StripManager.iniConfig.ReadInteger("IVAO", "MacroIvAcPort", 0))
        Assert.Equal("127.0.0.1", StripManager.iniConfig.ReadString("IVAO", "MacroIvAcAddress"))

        ' This window is built after the save, so its values must come from the written file.
        Dim again As New frmGeneralSettings
        again.Show()
        Assert.Equal("http://127.0.0.1/status.txt", again.txtVATSIM.Text)
        Assert.Equal(45D, again.nrReloadFileVATSIM.Value)
        Assert.Equal(7000D, again.nrMacroIvAcPort.Value)
        again.Dispose()
        ' Any frmStart windows still open are disposed, so none outlive the test.
        For Each start As frmStart In Application.OpenForms.OfType(Of frmStart)().ToList()
            start.Dispose()
        Next
    End Sub

End Class
