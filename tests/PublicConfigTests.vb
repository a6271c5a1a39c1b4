Imports System.IO
Imports Xunit

''' <summary>The configuration file helpers of PublicConfig: name=value lines read and written in place.</summary>
Public Class PublicConfigTests

    <Fact>
    Public Sub SettingOneValueLeavesTheOtherLinesAsTheyWere()
        Dim config As String = Path.GetTempFileName()
        Try
            File.WriteAllLines(config, {"# folders", "Folder = C:\My Documents\Data", "Timeout=30"})

            ' "timeout" matches "Timeout=30" case-insensitively, so that line is replaced using
            ' the name as passed. "Retry" matches no line and is appended at the end.
            SetConfigValue("timeout", "60", config)
            SetConfigValue("Retry", "3", config)

            Assert.Equal({"# folders", "Folder = C:\My Documents\Data", "timeout=60", "Retry=3"}, File.ReadAllLines(config))
            ' The Folder line keeps its inner spaces because spaces are dropped only for the name
            ' comparison.
            Assert.Equal("C:\My Documents\Data", GetConfigValue("Folder", config))
            Assert.False(File.Exists(config & ".Temp"))
        Finally
            File.Delete(config)
        End Try
    End Sub

End Class
