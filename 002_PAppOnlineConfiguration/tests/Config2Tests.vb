Imports System.IO

Public Class Config2Tests

    ''' <summary>
    ''' The settings file sits in the Config2 folder that CreateConfigSettingsDataset creates beside
    ''' the program. The test reads it back raw to see exactly what reached the disk.
    ''' </summary>
    Private Shared ReadOnly sFile As String = CommonClass2.GetDataStartupPath() & "Config2" & Path.DirectorySeparatorChar & "ConfigSettings.xml"

    ''' <summary>
    ''' Loads into a fresh DataSet, so Fill sees only what is on disk and not the values Config2
    ''' still holds.
    ''' </summary>
    Private Shared Function ReadSettings() As DataSet
        Dim ds As New DataSet()
        ds.ReadXml(sFile)
        Return ds
    End Function

    <Fact>
    Public Sub SaveFillAndUpdateKeepTheSettingsEncrypted()
        Config2.UserId = "user-secret-1"
        Config2.Password = "password-secret-2"
        Config2.PostUrl = "http://post.example/secret-3"
        Config2.ClientMachineId = "machine-secret-4"
        Config2.AutoConfirm = "TRUE"
        Config2.NumOfCopies = "2"
        Config2.XValueAmt = "215"
        Config2.SaveConfigSettings()

        ' The raw text must contain none of the four secrets. Only "secret-3" is searched for the
        ' URL, so a partial leak of it would also fail.
        Dim sOnDisk As String = File.ReadAllText(sFile)
        For Each sSecret As String In New String() {"user-secret-1", "password-secret-2", "secret-3", "machine-secret-4"}
            Assert.DoesNotContain(sSecret, sOnDisk)
        Next

        ' Blanking every field first proves that the values asserted next come from the file, not
        ' from what SaveConfigSettings left in memory.
        Config2.UserId = "" : Config2.Password = "" : Config2.PostUrl = "" : Config2.ClientMachineId = ""
        Config2.AutoConfirm = "" : Config2.NumOfCopies = "" : Config2.XValueAmt = ""
        Config2.Fill(ReadSettings())
        Assert.Equal("user-secret-1", Config2.UserId)
        Assert.Equal("password-secret-2", Config2.Password)
        Assert.Equal("http://post.example/secret-3", Config2.PostUrl)
        Assert.Equal("machine-secret-4", Config2.ClientMachineId)
        Assert.Equal("TRUE", Config2.AutoConfirm)
        Assert.Equal("2", Config2.NumOfCopies)
        Assert.Equal("215", Config2.XValueAmt)

        Config2.Password = "changed-secret-5"
        ' Update rewrites the existing file after a single change. The next Fill checks both the
        ' new password and that the untouched UserId survived the rewrite.
        Config2.Update()
        Assert.DoesNotContain("changed-secret-5", File.ReadAllText(sFile))
        Config2.Password = ""
        Config2.Fill(ReadSettings())
        Assert.Equal("changed-secret-5", Config2.Password)
        Assert.Equal("user-secret-1", Config2.UserId)
    End Sub

End Class
