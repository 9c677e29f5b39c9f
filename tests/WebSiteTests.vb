''' <summary>
''' Updates, the executable's MD5 check, stats and error reports, About, Donate and register,
''' against the web site's stand-in.
''' </summary>
Public Class WebSiteTests

    <Fact>
    Public Sub CheckForUpdates_NewerVersionOffersDownloadAndCloses()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                Dim DIALOGS As List(Of String) = Answer(DialogResult.No)
                FRM.TSM_Update.PerformClick()

                Assert.Single(DIALOGS)
                Assert.False(FRM.Timer_Close.Enabled)

                ' Answering Yes to the same question must enable Timer_Close, the branch
                ' WEB_CheckUpdate takes after opening the download page.
                Answer(DialogResult.Yes)
                FRM.TSM_Update.PerformClick()
                Assert.True(FRM.Timer_Close.Enabled)
            End Sub, Site("9.9.9.9"))
    End Sub

    <Fact>
    Public Sub CheckForUpdates_LatestVersionOrSiteDownAsksNothing()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                Dim DIALOGS As List(Of String) = Answer(DialogResult.Yes)
                FRM.TSM_Update.PerformClick()

                Assert.Contains("/version.txt", HITS.ToString)
                Assert.DoesNotContain("ERROR", Log())

                ' SITE_DOWN points webSite at port 18322, where the test site does not listen, so
                ' fetching version.txt throws and is only logged.
                Config_Save("webSite", Split(SITE_DOWN, "=", 2)(1), "", False, False)
                FRM.TSM_Update.PerformClick()
                Assert.Contains("ERROR [WEB_CheckUpdate]", Log())
                Assert.Empty(DIALOGS)
                Assert.False(FRM.Timer_Close.Enabled)
            End Sub, Site("0.0.0.1"))
    End Sub

    <Fact>
    Public Sub UpdateTimer_ChecksThenSendsOneStatsHit()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                ' Raise calls the private tick handler directly; one successful check keeps the
                ' timer running but switches it to sending stats only.
                Raise(FRM, "Timer_Update_Tick", Nothing, EventArgs.Empty)
                Assert.True(GLB_Timer_CK_onlyStats And FRM.Timer_Update.Enabled)

                Raise(FRM, "Timer_Update_Tick", Nothing, EventArgs.Empty)
                ' GA_Send escapes PRG_Title with Uri.EscapeDataString, so "My Memory Monitor"
                ' arrives as My%20Memory%20Monitor, followed by the running version.
                Assert.Contains("/stats?app=My%20Memory%20Monitor&ver=" & PRG_Version.ToString, HITS.ToString)
                Assert.False(FRM.Timer_Update.Enabled)
            End Sub, Site("0.0.0.1"))
    End Sub

    <Fact>
    Public Sub UpdateTimer_RetriesElevenTimesWhileSiteIsDown()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                ' Ten failed ticks keep the timer on its update check; the eleventh moves it to
                ' stats, still enabled.
                For i As Integer = 1 To 10
                    Raise(FRM, "Timer_Update_Tick", Nothing, EventArgs.Empty)
                Next
                Assert.False(GLB_Timer_CK_onlyStats)

                Raise(FRM, "Timer_Update_Tick", Nothing, EventArgs.Empty)
                Assert.True(GLB_Timer_CK_onlyStats And FRM.Timer_Update.Enabled)
            End Sub, SITE_DOWN)
    End Sub

    <Fact>
    Public Sub Md5Check_AtStartWarnsOnlyWhenExecutableDiffers()
        Run(Sub()
                ' Site defaults the published file to the program's assembly, the file
                ' WEB_Verify_MD5_EXE hashes, so the hashes match and nothing is shown.
                Dim DIALOGS As List(Of String) = Answer(DialogResult.OK)
                Start()
                Assert.Contains("/md5.txt", HITS.ToString)
                Assert.Empty(DIALOGS)

                ' Site only changes the served values; the running listener reads them per
                ' request, so md5.txt now differs and one box is shown.
                Site("0.0.0.1", GetType(WebSiteTests).Assembly.Location)
                Start()
                Assert.Single(DIALOGS)
                Assert.Contains("is not the one the web site publishes", Log())
            End Sub, Site("0.0.0.1"))
    End Sub

    <Fact>
    Public Sub ErrorReport_ReachesTheStatsAddress()
        Run(Sub()
                Start()
                ' The message is escaped and added as msg after app and ver; underscores are
                ' unreserved, so it reaches the site unchanged.
                GA_Report_ERR("Timer_Update_Tick_boom")

                Assert.Contains("/error?app=My%20Memory%20Monitor&ver=" & PRG_Version.ToString & "&msg=Timer_Update_Tick_boom", HITS.ToString)
            End Sub, Site("0.0.0.1"))
    End Sub

    <Fact>
    Public Sub About_ShowsTitleAndVersionAndCloses()
        Run(Sub()
                Start().TSM_About.PerformClick()
                Dim ABOUT As Form_About = My_Memory_Monitor.My.MyProject.Forms.Form_About

                Assert.True(ABOUT.Visible)
                Assert.Equal(PRG_Title, ABOUT.Label_Title.Text)
                Assert.Equal("Version " & PRG_Version.ToString, ABOUT.Label_Version.Text)
                ABOUT.Button_Close.PerformClick()
                Assert.False(ABOUT.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Donate_EmptyCodeAsksNothingAndRefusedCodeKeepsPayPal()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                ' OnClick is protected, so Raise calls it by reflection, as a click on the picture
                ' box would.
                Raise(FRM.PB_PayPal, "OnClick", EventArgs.Empty)
                Dim DONATE As Form_Donate = My_Memory_Monitor.My.MyProject.Forms.Form_Donate
                Assert.True(DONATE.Visible)

                DONATE.Button_Register.PerformClick()
                Assert.StartsWith("Enter the registration code", DONATE.Label_State.Text)
                ' An empty code exits before Config_Save and Donate_Check, so no register request
                ' is made.
                Assert.DoesNotContain("/register", HITS.ToString)

                DONATE.TextBox_Code.Text = "ABC-123"
                DONATE.Button_Register.PerformClick()
                Assert.Contains("/register?code=ABC-123", HITS.ToString)
                Assert.Equal("ABC-123", Config_Read("registrationCode", "", False))
                ' The test site answers every code with N, which Donate_Check keeps as the last
                ' state and which selects the not-registered message.
                Assert.Equal("N", PRG_Donate_Last_State)
                Assert.Equal("This code is not registered.", DONATE.Label_State.Text)
                Assert.False(PRG_Donate)
                Assert.True(FRM.PB_PayPal.Visible)
                Assert.Equal(41, FRM.ClientSize.Height)
            End Sub, Site("0.0.0.1"))
    End Sub

    <Fact>
    Public Sub Donate_SiteDownLeavesStateE()
        Run(Sub()
                ' Here the form is opened from TSM_Donate; under SITE_DOWN the register request
                ' throws, so Donate_Check records E.
                Start().TSM_Donate.PerformClick()
                Dim DONATE As Form_Donate = My_Memory_Monitor.My.MyProject.Forms.Form_Donate
                DONATE.TextBox_Code.Text = "ABC-123"
                DONATE.Button_Register.PerformClick()

                Assert.Equal("E", PRG_Donate_Last_State)
                Assert.False(PRG_Donate)
                Assert.StartsWith("The web site could not be reached", DONATE.Label_State.Text)
            End Sub, SITE_DOWN)
    End Sub

End Class
