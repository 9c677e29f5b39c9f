<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test's steps as the program runs: on a UI thread of their own, with the program's
''' config file made anew from the given settings, and the web site's stand-in on 127.0.0.1.
''' </summary>
Friend Module Widget
    Public Const SITE_DOWN As String = "webSite=http://127.0.0.1:18322/"
    Public ReadOnly HITS As New StringWriter                ' What the stand-in printed
    Private SITE_STARTED As Boolean

    ' The stand-in serving my_Version and the MD5 of my_File (the program's build when "")
    Public Function Site(ByVal my_Version As String, Optional ByVal my_File As String = "") As String
        WebSite.WebSite.WEB_Version = my_Version
        WebSite.WebSite.WEB_File = If(my_File = "", GetType(Form_Main).Assembly.Location, my_File)
        HITS.GetStringBuilder.Clear()

        If SITE_STARTED = False Then
            SITE_STARTED = True
            ' Under Mono the display is opened first: with the listener started before it, the first
            ' XOpenDisplay failed about one run in two
            Application.DoEvents()
            WebSite.WebSite.WEB_Out = TextWriter.Synchronized(HITS)
            Dim SERVER As New Threading.Thread(Sub() WebSite.WebSite.Main({"18321", my_Version, WebSite.WebSite.WEB_File}))
            SERVER.IsBackground = True
            SERVER.Start()
            Threading.Thread.Sleep(500)
        End If

        Return "webSite=http://127.0.0.1:18321/"
    End Function

    Public Sub Run(ByVal my_Steps As Action, ByVal ParamArray my_Settings() As String)
        Dim FAILED As Exception = Nothing
        Dim UI As New Threading.Thread(
            Sub()
                Try
                    Init_PRG_Data(Application.ExecutablePath)
                    File.Delete(PRG_Config)
                    File.Delete(PRG_Log)
                    For Each SETTING As String In my_Settings
                        Config_Save(Split(SETTING, "=", 2)(0), Split(SETTING, "=", 2)(1), "", False, False)
                    Next
                    my_Steps()
                Catch ex As Exception
                    FAILED = ex
                Finally
                    My_Memory_Monitor.My.MyProject.Forms.Form_Main = Nothing
                End Try
            End Sub)

        UI.SetApartmentState(Threading.ApartmentState.STA)
        UI.Start()
        UI.Join()
        If FAILED IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(FAILED).Throw()
    End Sub

    ' The program's start: the main form's default instance is shown
    Public Function Start() As Form_Main
        My_Memory_Monitor.My.MyProject.Forms.Form_Main = Nothing
        Start = My_Memory_Monitor.My.MyProject.Forms.Form_Main
        Start.Show()
        Application.DoEvents()
    End Function

    ' Answers the next modal dialog with my_Result; the list gets its caption once it is closed
    Public Function Answer(ByVal my_Result As DialogResult) As List(Of String)
        Dim CLOSED As New List(Of String)
        Dim TMR As New Timer With {.Interval = 200, .Enabled = True}

        AddHandler TMR.Tick,
            Sub()
                For Each FRM As Form In Application.OpenForms.Cast(Of Form).Where(Function(OPEN) OPEN.Modal).ToList()
                    CLOSED.Add(FRM.Text)
                    FRM.DialogResult = my_Result
                    TMR.Enabled = False
                Next
            End Sub

        Return CLOSED
    End Function

    ' Calls one of a form's own handlers, as its event would
    Public Sub Raise(ByVal my_Target As Object, ByVal my_Handler As String, ByVal ParamArray my_Args() As Object)
        my_Target.GetType().GetMethod(my_Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(my_Target, my_Args)
    End Sub

    Public Function Log() As String
        Return If(File.Exists(PRG_Log), File.ReadAllText(PRG_Log), "")
    End Function

End Module
