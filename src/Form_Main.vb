Option Explicit On

Imports System.IO

Public Class Form_Main
    ''' <summary>
    ''' Tracks whether the widget is shown, so TSM_Hide_Click knows whether to hide it or show it.
    ''' </summary>
    Private FRM_Visible As Boolean                          ' Form visibility
    ''' <summary>
    ''' Matches the designer ClientSize width. Donate_Set changes only the height and keeps this
    ''' width.
    ''' </summary>
    Private FRM_Width As Integer = 108                      ' Form width
    Private PRV_DeltaX As Integer                           ' Form movement
    Private PRV_DeltaY As Integer                           ' Form movement
    Private PRV_Timer_CKUPD As Integer = 0                  ' Updates checking counter
    ''' <summary>
    ''' Whole megabytes, rounded down. It is the divisor for the free percentage in Timer_RAM_Tick.
    ''' </summary>
    Private PRV_RAM_Total As Integer                        ' RAM total (MB)
    ''' <summary>
    ''' Upper bound 16 gives 17 slots, one per ImageList_RAM image. Index 0 is shown at 100% free
    ''' and index 16 at 0% free.
    ''' </summary>
    Private PRV_IconsGFX(16) As Icon                        ' Array icons
    ''' <summary>
    ''' Taken from Label_Bar_Free's width (102) at load. It is the full length of the used bar at
    ''' 100% used.
    ''' </summary>
    Private PRV_BarGFX_Max As Integer                       ' Bar graph, length

    ' Load form
    Private Sub Form_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim PTR_BMP As Bitmap                               ' Pointer to icon asset
        Dim SYS_TIP As ToolTip                              ' Pointer to a tooltip

        ' ---------------------------------------------
        ' VERY FIRST INITS AND CHECKS
        ' Loading status
        PRG_Loading = True

        ' Mono's NotifyIcon doesn't join the container it is given: added here, it is disposed
        ' and taken off the tray with the form, not finalized after the display is closed.
        components.Add(NotifyIcon_RAM)

        ' Check PRG paths
        Init_PRG_Data(Application.ExecutablePath)

        ' Check admin access
        If Admin_Rights_Check() = False Then
            ' Application.Exit returns, so the loading flag reset after End If still runs.
            Application.Exit()
        Else

            ' ---------------------------------------------
            ' LOAD GFX
            ' Loading icons from gfx
            For i As Integer = 0 To 16
                ' The 17 icons are built once here and reused on every RAM tick instead of being
                ' converted each second.
                PTR_BMP = CType(ImageList_RAM.Images(i), Bitmap)
                PRV_IconsGFX(i) = Icon.FromHandle(PTR_BMP.GetHicon)
            Next i

            ' ---------------------------------------------
            ' INITS

            ' Setting start label
            Label_Physical_Free.Text = "-- MB"

            ' Bar graph offset
            Label_Bar_Free.Location = Label_Bar_Used.Location

            ' Bar graph maximum size
            PRV_BarGFX_Max = Label_Bar_Free.Width

            ' Getting total RAM (MB)
            PRV_RAM_Total = CInt(Math.Floor(My.Computer.Info.TotalPhysicalMemory / 1024 / 1024))

            ' Enable RAM reading
            Timer_RAM.Enabled = True
            ' Runs one reading now, so the label and tray icon have values before the first 1000
            ' ms interval passes.
            Timer_RAM_Tick(Nothing, Nothing)

            ' ---------------------------------------------
            ' DONATE & UPDATES

            ' Verifying Donate
            PRG_Donate = True       ' If change PP btn change
            ' With PRG_Donate forced True, Donate_Set starts in the compact 22-pixel look without
            ' the PayPal button. The flag is reset to False right after, and Donate_Check decides
            ' the real state later.
            Donate_Set()

            ' Check freeware status
            PRG_Donate = False      ' If change PP btn change

            ' Show the application
            Me.Show()
            ' Lets the form paint before its location is applied and the calls below run.
            System.Windows.Forms.Application.DoEvents()

            ' Setting form location
            If Config_Read("minimizedTray", "", False) = "Y" Then
                ' Restores the tray-only state saved by setFormLocation in the previous session.
                setFormLocation(True)
            Else
                setFormLocation()
            End If

            ' ---------------------------------------------
            ' EXTRAS

            ' Check for updates
            PRG_CheckUpdates(False)

            ' Verifying startup status
            AutoStartup_Verify(TSM_Autostart)

            ' Verifying lock status
            TSM_Lock.Checked = (Config_Read("lockPosition", "", False) = "Y")

            ' Checking MD5 status
            WEB_Verify_MD5_EXE()

            ' Finalize donate check
            Donate_Check(PRG_Donate_Days)

            ' Setting donate form
            Donate_Set()

            ' Add tooltip for PayPal button
            SYS_TIP = New ToolTip()
            SYS_TIP.SetToolTip(PB_PayPal, "Donate and this icon will disappear :)")
            SYS_TIP.IsBalloon = True
            SYS_TIP.ShowAlways = True

            ' Fix systray icon if deleted [TIMER]
            Timer_SystrayRecreate.Enabled = True

        End If

        ' Set fLoading Status
        PRG_Loading = False

        ' Check if must close
        If PRG_Exit = True Then
            ' Quits here if PRG_Exit was set while loading.
            Application.Exit()
        End If

    End Sub

    ' DONATE SET
    Sub Donate_Set()
        ' Set freeware look
        If PRG_Donate = True Then
            ' Height 22 cuts the form off just above PB_PayPal, which starts at y 22. Height 41
            ' leaves room for its 18-pixel height.
            PB_PayPal.Visible = False
            Me.Size = New Size(FRM_Width, 22)
        Else
            PB_PayPal.Visible = True
            Me.Size = New Size(FRM_Width, 41)
        End If

    End Sub

    ' Update timer
    Private Sub Timer_Update_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Update.Tick
        Dim T_ENABLED As Boolean                            ' Timer status
        Dim TMP_Donate_Before As Boolean

        ' Enabled is cleared first and only set again at the end, so an exception inside this
        ' block leaves the update timer stopped.
        Try
            Timer_Update.Enabled = False
            Timer_Update.Interval = 30000
            T_ENABLED = True
            ' Ticks are every 30 s. If update checks keep failing, the 11th tick switches to stats
            ' mode. The count is then above 5, so the next tick sends stats even without a
            ' network.
            GLB_Timer_CK_count += 1

            ' Check if only stats
            If GLB_Timer_CK_onlyStats = True Then

                ' Check connection status
                If My.Computer.Network.IsAvailable = True Or GLB_Timer_CK_count > 5 Then

                    ' True Freeware Stats
                    T_ENABLED = False
                    ' Stats are sent once. T_ENABLED is False here, so the timer stays off
                    ' afterwards.
                    GA_Track_APP()

                    ' Also check if registered
                    If PRG_Freeware = False Then
                        ' Donate_Set only runs when the check changed PRG_Donate, so the form is
                        ' not resized on every pass.
                        If PRG_Donate_Last_State = "E" Or PRG_Donate_Last_State = "" Then
                            TMP_Donate_Before = PRG_Donate

                            ' Check donate
                            Donate_Check(PRG_Donate_Days)

                            ' Set image
                            If Not TMP_Donate_Before = PRG_Donate Then
                                Donate_Set()
                            End If

                        End If

                    End If

                End If

            Else

                ' Verify updates
                If WEB_CheckUpdate(True, Nothing) = True Then

                    ' Just to stats
                    GLB_Timer_CK_onlyStats = True

                Else

                    ' Is after a set of tries
                    If GLB_Timer_CK_count > 10 Then
                        GLB_Timer_CK_onlyStats = True
                    End If

                End If

            End If

            ' Enable timer?
            Timer_Update.Enabled = T_ENABLED

        Catch ex As Exception
            GA_Report_ERR("Timer_Update_Tick_" & ex.Message)
            Update_LOG("ERROR [Timer_Update_Tick] [" & ex.Message & "]", False, "", False)
        End Try

    End Sub

    ' Close timer
    Private Sub Timer_Close_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Close.Tick

        Try

            ' Force quit
            PRG_Exit = True
            Application.Exit()

        Catch ex As Exception

        End Try

    End Sub

    ' Reading RAM (1 sec per default)
    Private Sub Timer_RAM_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_RAM.Tick
        ' Example: 8192 MB total and 2048 MB free give 25%. The icon index is 16 - Floor(25 /
        ' 6.25) = 12, and the used bar is (100 - 25) * 102 / 100 = 76 px. The timer is paused
        ' during the tick and always restarted, even after an error.
        Dim VAL_Free_Percent As Integer
        Dim VAL_Free_MB As Integer

        ' Disable timer while processing
        Timer_RAM.Enabled = False

        ' Try to get it and complete it
        Try

            ' Getting values of RAM [MB]
            VAL_Free_MB = CInt(Math.Floor(My.Computer.Info.AvailablePhysicalMemory / 1024 / 1024))

            ' Calculating real value (%)
            VAL_Free_Percent = CInt(Math.Floor((VAL_Free_MB * 100) / PRV_RAM_Total))

            ' Setting NotifyIcon icon
            NotifyIcon_RAM.Icon = PRV_IconsGFX(CInt(16 - Math.Floor(VAL_Free_Percent / 6.25)))

            ' Setting physical free text
            Label_Physical_Free.Text = FormatNumber(VAL_Free_MB, 0) & " MB"

            ' Refresh percent bar
            Label_Bar_Used.Size = New Size(CInt((100 - VAL_Free_Percent) * PRV_BarGFX_Max / 100), 5)

            ' NotifyIcon TEXT
            Try
                ' The NotifyIcon tooltip text is limited to 63 characters in .NET Framework and
                ' throws if longer. Cutting to 60 stays under that, and the inner Try keeps a
                ' failure from marking the reading as an error.
                NotifyIcon_RAM.Text = Strings.Left(PRG_Title & vbNewLine & "Free RAM: " & Label_Physical_Free.Text & " (" & VAL_Free_Percent & "%)", 60)
            Catch ex As Exception

            End Try

        Catch ex As Exception

            ' Setting to unknown (can't?)
            Label_Physical_Free.Text = "[ERR] MB"

        End Try

        ' Enable timer
        Timer_RAM.Enabled = True

    End Sub

    ' Set form location
    Private Sub setFormLocation(Optional ByVal my_Hide As Boolean = False)
        Dim POS_X As String
        Dim POS_Y As String

        ' Global reads
        POS_X = Config_Read("positionX", "", False)
        POS_Y = Config_Read("positionY", "", False)

        ' Minimized
        If my_Hide = True Then

            ' Update menu
            TSM_Hide.Checked = True

            ' Update form
            Me.Visible = False
            ' Kept in step with Visible so the menu and tray click toggle correctly.
            FRM_Visible = False

            ' Save reg
            Config_Save("minimizedTray", "Y", "", False, False)

            ' Hide
            Hide_Form(Me)

        Else

            ' Update menu
            TSM_Hide.Checked = False

            ' Show
            Me.Visible = True
            ' Reasserted on every show so the widget stays above other windows.
            TopMost = True
            FRM_Visible = True

            ' Save again status
            Config_Save("minimizedTray", "N", "", False, False)

            ' Normal read
            If POS_X = "" Or POS_Y = "" Then
                ' With no saved position, the form goes near the top-right corner. For example, on
                ' a 1920-pixel-wide working area it is placed at 1920 - 108 - 10 = 1802, y 2.
                Me.Location = New Point((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width) - 10, 2)
            Else
                ' Convert.ToInt16 limits the saved coordinates to -32768..32767, and a non-numeric
                ' value throws here.
                Me.Location = New Point(Convert.ToInt16(POS_X), Convert.ToInt16(POS_Y))
            End If

            ' Verify monitors
            If System.Windows.Forms.Screen.AllScreens.Length = 1 Then

                ' If there is only ONE, set propper location
                If (Me.Location.X + Me.Width) > System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width Then
                    ' Clamping happens only with one monitor, since with several screens a
                    ' position past the primary width can be valid.
                    Me.Location = New Point((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 1), Me.Location.Y)
                End If

                If (Me.Location.Y + Me.Height) > System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height Then
                    Me.Location = New Point(Me.Location.X, (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height))

                End If

            End If

        End If

    End Sub

    ' MouseDown > Init move
    Private Sub Form_Main_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, Label_Physical.MouseDown, Label_Physical_Free.MouseDown, Label_Bar_Used.MouseDown, Label_Bar_Free.MouseDown
        ' Doing checks
        If Config_Read("lockPosition", "", False) = "Y" Then
            ' The lock is read from config on every press, so toggling TSM_Lock takes effect
            ' immediately.
            Exit Sub
        End If

        ' Initialize the flag to true if the mouse button was pressed.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Keeps the grab point under the cursor. For example, cursor at 500 and form at 450
            ' give a delta of 50, and the form follows at cursor - 50.
            PRV_DeltaX = Cursor.Position.X - Me.Location.X
            PRV_DeltaY = Cursor.Position.Y - Me.Location.Y
            ' Movement is polled every 25 ms while the left button is held, rather than handled in
            ' MouseMove.
            Timer_POS.Enabled = True
        End If

    End Sub

    ' MouseUp > End move
    Private Sub Form_Main_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, Label_Physical.MouseUp, Label_Physical_Free.MouseUp, Label_Bar_Used.MouseUp, Label_Bar_Free.MouseUp

        ' Initialize the flag to true if the mouse button was pressed.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' stop the timer
            Timer_POS.Enabled = False
            ' The position is saved only when the drag ends, not on every step.
            Config_Save("positionX", Me.Location.X.ToString, "", False, False)
            Config_Save("positionY", Me.Location.Y.ToString, "", False, False)
        End If

    End Sub

    ' Form is moving now...
    Private Sub Timer_POS_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_POS.Tick
        Dim VAL_X, VAL_Y As Integer

        ' Adjust x-y
        VAL_X = Cursor.Position.X - PRV_DeltaX
        VAL_Y = Cursor.Position.Y - PRV_DeltaY

        ' Verify monitors
        If VAL_X < System.Windows.Forms.SystemInformation.VirtualScreen.Left Then
            ' X never goes left of the leftmost monitor, which is 0 with one monitor.
            VAL_X = System.Windows.Forms.SystemInformation.VirtualScreen.Left
        ElseIf System.Windows.Forms.Screen.AllScreens.Length = 1 And (VAL_X + Me.Width) > System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width Then
            VAL_X = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width)
        End If

        If VAL_Y < 0 Then
            ' The vertical clamp applies on every monitor setup, unlike the right-edge clamp.
            VAL_Y = 0
        ElseIf (VAL_Y + Me.Height) > System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height Then
            VAL_Y = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height
        End If

        ' Moving form
        Me.Location = New Point(VAL_X, VAL_Y)

    End Sub

    ' MENU CLICK
    Private Sub TSM_Hide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Hide.Click
        If FRM_Visible = True Then
            setFormLocation(True)
        Else
            setFormLocation()
        End If

    End Sub

    ' On NotifyIcon click ?
    Private Sub NotifyIcon_RAM_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon_RAM.MouseClick
        ' Only a left click toggles. A right click opens CMS_RAM through the icon's
        ' ContextMenuStrip.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            TSM_Hide_Click(Nothing, Nothing)
        End If

    End Sub

    ' Lock position
    Private Sub TSM_Lock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Lock.Click

        ' The menu check and the saved "lockPosition" value are flipped together, because
        ' MouseDown reads the config value.
        If TSM_Lock.Checked = True Then
            Config_Save("lockPosition", "N", "", False, False)
            TSM_Lock.Checked = False
        Else
            Config_Save("lockPosition", "Y", "", False, False)
            TSM_Lock.Checked = True
        End If

    End Sub

    ' About
    Private Sub TSM_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_About.Click

        Form_About.Show()

    End Sub

    ' Donate
    Private Sub TSM_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Donate.Click, PB_PayPal.Click

        Form_Donate.Show()

    End Sub

    ' Exit button
    Private Sub TSM_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Exit.Click

        ' Quitar form?? no se o que
        PRG_Exit = True
        ' PRG_Exit is set before Exit so code checking the flag sees a deliberate quit.
        Application.Exit()

    End Sub

    ' Check for updates
    Private Sub TSM_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Update.Click

        ' Buscar actualiazaciones
        WEB_CheckUpdate(False, NotifyIcon_RAM)

    End Sub

    ' Enabling and disabling autostart mode
    Private Sub TSM_Autostart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Autostart.Click

        ' Check status
        AutoStartup_AddRemove(TSM_Autostart)

    End Sub

    ' Menu of processes (used memory)
    Private Sub TSM_Process_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles TSM_Process.DropDownOpening, TSM_Process_30.DropDownOpening, TSM_Process_40.DropDownOpening
        Dim ITEM_LOAD As ToolStripMenuItem
        Dim PRC_LIST As Process()
        Dim ARR_LIST As ArrayList
        Dim ARR_MEM As Hashtable
        Dim ARR_PATH As Hashtable
        Dim ITEM_LINE As String
        Dim ITEM_SPL() As String
        Dim ITEM_STR As String
        Dim ITEM_COUNT As Integer
        Dim ITEM_MENU As ToolStripMenuItem
        Dim PTR_ICON As Image
        Dim PRC_NUM As Integer

        ' The menu item's Tag holds the list length ("20", "30" or "40"), and PRC_NUM is that
        ' length.
        Try
            ' Number of processes to show
            PRC_NUM = Convert.ToInt16(sender.tag)

            ' Clear
            ITEM_MENU = DirectCast(sender, ToolStripMenuItem)
            ' The icons of the last list are released before its items are dropped.
            For Each ITEM_OLD As ToolStripItem In ITEM_MENU.DropDownItems
                If ITEM_OLD.Image IsNot Nothing Then ITEM_OLD.Image.Dispose()
            Next
            ITEM_MENU.DropDownItems.Clear()

            ' Temp load
            ITEM_LOAD = New ToolStripMenuItem
            ITEM_LOAD.Text = "Loading processes list..."
            ITEM_MENU.DropDownItems.Add(ITEM_LOAD)
            ' Lets the placeholder show before GetProcesses and icon extraction block the UI
            ' thread.
            Application.DoEvents()

            ' Get processes list
            PRC_LIST = System.Diagnostics.Process.GetProcesses()

            ' Variables
            ARR_LIST = New ArrayList
            ARR_PATH = New Hashtable

            ' List processes
            For Each PRC_CHK As Process In PRC_LIST

                ' Getting more than 000.000.000 values
                ITEM_STR = PRC_CHK.WorkingSet64.ToString.Replace("-", "")

                ' Add to list
                ARR_LIST.Add(ITEM_STR.PadLeft(12, "0"c) & "|" & PRC_CHK.ProcessName.Replace("|", "!"))

                ' Getting the path of the application
                If ARR_PATH.ContainsKey(PRC_CHK.ProcessName) = False Then
                    ' MainModule throws for processes this user cannot open. "-" then marks the
                    ' path as unknown.
                    Try
                        ARR_PATH.Add(PRC_CHK.ProcessName.Replace("|", "!"), PRC_CHK.MainModule.FileName)

                    Catch ex As Exception
                        ARR_PATH.Add(PRC_CHK.ProcessName.Replace("|", "!"), "-")

                    End Try
                End If

            Next PRC_CHK

            ' Order by memory
            ARR_LIST.Sort()

            ' Loop and told I need to remove it?
            ARR_MEM = New Hashtable
            ' The list was sorted as strings. Zero padding to 12 digits makes that order numeric,
            ' e.g. "000052428800" before "000104857600". Working sets of processes with the same
            ' name are summed here, so three 100 MB instances become one 300 MB entry.
            For Each ITEM_LINE In ARR_LIST

                ' Split line
                ITEM_SPL = ITEM_LINE.Split("|"c)

                Try
                    ' Add empty
                    If ARR_MEM.ContainsKey(ITEM_SPL(1)) = True Then

                        ' Do it
                        ARR_MEM(ITEM_SPL(1)) = ARR_MEM(ITEM_SPL(1)) + Convert.ToDouble(ITEM_SPL(0))

                    Else

                        ' Add it
                        ARR_MEM.Add(ITEM_SPL(1), Convert.ToDouble(ITEM_SPL(0)))

                    End If

                Catch ex As Exception
                    ' A bad line is logged and skipped, and the rest of the list is still summed.
                    Update_LOG("ERROR [TSM_Process_DropDownOpening (" & ITEM_LINE & ")] [" & ex.Message & "]", False, "", False)
                End Try

            Next

            ' History
            ARR_LIST = New ArrayList

            ' Create the sum list
            For Each ITEM_RET As Object In ARR_MEM

                ' Create list
                ARR_LIST.Add(Convert.ToString(ITEM_RET.value).PadLeft(12, "0"c) & "|" & ITEM_RET.key)

            Next

            ' Order again
            ARR_LIST.Sort()

            ' Exact processes
            Dim SYS_ICON_DEFAULT As Image
            SYS_ICON_DEFAULT = Nothing

            ' Read icon
            Try
                ' The application's own icon is the fallback. If extraction fails it stays Nothing
                ' and those entries show no image.
                Using SYS_ICON As Icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath)
                    SYS_ICON_DEFAULT = SYS_ICON.ToBitmap
                End Using
            Catch ex As Exception
                SYS_ICON_DEFAULT = Nothing
            End Try

            ' Getting last X processes?
            ITEM_MENU.DropDownItems.Clear()
            ' Walks the sorted sums from the largest down. For example, Tag "20" gives indices
            ' Count-1 to Count-20. With fewer entries, the check below leaves the sub once the
            ' index drops below 0.
            For ITEM_COUNT = ARR_LIST.Count - 1 To ARR_LIST.Count - PRC_NUM Step -1

                ' Verify last
                If ITEM_COUNT < 0 Then Exit Sub

                ' Get icon? (must be inside foor)
                PTR_ICON = Nothing

                ' Split line
                ITEM_SPL = Split(ARR_LIST(ITEM_COUNT), "|")

                ' Get icon
                Try
                    ' A path of "-" or a file that no longer exists falls back to the default
                    ' icon.
                    If ARR_PATH(ITEM_SPL(1)) = "-" Then
                        PTR_ICON = SYS_ICON_DEFAULT
                    ElseIf File.Exists(CStr(ARR_PATH(ITEM_SPL(1)))) = True Then
                        Using SYS_ICON As Icon = System.Drawing.Icon.ExtractAssociatedIcon(CStr(ARR_PATH(ITEM_SPL(1))))
                            PTR_ICON = SYS_ICON.ToBitmap
                        End Using
                    Else
                        PTR_ICON = SYS_ICON_DEFAULT
                    End If
                Catch ex As Exception
                    PTR_ICON = SYS_ICON_DEFAULT
                End Try

                ' New item
                ITEM_LOAD = New ToolStripMenuItem
                ' Sums are in bytes. For example, 314572800 / 1024 / 1024 shows as 300 MB.
                ITEM_LOAD.Text = ITEM_SPL(1) & " - " & FormatNumber(Convert.ToDouble(ITEM_SPL(0)) / 1024 / 1024, 0) & " MB"
                ITEM_LOAD.Image = PTR_ICON

                ' Add to menu
                ITEM_MENU.DropDownItems.Add(ITEM_LOAD)

            Next

        Catch ex As Exception

            ' Error
            Update_LOG("ERROR [TSM_Process_DropDownOpening] [" & ex.Message & "]", False, "", False)

            ' Show menu item with error
            Dim MENU_NEW As New ToolStripMenuItem
            MENU_NEW.Text = "ERROR retrieving processes list, verify the log"
            Try
                ' Late-bound add. The inner Try swallows the failure if sender is not a menu item.
                sender.DropDownItems.Add(MENU_NEW)
            Catch
            End Try

        End Try

    End Sub

    ' Fix problem of systray disappaering... TIMER
    Private Sub Timer_SystrayRecreate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_SystrayRecreate.Tick

        ' Disable timer
        Timer_SystrayRecreate.Enabled = False

        ' Count ++
        ICO_SysTray_Recreate += 1

        ' Redraw
        NotifyIcon_RAM.Visible = False
        ' Hiding and showing the icon adds it to the tray again.
        my_Pause(1)
        NotifyIcon_RAM.Visible = True

        ' Re-start time if necessary
        If ICO_SysTray_Recreate < 2 Then
            ' If ICO_SysTray_Recreate starts at 0, the icon is re-added at 30 s and 60 s, and then
            ' the timer stays off.
            Timer_SystrayRecreate.Enabled = True
        End If

    End Sub

End Class
