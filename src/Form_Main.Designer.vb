<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Main
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Main))
        Me.Label_Physical = New System.Windows.Forms.Label
        Me.CMS_RAM = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_Process = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_Process_30 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_Process_40 = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_ProcessInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TSM_Lock = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_Hide = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_Autostart = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.TSM_Update = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.TSM_Donate = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_About = New System.Windows.Forms.ToolStripMenuItem
        Me.TSM_Exit = New System.Windows.Forms.ToolStripMenuItem
        Me.Label_Physical_Free = New System.Windows.Forms.Label
        Me.Timer_RAM = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon_RAM = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer_POS = New System.Windows.Forms.Timer(Me.components)
        Me.PB_PayPal = New System.Windows.Forms.PictureBox
        Me.WebBrowser_Stats = New System.Windows.Forms.WebBrowser
        Me.ImageList_RAM = New System.Windows.Forms.ImageList(Me.components)
        Me.Label_Bar_Used = New System.Windows.Forms.Label
        Me.Label_Bar_Free = New System.Windows.Forms.Label
        Me.Timer_Update = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Close = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_SystrayRecreate = New System.Windows.Forms.Timer(Me.components)
        Me.CMS_RAM.SuspendLayout()
        CType(Me.PB_PayPal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Physical
        '
        Me.Label_Physical.ContextMenuStrip = Me.CMS_RAM
        Me.Label_Physical.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Physical.ForeColor = System.Drawing.Color.Yellow
        Me.Label_Physical.Location = New System.Drawing.Point(2, 1)
        Me.Label_Physical.Name = "Label_Physical"
        Me.Label_Physical.Size = New System.Drawing.Size(35, 14)
        Me.Label_Physical.TabIndex = 0
        Me.Label_Physical.Text = "RAM"
        Me.Label_Physical.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CMS_RAM
        '
        Me.CMS_RAM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_Process, Me.TSM_Process_30, Me.TSM_Process_40, Me.TSM_ProcessInfo, Me.ToolStripSeparator1, Me.TSM_Lock, Me.TSM_Hide, Me.TSM_Autostart, Me.ToolStripSeparator3, Me.TSM_Update, Me.ToolStripSeparator2, Me.TSM_Donate, Me.TSM_About, Me.TSM_Exit})
        Me.CMS_RAM.Name = "CMS_RAM"
        Me.CMS_RAM.Size = New System.Drawing.Size(255, 264)
        '
        'TSM_Process
        '
        Me.TSM_Process.Name = "TSM_Process"
        Me.TSM_Process.Size = New System.Drawing.Size(254, 22)
        Me.TSM_Process.Tag = "20"
        Me.TSM_Process.Text = "Top 20 processes (memory usage)"
        '
        'TSM_Process_30
        '
        Me.TSM_Process_30.Name = "TSM_Process_30"
        Me.TSM_Process_30.Size = New System.Drawing.Size(254, 22)
        Me.TSM_Process_30.Tag = "30"
        Me.TSM_Process_30.Text = "Top 30 processes (memory usage)"
        '
        'TSM_Process_40
        '
        Me.TSM_Process_40.Name = "TSM_Process_40"
        Me.TSM_Process_40.Size = New System.Drawing.Size(254, 22)
        Me.TSM_Process_40.Tag = "40"
        Me.TSM_Process_40.Text = "Top 40 processes (memory usage)"
        '
        'TSM_ProcessInfo
        '
        Me.TSM_ProcessInfo.Name = "TSM_ProcessInfo"
        Me.TSM_ProcessInfo.Size = New System.Drawing.Size(254, 22)
        Me.TSM_ProcessInfo.Text = "Show detailed processes info"
        Me.TSM_ProcessInfo.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(251, 6)
        '
        'TSM_Lock
        '
        Me.TSM_Lock.Name = "TSM_Lock"
        Me.TSM_Lock.Size = New System.Drawing.Size(254, 22)
        Me.TSM_Lock.Text = "Lock window position"
        '
        'TSM_Hide
        '
        Me.TSM_Hide.Name = "TSM_Hide"
        Me.TSM_Hide.Size = New System.Drawing.Size(254, 22)
        Me.TSM_Hide.Text = "Minimize to systray"
        '
        'TSM_Autostart
        '
        Me.TSM_Autostart.Name = "TSM_Autostart"
        Me.TSM_Autostart.Size = New System.Drawing.Size(254, 22)
        Me.TSM_Autostart.Text = "Autostart with Windows"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(251, 6)
        '
        'TSM_Update
        '
        Me.TSM_Update.Name = "TSM_Update"
        Me.TSM_Update.Size = New System.Drawing.Size(254, 22)
        Me.TSM_Update.Text = "Check for updates"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(251, 6)
        '
        'TSM_Donate
        '
        Me.TSM_Donate.Name = "TSM_Donate"
        Me.TSM_Donate.Size = New System.Drawing.Size(254, 22)
        Me.TSM_Donate.Text = "Donate and register"
        '
        'TSM_About
        '
        Me.TSM_About.Name = "TSM_About"
        Me.TSM_About.Size = New System.Drawing.Size(254, 22)
        Me.TSM_About.Text = "About"
        '
        'TSM_Exit
        '
        Me.TSM_Exit.Name = "TSM_Exit"
        Me.TSM_Exit.Size = New System.Drawing.Size(254, 22)
        Me.TSM_Exit.Text = "Exit"
        '
        'Label_Physical_Free
        '
        Me.Label_Physical_Free.ContextMenuStrip = Me.CMS_RAM
        Me.Label_Physical_Free.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Physical_Free.ForeColor = System.Drawing.Color.White
        Me.Label_Physical_Free.Location = New System.Drawing.Point(40, 1)
        Me.Label_Physical_Free.Name = "Label_Physical_Free"
        Me.Label_Physical_Free.Size = New System.Drawing.Size(60, 14)
        Me.Label_Physical_Free.TabIndex = 2
        Me.Label_Physical_Free.Text = "86.420 MB"
        Me.Label_Physical_Free.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Timer_RAM
        '
        Me.Timer_RAM.Interval = 1000
        '
        'NotifyIcon_RAM
        '
        Me.NotifyIcon_RAM.ContextMenuStrip = Me.CMS_RAM
        Me.NotifyIcon_RAM.Icon = CType(resources.GetObject("NotifyIcon_RAM.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_RAM.Text = "My Memory Monitor"
        Me.NotifyIcon_RAM.Visible = True
        '
        'Timer_POS
        '
        Me.Timer_POS.Interval = 25
        '
        'PB_PayPal
        '
        Me.PB_PayPal.BackColor = System.Drawing.Color.White
        Me.PB_PayPal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_PayPal.ContextMenuStrip = Me.CMS_RAM
        Me.PB_PayPal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_PayPal.Image = CType(resources.GetObject("PB_PayPal.Image"), System.Drawing.Image)
        Me.PB_PayPal.Location = New System.Drawing.Point(25, 22)
        Me.PB_PayPal.Name = "PB_PayPal"
        Me.PB_PayPal.Size = New System.Drawing.Size(57, 18)
        Me.PB_PayPal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PB_PayPal.TabIndex = 117
        Me.PB_PayPal.TabStop = False
        Me.PB_PayPal.Tag = "PAYPAL"
        Me.PB_PayPal.Visible = False
        '
        'WebBrowser_Stats
        '
        Me.WebBrowser_Stats.Location = New System.Drawing.Point(-13, 31)
        Me.WebBrowser_Stats.Margin = New System.Windows.Forms.Padding(0)
        Me.WebBrowser_Stats.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser_Stats.Name = "WebBrowser_Stats"
        Me.WebBrowser_Stats.ScriptErrorsSuppressed = True
        Me.WebBrowser_Stats.ScrollBarsEnabled = False
        Me.WebBrowser_Stats.Size = New System.Drawing.Size(48, 21)
        Me.WebBrowser_Stats.TabIndex = 118
        Me.WebBrowser_Stats.Visible = False
        '
        'ImageList_RAM
        '
        Me.ImageList_RAM.ImageStream = CType(resources.GetObject("ImageList_RAM.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_RAM.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_RAM.Images.SetKeyName(0, "RAM_GFX_00.png")
        Me.ImageList_RAM.Images.SetKeyName(1, "RAM_GFX_01.png")
        Me.ImageList_RAM.Images.SetKeyName(2, "RAM_GFX_02.png")
        Me.ImageList_RAM.Images.SetKeyName(3, "RAM_GFX_03.png")
        Me.ImageList_RAM.Images.SetKeyName(4, "RAM_GFX_04.png")
        Me.ImageList_RAM.Images.SetKeyName(5, "RAM_GFX_05.png")
        Me.ImageList_RAM.Images.SetKeyName(6, "RAM_GFX_06.png")
        Me.ImageList_RAM.Images.SetKeyName(7, "RAM_GFX_07.png")
        Me.ImageList_RAM.Images.SetKeyName(8, "RAM_GFX_08.png")
        Me.ImageList_RAM.Images.SetKeyName(9, "RAM_GFX_09.png")
        Me.ImageList_RAM.Images.SetKeyName(10, "RAM_GFX_10.png")
        Me.ImageList_RAM.Images.SetKeyName(11, "RAM_GFX_11.png")
        Me.ImageList_RAM.Images.SetKeyName(12, "RAM_GFX_12.png")
        Me.ImageList_RAM.Images.SetKeyName(13, "RAM_GFX_13.png")
        Me.ImageList_RAM.Images.SetKeyName(14, "RAM_GFX_14.png")
        Me.ImageList_RAM.Images.SetKeyName(15, "RAM_GFX_15.png")
        Me.ImageList_RAM.Images.SetKeyName(16, "RAM_GFX_16.png")
        '
        'Label_Bar_Used
        '
        Me.Label_Bar_Used.BackColor = System.Drawing.Color.Red
        Me.Label_Bar_Used.ContextMenuStrip = Me.CMS_RAM
        Me.Label_Bar_Used.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Bar_Used.ForeColor = System.Drawing.Color.Yellow
        Me.Label_Bar_Used.Location = New System.Drawing.Point(3, 15)
        Me.Label_Bar_Used.Name = "Label_Bar_Used"
        Me.Label_Bar_Used.Size = New System.Drawing.Size(102, 5)
        Me.Label_Bar_Used.TabIndex = 1
        Me.Label_Bar_Used.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label_Bar_Free
        '
        Me.Label_Bar_Free.BackColor = System.Drawing.Color.Lime
        Me.Label_Bar_Free.ContextMenuStrip = Me.CMS_RAM
        Me.Label_Bar_Free.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Bar_Free.ForeColor = System.Drawing.Color.Yellow
        Me.Label_Bar_Free.Location = New System.Drawing.Point(3, 27)
        Me.Label_Bar_Free.Name = "Label_Bar_Free"
        Me.Label_Bar_Free.Size = New System.Drawing.Size(102, 5)
        Me.Label_Bar_Free.TabIndex = 119
        Me.Label_Bar_Free.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Timer_Update
        '
        Me.Timer_Update.Interval = 30000
        '
        'Timer_Close
        '
        Me.Timer_Close.Interval = 10000
        '
        'Timer_SystrayRecreate
        '
        Me.Timer_SystrayRecreate.Interval = 30000
        '
        'Form_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(108, 41)
        Me.ContextMenuStrip = Me.CMS_RAM
        Me.Controls.Add(Me.Label_Bar_Used)
        Me.Controls.Add(Me.WebBrowser_Stats)
        Me.Controls.Add(Me.PB_PayPal)
        Me.Controls.Add(Me.Label_Physical_Free)
        Me.Controls.Add(Me.Label_Physical)
        Me.Controls.Add(Me.Label_Bar_Free)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_Main"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "My Memory Monitor"
        Me.TopMost = True
        Me.CMS_RAM.ResumeLayout(False)
        CType(Me.PB_PayPal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Physical As System.Windows.Forms.Label
    Friend WithEvents Label_Physical_Free As System.Windows.Forms.Label
    Friend WithEvents Timer_RAM As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon_RAM As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer_POS As System.Windows.Forms.Timer
    Friend WithEvents CMS_RAM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSM_Lock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Hide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Autostart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_Update As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_Donate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PB_PayPal As System.Windows.Forms.PictureBox
    Friend WithEvents WebBrowser_Stats As System.Windows.Forms.WebBrowser
    Friend WithEvents ImageList_RAM As System.Windows.Forms.ImageList
    Friend WithEvents Label_Bar_Used As System.Windows.Forms.Label
    Friend WithEvents Label_Bar_Free As System.Windows.Forms.Label
    Friend WithEvents TSM_Process As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_ProcessInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer_Update As System.Windows.Forms.Timer
    Friend WithEvents TSM_Process_30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSM_Process_40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer_Close As System.Windows.Forms.Timer
    Friend WithEvents Timer_SystrayRecreate As System.Windows.Forms.Timer

End Class
