' The start of the program: the defaults its trial rests on.
Public Class SettingsDefaultsTests

    <Fact>
    Public Sub FirstRunStartsInTrialFromTheSentinelDate()
        Dim s = Global.MuziekDatabase.My.MySettings.Default
        Assert.Equal("Unknown", s.acc_status)
        Assert.Equal(#11/1/2008#, s.app_installation_date)
        Assert.True(s.app_first_run)
    End Sub

End Class
