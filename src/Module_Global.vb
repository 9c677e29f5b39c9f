''' <summary>
''' The program's shared state and the members its forms call: paths, config and log files,
''' autostart, and the web site's updates, MD5, stats and registration checks.
''' </summary>
Public Module Module_Global
    Public PRG_Loading As Boolean                           ' Form_Main is loading
    Public PRG_Exit As Boolean                              ' Quit requested
    Public PRG_Title As String                              ' Product name
    Public PRG_Version As Version                           ' Running version
    Public PRG_Path As String                               ' Program folder
    Public PRG_Config As String                             ' Config file (key=value lines)
    Public PRG_Log As String                                ' Log file
    Public PRG_Freeware As Boolean                          ' True: no donation is asked
    Public PRG_Donate As Boolean                            ' Registered (donation confirmed)
    Public PRG_Donate_Days As Integer                       ' Days a donation counts
    Public PRG_Donate_Last_State As String = ""             ' Site's last answer ("" none yet, "E" unreachable)
    Public GLB_Timer_CK_count As Integer                    ' Update timer ticks
    Public GLB_Timer_CK_onlyStats As Boolean                ' Update timer only sends stats
    Public ICO_SysTray_Recreate As Integer                  ' Tray icon re-creations

    ' Current user's autostart key
    Private Const AUTOSTART_KEY As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    ' Program paths and data
    Public Sub Init_PRG_Data(ByVal my_ExePath As String)
        Dim PRG_ASM As Reflection.Assembly = GetType(Module_Global).Assembly

        PRG_Path = Path.GetDirectoryName(my_ExePath)
        PRG_Config = Path.Combine(PRG_Path, "MyMemoryMonitor.ini")
        PRG_Log = Path.Combine(PRG_Path, "MyMemoryMonitor.log")
        PRG_Title = New ApplicationServices.AssemblyInfo(PRG_ASM).ProductName
        PRG_Version = PRG_ASM.GetName().Version
        PRG_Freeware = False
        PRG_Donate_Days = 365

    End Sub

    ' Can the program write its files?
    Public Function Admin_Rights_Check() As Boolean

        Try
            File.AppendAllText(PRG_Config, "")
            File.AppendAllText(PRG_Log, "")
            Return True
        Catch ex As Exception
            MsgBox("The program can't write its files in " & PRG_Path & ". Please run it as administrator.", MsgBoxStyle.Critical, PRG_Title)
            Return False
        End Try

    End Function

    ' Read a key ("" when never saved) from my_File, the config file when ""
    Public Function Config_Read(ByVal my_Key As String, ByVal my_File As String, ByVal my_Log As Boolean) As String
        Config_Read = ""
        If my_File = "" Then my_File = PRG_Config

        If File.Exists(my_File) Then
            For Each CFG_LINE As String In File.ReadAllLines(my_File)
                If CFG_LINE.StartsWith(my_Key & "=") Then Config_Read = CFG_LINE.Substring(my_Key.Length + 1)
            Next
        End If

        If my_Log = True Then Update_LOG("CONFIG [" & my_Key & "] read [" & Config_Read & "]", False, "", False)

    End Function

    ' Save a key in my_File, the config file when ""; my_Show also shows a failure
    Public Sub Config_Save(ByVal my_Key As String, ByVal my_Value As String, ByVal my_File As String, ByVal my_Log As Boolean, ByVal my_Show As Boolean)
        Dim CFG_LINES As New List(Of String)
        If my_File = "" Then my_File = PRG_Config

        Try
            If File.Exists(my_File) Then CFG_LINES.AddRange(File.ReadAllLines(my_File))
            CFG_LINES.RemoveAll(Function(CFG_LINE) CFG_LINE.StartsWith(my_Key & "="))
            CFG_LINES.Add(my_Key & "=" & my_Value)
            File.WriteAllLines(my_File, CFG_LINES)

            If my_Log = True Then Update_LOG("CONFIG [" & my_Key & "] saved [" & my_Value & "]", False, "", False)

        Catch ex As Exception
            Update_LOG("ERROR [Config_Save (" & my_Key & ")] [" & ex.Message & "]", my_Show, "", True)
        End Try

    End Sub

    ' Append a dated line to the log; my_Show also shows it in a message box (my_Title, else PRG_Title)
    Public Sub Update_LOG(ByVal my_Text As String, ByVal my_Show As Boolean, ByVal my_Title As String, ByVal my_Error As Boolean)

        Try
            File.AppendAllText(PRG_Log, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & my_Text & vbNewLine)
        Catch ex As Exception
        End Try

        If my_Show = True Then
            MsgBox(my_Text, If(my_Error, MsgBoxStyle.Critical, MsgBoxStyle.Information), If(my_Title = "", PRG_Title, my_Title))
        End If

    End Sub

    ' Wait while the forms keep handling their messages
    Public Sub my_Pause(ByVal my_Seconds As Double)
        Dim PAUSE_END As Date = Now.AddSeconds(my_Seconds)

        Do While Now < PAUSE_END
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop

    End Sub

    ' Hide a form
    Public Sub Hide_Form(ByVal my_Form As Form)

        my_Form.Hide()
        ' While loading, Show makes the form visible again once Load returns: hide it after that
        If PRG_Loading = True Then my_Form.BeginInvoke(New MethodInvoker(AddressOf my_Form.Hide))

    End Sub

    ' Command that starts this executable
    Private Function AutoStartup_Command() As String

        Return """" & Application.ExecutablePath & """"

    End Function

    ' Check the menu when the Run key starts this executable
    Public Sub AutoStartup_Verify(ByVal my_Menu As ToolStripMenuItem)

        Using RUN_KEY As RegistryKey = Registry.CurrentUser.OpenSubKey(AUTOSTART_KEY)
            my_Menu.Checked = RUN_KEY IsNot Nothing AndAlso CStr(RUN_KEY.GetValue(PRG_Title, "")) = AutoStartup_Command()
        End Using

    End Sub

    ' Add the program to the Run key, or remove it
    Public Sub AutoStartup_AddRemove(ByVal my_Menu As ToolStripMenuItem)

        Try
            Using RUN_KEY As RegistryKey = Registry.CurrentUser.CreateSubKey(AUTOSTART_KEY)
                If my_Menu.Checked = True Then
                    RUN_KEY.DeleteValue(PRG_Title, False)
                Else
                    RUN_KEY.SetValue(PRG_Title, AutoStartup_Command())
                End If
            End Using
        Catch ex As Exception
            Update_LOG("ERROR [AutoStartup_AddRemove] [" & ex.Message & "]", False, "", False)
        End Try

        AutoStartup_Verify(my_Menu)

    End Sub

    ' Start the update timer (retries, then stats)
    Public Sub PRG_CheckUpdates(ByVal my_OnlyStats As Boolean)

        GLB_Timer_CK_count = 0
        GLB_Timer_CK_onlyStats = my_OnlyStats
        Form_Main.Timer_Update.Enabled = True

    End Sub

    ' Get a page of the web site (config key "webSite")
    Private Function WEB_Get(ByVal my_Page As String) As String

        Using WEB_CLIENT As New WebClient
            Return WEB_CLIENT.DownloadString(Config_Read("webSite", "", False) & my_Page)
        End Using

    End Function

    ' Open a page of the web site in the browser
    Public Sub WEB_Open(ByVal my_Page As String)

        Try
            Process.Start(Config_Read("webSite", "", False) & my_Page)
        Catch ex As Exception
            Update_LOG("ERROR [WEB_Open (" & my_Page & ")] [" & ex.Message & "]", False, "", False)
        End Try

    End Sub

    ' Ask the site for the newest version; False when it can't be reached
    Public Function WEB_CheckUpdate(ByVal my_Silent As Boolean, ByVal my_Notify As NotifyIcon) As Boolean
        Dim WEB_VERSION As Version

        Try
            WEB_VERSION = New Version(WEB_Get("version.txt").Trim)
        Catch ex As Exception
            Update_LOG("ERROR [WEB_CheckUpdate] [" & ex.Message & "]", False, "", False)
            If my_Silent = False Then my_Notify.ShowBalloonTip(5000, PRG_Title, "The check for updates failed, verify the log", ToolTipIcon.Error)
            Return False
        End Try

        If WEB_VERSION > PRG_Version Then
            ' Timer_Close quits 10 s after the download page is opened
            If MsgBox("Version " & WEB_VERSION.ToString & " is available. Download it now?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, PRG_Title) = MsgBoxResult.Yes Then
                WEB_Open("download")
                Form_Main.Timer_Close.Enabled = True
            End If
        ElseIf my_Silent = False Then
            my_Notify.ShowBalloonTip(5000, PRG_Title, "You have the latest version (" & PRG_Version.ToString & ")", ToolTipIcon.Info)
        End If

        Return True

    End Function

    ' Compare the executable's MD5 with the one the site publishes
    Public Sub WEB_Verify_MD5_EXE()
        Dim WEB_MD5 As String
        Dim EXE_MD5 As String

        Try
            WEB_MD5 = WEB_Get("md5.txt").Trim
        Catch ex As Exception
            Exit Sub
        End Try

        Using MD5_SYS As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create(), EXE_FILE As FileStream = File.OpenRead(GetType(Module_Global).Assembly.Location)
            EXE_MD5 = BitConverter.ToString(MD5_SYS.ComputeHash(EXE_FILE)).Replace("-", "")
        End Using

        If String.Equals(EXE_MD5, WEB_MD5, StringComparison.OrdinalIgnoreCase) = False Then
            Update_LOG("This executable's MD5 (" & EXE_MD5 & ") is not the one the web site publishes (" & WEB_MD5 & "): it is not the published file, download it again.", True, "", True)
        End If

    End Sub

    ' Send a hit to the stats address; a failed hit is only logged
    Private Sub GA_Send(ByVal my_Hit As String, ByVal my_Query As String)

        Try
            WEB_Get(my_Hit & "?app=" & Uri.EscapeDataString(PRG_Title) & "&ver=" & PRG_Version.ToString & my_Query)
        Catch ex As Exception
            Update_LOG("ERROR [GA_Send (" & my_Hit & ")] [" & ex.Message & "]", False, "", False)
        End Try

    End Sub

    ' Usage stats hit
    Public Sub GA_Track_APP()

        GA_Send("stats", "")

    End Sub

    ' Error report hit
    Public Sub GA_Report_ERR(ByVal my_Error As String)

        GA_Send("error", "&msg=" & Uri.EscapeDataString(my_Error))

    End Sub

    ' Registered when the site confirms the saved code ("Y|yyyy-MM-dd" of the donation) within my_Days
    Public Sub Donate_Check(ByVal my_Days As Integer)
        Dim REG_CODE As String = Config_Read("registrationCode", "", False)
        Dim REG_ANSWER() As String

        PRG_Donate = False
        If REG_CODE = "" Then Exit Sub

        Try
            REG_ANSWER = WEB_Get("register?code=" & Uri.EscapeDataString(REG_CODE)).Trim.Split("|"c)
            PRG_Donate_Last_State = REG_ANSWER(0)
            If REG_ANSWER(0) = "Y" Then
                PRG_Donate = Date.Today < Date.ParseExact(REG_ANSWER(1), "yyyy-MM-dd", Nothing).AddDays(my_Days)
            End If
        Catch ex As Exception
            PRG_Donate_Last_State = "E"
            Update_LOG("ERROR [Donate_Check] [" & ex.Message & "]", False, "", False)
        End Try

    End Sub

End Module
