Imports Ionic.Zip

''' <summary>
''' Each run starts from a fresh temporary home folder, and StartUp is called twice against the same
''' one, so the second call sees everything the first call left behind.
''' </summary>
Public Class StartUpTests

    <Fact>
    Public Sub StartUpMakesTheFoldersAndExtractsTheFirstTimeZipOnce()
        Dim home As String = StartInTempAppData()
        ' The zip goes into the program folder rather than the temporary home, so the Finally
        ' block has to remove it.
        Dim zipFile As String = Path.Combine(StripManager.sProgramFolder, "1stTime.zip")
        Using zip As New ZipFile()
            zip.AddEntry("Template/Layouts/Tower.ini", "[Settings]" & vbCrLf & "Name=Tower" & vbCrLf)
            zip.Save(zipFile)
        End Using
        Try
            StripManager.StartUp()
            Dim appData As String = Path.Combine(home, "FlightStripManager")
            Assert.Equal(appData, StripManager.sAppDataFolder)
            For Each folder As String In {"Data/Sessions", "Data/log", "Template/Strips", "Template/Layouts", "Template/objects"}
                Assert.True(Directory.Exists(Path.Combine(appData, folder)), folder)
            Next
            Assert.Equal("png", StripManager.sImageFormat)
            Assert.Equal(Path.Combine(appData, "Config.INI"), StripManager.iniConfig.Filename)

            Dim layout As String = Path.Combine(appData, "Template/Layouts/Tower.ini")
            Assert.True(File.Exists(layout))
            ' The layout is edited after the marker file exists, and the second StartUp below must
            ' leave the edit in place.
            Assert.True(File.Exists(Path.Combine(appData, "1stTime.dat")))

            ' A second start keeps what the user changed.
            File.WriteAllText(layout, "[Settings]" & vbCrLf & "Name=Mine" & vbCrLf)
            StripManager.StartUp()
            Assert.Contains("Mine", File.ReadAllText(layout))
        Finally
            ' The zip is removed even when an assert fails, so no later test finds it in the
            ' shared program folder.
            File.Delete(zipFile)
        End Try
    End Sub

End Class
