Partial Public Class XCopyForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FileMenu As System.Windows.Forms.MenuItem
    Friend WithEvents About As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

    Friend WithEvents ToBox As System.Windows.Forms.ComboBox
    Friend WithEvents HelpMenu As System.Windows.Forms.MenuItem
    Friend WithEvents FromBox As System.Windows.Forms.ComboBox
    Friend WithEvents ProgressLabel As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents CtrlClick As System.Windows.Forms.ToolTip
    Friend WithEvents ToBrowse As System.Windows.Forms.Button
    Friend WithEvents FromBrowse As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SwitchOptions As System.Windows.Forms.ListBox
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents ExecuteButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ShowTrayIcon As System.Windows.Forms.MenuItem
    Friend WithEvents ToFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TrayOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents FromFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ShowTrayIcon1 As System.Windows.Forms.MenuItem
    Friend WithEvents RestoreWindow As System.Windows.Forms.MenuItem
    Friend WithEvents MinimizeWindow As System.Windows.Forms.MenuItem
    Friend WithEvents ShowTaskbar As System.Windows.Forms.MenuItem
    Friend WithEvents ShowTaskbar1 As System.Windows.Forms.MenuItem
    Friend WithEvents AllSettings As System.Windows.Forms.MenuItem
    Friend WithEvents History As System.Windows.Forms.MenuItem
    Friend WithEvents CopyOptions As System.Windows.Forms.MenuItem
    Friend WithEvents OptionsSave As System.Windows.Forms.MenuItem
    Friend WithEvents SaveSettings As System.Windows.Forms.MenuItem
    Friend WithEvents LoadSettings As System.Windows.Forms.MenuItem
    Friend WithEvents OptionsMenu As System.Windows.Forms.MenuItem

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(XCopyForm))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.FromFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.ToFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.ExecuteButton = New System.Windows.Forms.Button
        Me.SwitchOptions = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.FromBrowse = New System.Windows.Forms.Button
        Me.ToBrowse = New System.Windows.Forms.Button
        Me.CtrlClick = New System.Windows.Forms.ToolTip(Me.components)
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.ProgressLabel = New System.Windows.Forms.Label
        Me.FromBox = New System.Windows.Forms.ComboBox
        Me.ToBox = New System.Windows.Forms.ComboBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.FileMenu = New System.Windows.Forms.MenuItem
        Me.SaveSettings = New System.Windows.Forms.MenuItem
        Me.AllSettings = New System.Windows.Forms.MenuItem
        Me.CopyOptions = New System.Windows.Forms.MenuItem
        Me.OptionsSave = New System.Windows.Forms.MenuItem
        Me.History = New System.Windows.Forms.MenuItem
        Me.LoadSettings = New System.Windows.Forms.MenuItem
        Me.OptionsMenu = New System.Windows.Forms.MenuItem
        Me.ShowTrayIcon = New System.Windows.Forms.MenuItem
        Me.ShowTaskbar1 = New System.Windows.Forms.MenuItem
        Me.HelpMenu = New System.Windows.Forms.MenuItem
        Me.About = New System.Windows.Forms.MenuItem
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TrayOptions = New System.Windows.Forms.ContextMenu
        Me.ShowTrayIcon1 = New System.Windows.Forms.MenuItem
        Me.RestoreWindow = New System.Windows.Forms.MenuItem
        Me.MinimizeWindow = New System.Windows.Forms.MenuItem
        Me.ShowTaskbar = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "From:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(48, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "To:"
        '
        'FromFolder
        '
        Me.FromFolder.SelectedPath = "C:\"
        '
        'ToFolder
        '
        Me.ToFolder.SelectedPath = "C:\"
        '
        'ExecuteButton
        '
        Me.ExecuteButton.Location = New System.Drawing.Point(144, 216)
        Me.ExecuteButton.Name = "ExecuteButton"
        Me.ExecuteButton.TabIndex = 6
        Me.ExecuteButton.Text = "Execute"
        '
        'SwitchOptions
        '
        Me.SwitchOptions.Items.AddRange(New Object() {"Update Changed Files", "Copy Hidden Files", "Copy Only Files that Exist in Destination", "Include Directories and Subdirectories (excluding empty ones)", "Include All Directories and Subdirectories", "If file is in Destination, but not Source, Remove it.", "Deploy Website (includes all common extensions)"})
        Me.SwitchOptions.Location = New System.Drawing.Point(24, 112)
        Me.SwitchOptions.Name = "SwitchOptions"
        Me.SwitchOptions.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SwitchOptions.Size = New System.Drawing.Size(304, 95)
        Me.SwitchOptions.TabIndex = 7
        Me.CtrlClick.SetToolTip(Me.SwitchOptions, "Hold Ctrl and Select all that apply.")
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(128, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Copy Options"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FromBrowse
        '
        Me.FromBrowse.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.FromBrowse.Location = New System.Drawing.Point(272, 24)
        Me.FromBrowse.Name = "FromBrowse"
        Me.FromBrowse.TabIndex = 10
        Me.FromBrowse.Text = "Browse"
        '
        'ToBrowse
        '
        Me.ToBrowse.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ToBrowse.Location = New System.Drawing.Point(272, 56)
        Me.ToBrowse.Name = "ToBrowse"
        Me.ToBrowse.TabIndex = 11
        Me.ToBrowse.Text = "Browse"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(24, 248)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(304, 16)
        Me.ProgressBar.TabIndex = 12
        Me.ProgressBar.Visible = False
        '
        'ProgressLabel
        '
        Me.ProgressLabel.Location = New System.Drawing.Point(24, 272)
        Me.ProgressLabel.Name = "ProgressLabel"
        Me.ProgressLabel.Size = New System.Drawing.Size(304, 16)
        Me.ProgressLabel.TabIndex = 14
        Me.ProgressLabel.Visible = False
        '
        'FromBox
        '
        Me.FromBox.AllowDrop = True
        Me.FromBox.Items.AddRange(New Object() {"C:\"})
        Me.FromBox.Location = New System.Drawing.Point(88, 24)
        Me.FromBox.Name = "FromBox"
        Me.FromBox.Size = New System.Drawing.Size(184, 21)
        Me.FromBox.TabIndex = 0
        Me.FromBox.Text = "C:\"
        '
        'ToBox
        '
        Me.ToBox.AllowDrop = True
        Me.ToBox.Items.AddRange(New Object() {"C:\"})
        Me.ToBox.Location = New System.Drawing.Point(88, 56)
        Me.ToBox.Name = "ToBox"
        Me.ToBox.Size = New System.Drawing.Size(184, 21)
        Me.ToBox.TabIndex = 3
        Me.ToBox.Text = "C:\"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.FileMenu, Me.OptionsMenu, Me.HelpMenu})
        '
        'FileMenu
        '
        Me.FileMenu.Index = 0
        Me.FileMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.SaveSettings, Me.LoadSettings})
        Me.FileMenu.Text = "File"
        '
        'SaveSettings
        '
        Me.SaveSettings.Index = 0
        Me.SaveSettings.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.AllSettings, Me.CopyOptions, Me.OptionsSave, Me.History})
        Me.SaveSettings.Text = "Save Settings"
        '
        'AllSettings
        '
        Me.AllSettings.Index = 0
        Me.AllSettings.Text = "All Settings"
        '
        'CopyOptions
        '
        Me.CopyOptions.Index = 1
        Me.CopyOptions.Text = "Copy Options"
        '
        'OptionsSave
        '
        Me.OptionsSave.Index = 2
        Me.OptionsSave.Text = "Options Menu"
        '
        'History
        '
        Me.History.Index = 3
        Me.History.Text = "History"
        '
        'LoadSettings
        '
        Me.LoadSettings.Index = 1
        Me.LoadSettings.Text = "Load Settings"
        '
        'OptionsMenu
        '
        Me.OptionsMenu.Index = 1
        Me.OptionsMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ShowTrayIcon, Me.ShowTaskbar1})
        Me.OptionsMenu.Text = "Options"
        '
        'ShowTrayIcon
        '
        Me.ShowTrayIcon.Checked = True
        Me.ShowTrayIcon.Index = 0
        Me.ShowTrayIcon.Text = "Show Tray Icon"
        '
        'ShowTaskbar1
        '
        Me.ShowTaskbar1.Checked = True
        Me.ShowTaskbar1.Index = 1
        Me.ShowTaskbar1.Text = "Show In Taskbar"
        '
        'HelpMenu
        '
        Me.HelpMenu.Index = 2
        Me.HelpMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.About})
        Me.HelpMenu.Text = "Help"
        '
        'About
        '
        Me.About.Index = 0
        Me.About.Text = "About"
        '
        'TrayIcon
        '
        Me.TrayIcon.ContextMenu = Me.TrayOptions
        Me.TrayIcon.Icon = CType(resources.GetObject("TrayIcon.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Text = "XCopy.Net"
        Me.TrayIcon.Visible = True
        '
        'TrayOptions
        '
        Me.TrayOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ShowTrayIcon1, Me.RestoreWindow, Me.MinimizeWindow, Me.ShowTaskbar})
        '
        'ShowTrayIcon1
        '
        Me.ShowTrayIcon1.Checked = True
        Me.ShowTrayIcon1.Index = 0
        Me.ShowTrayIcon1.Text = "Show Tray Icon"
        '
        'RestoreWindow
        '
        Me.RestoreWindow.Index = 1
        Me.RestoreWindow.Text = "Restore"
        '
        'MinimizeWindow
        '
        Me.MinimizeWindow.Index = 2
        Me.MinimizeWindow.Text = "Minimize"
        '
        'ShowTaskbar
        '
        Me.ShowTaskbar.Checked = True
        Me.ShowTaskbar.Index = 3
        Me.ShowTaskbar.Text = "Show in Taskbar"
        '
        'XCopyForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(376, 334)
        Me.Controls.Add(Me.ToBox)
        Me.Controls.Add(Me.FromBox)
        Me.Controls.Add(Me.ProgressLabel)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.ToBrowse)
        Me.Controls.Add(Me.FromBrowse)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SwitchOptions)
        Me.Controls.Add(Me.ExecuteButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(392, 344)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(384, 368)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(384, 368)
        Me.Name = "XCopyForm"
        Me.Text = "XCopy.Net"
        Me.ResumeLayout(False)

    End Sub

End Class
