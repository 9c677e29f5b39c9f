''' <summary>
''' One test a job of the widget (../shared/JOBS.md), each run through Form_Main as the program
''' starts it, then the rules those jobs rest on.
''' </summary>
Public Class WidgetTests

    <Fact>
    Public Sub Start_ShowsWidgetTopRightWithTrayAndTimersAndSavedLock()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                Dim AREA As Rectangle = Screen.PrimaryScreen.WorkingArea

                Assert.Equal(17, FRM.ImageList_RAM.Images.Count)
                ' With no saved place the widget is expected 10 pixels in from the working area's
                ' width and 2 pixels below the top.
                Assert.Equal(New Point(AREA.Width - FRM.Width - 10, 2), FRM.Location)
                Assert.True(FRM.Visible And FRM.NotifyIcon_RAM.Visible)
                Assert.True(FRM.Timer_RAM.Enabled And FRM.Timer_Update.Enabled And FRM.Timer_SystrayRecreate.Enabled)
                ' Run writes lockPosition=Y into the freshly made config file before Start, so the
                ' lock item comes up checked.
                Assert.True(FRM.TSM_Lock.Checked)
                Assert.False(FRM.TSM_Autostart.Checked)
                ' Not registered: PayPal button shown
                Assert.True(FRM.PB_PayPal.Visible)
                Assert.Equal(41, FRM.ClientSize.Height)
            End Sub, "lockPosition=Y")
    End Sub

    <Fact>
    Public Sub Start_EndsWhenItCannotWriteItsFiles()
        Run(Sub()
                ' A folder at the config file's path makes Admin_Rights_Check's append throw, so
                ' one message box appears and the form ends disposed.
                Directory.CreateDirectory(PRG_Config)
                Try
                    Dim DIALOGS As List(Of String) = Answer(DialogResult.OK)
                    Dim FRM As Form_Main = Start()

                    Assert.Single(DIALOGS)
                    Assert.False(FRM.Timer_RAM.Enabled)
                    Assert.True(FRM.IsDisposed)
                Finally
                    Directory.Delete(PRG_Config)
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub RamReading_ShowsFreeMegabytesBarAndTrayText()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                Raise(FRM, "Timer_RAM_Tick", Nothing, EventArgs.Empty)
                ' Free memory is read again after the tick, so a 200 MB margin on each side
                ' absorbs what changed in between.
                Dim FREE_MB As Integer = CInt(Math.Floor(New Microsoft.VisualBasic.Devices.ComputerInfo().AvailablePhysicalMemory / 1024 / 1024))
                Dim TIP() As String = Split(FRM.NotifyIcon_RAM.Text, vbNewLine)
                ' The tray text's second line has the form "Free RAM: 1,234 MB (37%)"; splitting
                ' on "(" and "%" leaves 37 at index 1.
                Dim PERCENT As Integer = CInt(TIP(1).Split("("c, "%"c)(1))

                Assert.InRange(CInt(Replace(Replace(FRM.Label_Physical_Free.Text, " MB", ""), ",", "")), FREE_MB - 200, FREE_MB + 200)
                Assert.Equal(PRG_Title, TIP(0))
                Assert.Equal("Free RAM: " & FRM.Label_Physical_Free.Text & " (" & PERCENT & "%)", TIP(1))
                ' The used bar is 102 pixels when full: at 37% free, (100 - 37) * 102 / 100 =
                ' 64.26, which CInt rounds to 64.
                Assert.Equal(CInt((100 - PERCENT) * 102 / 100), FRM.Label_Bar_Used.Width)
                Dim ICONS() As Icon = GetType(Form_Main).GetField("PRV_IconsGFX", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(FRM)
                ' Icons step every 6.25%, from index 16 at 0% free down to 0 at 100%; 37% gives
                ' Floor(5.92) = 5, so index 11.
                Assert.Same(ICONS(16 - CInt(Math.Floor(PERCENT / 6.25))), FRM.NotifyIcon_RAM.Icon)
            End Sub)
    End Sub

    <Fact>
    Public Sub Drag_MovesWidgetSavesPlaceAndNextStartUsesIt()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                FRM.Location = New Point(300, 200)
                ' The cursor starts at offset (20, 10) in the form, the mouse-down point, then
                ' moves by (100, 50); my_Pause keeps messages flowing while the drag follows.
                Cursor.Position = New Point(320, 210)
                Raise(FRM, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 20, 10, 0))
                Cursor.Position = New Point(420, 260)
                my_Pause(0.3)
                Raise(FRM, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 20, 10, 0))

                Assert.Equal(New Point(400, 250), FRM.Location)
                Assert.Equal("400", Config_Read("positionX", "", False))
                Assert.Equal("250", Config_Read("positionY", "", False))
                ' Start makes a new default instance, which must place itself from the saved
                ' positionX and positionY.
                Assert.Equal(New Point(400, 250), Start().Location)
            End Sub)
    End Sub

    <Fact>
    Public Sub Start_KeepsSavedPlaceOnScreen()
        Run(Sub()
                Dim AREA As Rectangle = Screen.PrimaryScreen.WorkingArea
                ' A saved place of (30000, 30000) lies beyond the working area, so the widget is
                ' pulled back inside it.
                Dim FRM As Form_Main = Start()

                ' The place is set while the widget still has its compact 22-pixel height
                Assert.Equal(New Point(AREA.Width - FRM.Width - 1, AREA.Height - 22), FRM.Location)
            End Sub, "positionX=30000", "positionY=30000")
    End Sub

    <Fact>
    Public Sub Lock_StopsDragSavesStateAndUnlocks()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                ' With nothing saved the widget starts unlocked, so this click locks it, and a
                ' mouse-down on a locked widget leaves Timer_POS off.
                FRM.TSM_Lock.PerformClick()
                Raise(FRM, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))

                Assert.False(FRM.Timer_POS.Enabled)
                Assert.Equal("Y", Config_Read("lockPosition", "", False))

                FRM = Start()
                Assert.True(FRM.TSM_Lock.Checked)
                ' The next Start read Y back; this click unlocks and saves N, and the same
                ' mouse-down now starts Timer_POS.
                FRM.TSM_Lock.PerformClick()
                Raise(FRM, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                Assert.True(FRM.Timer_POS.Enabled)
                Assert.Equal("N", Config_Read("lockPosition", "", False))
            End Sub)
    End Sub

    <Fact>
    Public Sub Minimize_HidesToTrayKeepsItAfterRestartAndTrayClickShows()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                ' Hiding saves minimizedTray=Y, which the next Start reads to stay hidden with the
                ' menu item checked.
                FRM.TSM_Hide.PerformClick()

                Assert.False(FRM.Visible)
                Assert.Equal("Y", Config_Read("minimizedTray", "", False))

                FRM = Start()
                Assert.False(FRM.Visible)
                Assert.True(FRM.TSM_Hide.Checked)
                ' A right click only opens the menu; a left click shows the widget again
                Raise(FRM, "NotifyIcon_RAM_MouseClick", Nothing, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                Assert.False(FRM.Visible)
                Raise(FRM, "NotifyIcon_RAM_MouseClick", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                Assert.True(FRM.Visible)
                Assert.Equal("N", Config_Read("minimizedTray", "", False))
            End Sub)
    End Sub

    <Fact>
    Public Sub Autostart_AddsAndRemovesRunKeyValue()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                Dim RUN_KEY As String = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run"
                ' The value written is the executable path in quotes, which AutoStartup_Verify
                ' compares exactly to decide the check mark.
                FRM.TSM_Autostart.PerformClick()

                Assert.Equal("""" & Application.ExecutablePath & """", Microsoft.Win32.Registry.GetValue(RUN_KEY, PRG_Title, ""))
                FRM = Start()
                Assert.True(FRM.TSM_Autostart.Checked)

                ' A checked item deletes the value; Registry.GetValue then returns the given
                ' default, the empty string.
                FRM.TSM_Autostart.PerformClick()
                Assert.Equal("", Microsoft.Win32.Registry.GetValue(RUN_KEY, PRG_Title, ""))
                Assert.False(FRM.TSM_Autostart.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub Processes_TopTwentyLargestFirstWithSameNamesSummed()
        Dim FOLDER As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString)
        Dim CHILDREN As New List(Of Process)
        Directory.CreateDirectory(FOLDER)
        ' Twenty-five sleep processes run from 23 copies: i Mod 23 sends indexes 23 and 24 back to
        ' mmmproc0 and mmmproc1, so two names run twice.
        For i As Integer = 0 To 24
            If i < 23 Then File.Copy("/bin/sleep", Path.Combine(FOLDER, "mmmproc" & i), True)
            CHILDREN.Add(Process.Start(Path.Combine(FOLDER, "mmmproc" & (i Mod 23)), "60"))
        Next

        Try
            Run(Sub()
                    Dim FRM As Form_Main = Start()
                    Dim MEGABYTES As New List(Of Double)
                    FRM.CMS_RAM.Show(FRM, Point.Empty)
                    FRM.TSM_Process.ShowDropDown()
                    Dim ITEMS() As String = FRM.TSM_Process.DropDownItems.Cast(Of ToolStripItem).Select(Function(ITEM) ITEM.Text).ToArray()
                    FRM.CMS_RAM.Close()

                    ' Twenty items, none repeated and sorted by megabytes descending, are what the
                    ' test expects once same-named processes are merged and the list is cut.
                    Assert.Equal(20, ITEMS.Length)
                    Assert.Equal(ITEMS.Length, ITEMS.Distinct().Count())
                    For Each ITEM As String In ITEMS
                        MEGABYTES.Add(CDbl(Split(ITEM, " - ").Last.Replace(" MB", "")))
                    Next
                    Assert.Equal(MEGABYTES.OrderByDescending(Function(MB) MB), MEGABYTES)
                End Sub)
        Finally
            ' Each child sleeps 60 seconds, so they are killed in Finally even when the test
            ' fails, before their folder is deleted.
            CHILDREN.ForEach(Sub(CHILD) CHILD.Kill())
            Directory.Delete(FOLDER, True)
        End Try
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheWidget()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                FRM.TSM_Exit.PerformClick()

                Assert.True(PRG_Exit)
                Assert.True(FRM.IsDisposed)
                ' PRG_Exit is shared module state, reset here because the tests run one after
                ' another in the same process.
                PRG_Exit = False
            End Sub)
    End Sub

    <Fact>
    Public Sub SystrayRecreate_AddsTrayIconAgainTwiceThenStops()
        Run(Sub()
                Dim FRM As Form_Main = Start()
                ' The counter is zeroed so the ticks count from here: the first re-adds the icon
                ' and keeps the timer on, the second stops it.
                ICO_SysTray_Recreate = 0

                Raise(FRM, "Timer_SystrayRecreate_Tick", Nothing, EventArgs.Empty)
                Assert.True(FRM.Timer_SystrayRecreate.Enabled And FRM.NotifyIcon_RAM.Visible)
                Raise(FRM, "Timer_SystrayRecreate_Tick", Nothing, EventArgs.Empty)
                Assert.False(FRM.Timer_SystrayRecreate.Enabled)
                Assert.True(FRM.NotifyIcon_RAM.Visible)
            End Sub)
    End Sub

End Class
