''' <summary>
''' Covers Utils.Demos with no application set, which only shows a "DemoOrg" message, and
''' Shell_Renamed.Run, which returns the started process's id, or -1 after a "Run" message when the
''' window style is not a number.
''' </summary>
Public Class UtilsTests

    <Fact>
    Public Sub DemosWithoutApplicationOnlySaysSo()
        Using d As New Driver
            d.On("DemoOrg", Driver.Press("OK"))
            Call New Utils().Demos()
            d.Finish()
            Assert.Equal({"DemoOrg: Application object has not been set"}, d.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub RunStartsAProgramAndReturnsItsId()
        Dim Id As Integer = New Shell_Renamed().Run("sleep 5")
        Dim Started As Process = Process.GetProcessById(Id)
        Assert.Equal("sleep", Path.GetFileName(Started.ProcessName))
        ' The sleep process is killed so that it does not outlive the check.
        Started.Kill()
    End Sub

    <Fact>
    Public Sub RunWithAWindowStyleThatIsNoNumberFails()
        Using d As New Driver
            d.On("Run", Driver.Press("OK"))
            Assert.Equal(-1, New Shell_Renamed().Run("sleep 5", "normal"))
            d.Finish()
        End Using
    End Sub

End Class
