Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnOpenDNC As System.Windows.Forms.Button
    Friend WithEvents txtDNC As System.Windows.Forms.ComboBox
    Friend WithEvents btnListToScrub As System.Windows.Forms.Button
    Friend WithEvents txtListToScrub As System.Windows.Forms.ComboBox
    Friend WithEvents btnScrub As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEdit As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ActiveLock1 As ActiveLock.NET.ActiveLockNET
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRegistration As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpFile As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.btnOpenDNC = New System.Windows.Forms.Button
        Me.txtDNC = New System.Windows.Forms.ComboBox
        Me.cmnuEdit = New System.Windows.Forms.ContextMenu
        Me.cmnuUndo = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.cmnuCut = New System.Windows.Forms.MenuItem
        Me.cmnuCopy = New System.Windows.Forms.MenuItem
        Me.cmnuPaste = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.cmnuSelectAll = New System.Windows.Forms.MenuItem
        Me.btnListToScrub = New System.Windows.Forms.Button
        Me.txtListToScrub = New System.Windows.Forms.ComboBox
        Me.btnScrub = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuUndo = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuRegistration = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ActiveLock1 = New ActiveLock.NET.ActiveLockNET
        Me.mnuHelpFile = New System.Windows.Forms.MenuItem
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOpenDNC
        '
        Me.btnOpenDNC.Anchor = System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Top
        Me.btnOpenDNC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpenDNC.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.btnOpenDNC.Location = New System.Drawing.Point(408, 24)
        Me.btnOpenDNC.Name = "btnOpenDNC"
        Me.btnOpenDNC.Size = New System.Drawing.Size(136, 24)
        Me.btnOpenDNC.TabIndex = 0
        Me.btnOpenDNC.Text = "Open ""Do Not Call"" List"
        Me.ToolTip1.SetToolTip(Me.btnOpenDNC, "Click here to browse for a do not call list.")
        '
        'txtDNC
        '
        Me.txtDNC.Anchor = CType(System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDNC.BackColor = System.Drawing.Color.White
        Me.txtDNC.ContextMenu = Me.cmnuEdit
        Me.txtDNC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtDNC.Location = New System.Drawing.Point(16, 40)
        Me.txtDNC.MaxDropDownItems = 10
        Me.txtDNC.Name = "txtDNC"
        Me.txtDNC.Size = New System.Drawing.Size(392, 21)
        Me.txtDNC.TabIndex = 1
        '
        'cmnuEdit
        '
        Me.cmnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuUndo, Me.MenuItem11, Me.cmnuCut, Me.cmnuCopy, Me.cmnuPaste, Me.MenuItem15, Me.cmnuSelectAll})
        '
        'cmnuUndo
        '
        Me.cmnuUndo.Index = 0
        Me.cmnuUndo.Text = "Undo"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.Text = "-"
        '
        'cmnuCut
        '
        Me.cmnuCut.Index = 2
        Me.cmnuCut.Text = "Cut"
        '
        'cmnuCopy
        '
        Me.cmnuCopy.Index = 3
        Me.cmnuCopy.Text = "Copy"
        '
        'cmnuPaste
        '
        Me.cmnuPaste.Index = 4
        Me.cmnuPaste.Text = "Paste"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 5
        Me.MenuItem15.Text = "-"
        '
        'cmnuSelectAll
        '
        Me.cmnuSelectAll.Index = 6
        Me.cmnuSelectAll.Text = "Select All"
        '
        'btnListToScrub
        '
        Me.btnListToScrub.Anchor = System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Top
        Me.btnListToScrub.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnListToScrub.Location = New System.Drawing.Point(416, 120)
        Me.btnListToScrub.Name = "btnListToScrub"
        Me.btnListToScrub.Size = New System.Drawing.Size(136, 24)
        Me.btnListToScrub.TabIndex = 2
        Me.btnListToScrub.Text = "Open List to Scrub"
        Me.ToolTip1.SetToolTip(Me.btnListToScrub, "Click here to browse for a list to scrub.")
        '
        'txtListToScrub
        '
        Me.txtListToScrub.Anchor = CType(System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtListToScrub.BackColor = System.Drawing.Color.White
        Me.txtListToScrub.ContextMenu = Me.cmnuEdit
        Me.txtListToScrub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtListToScrub.Location = New System.Drawing.Point(16, 120)
        Me.txtListToScrub.MaxDropDownItems = 10
        Me.txtListToScrub.Name = "txtListToScrub"
        Me.txtListToScrub.Size = New System.Drawing.Size(392, 21)
        Me.txtListToScrub.TabIndex = 3
        '
        'btnScrub
        '
        Me.btnScrub.Anchor = System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Top
        Me.btnScrub.Enabled = False
        Me.btnScrub.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnScrub.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.btnScrub.Location = New System.Drawing.Point(408, 38)
        Me.btnScrub.Name = "btnScrub"
        Me.btnScrub.Size = New System.Drawing.Size(136, 24)
        Me.btnScrub.TabIndex = 4
        Me.btnScrub.Text = "Scrub List"
        Me.ToolTip1.SetToolTip(Me.btnScrub, "Generates two new files, one containing the numbers which appear on the do not ca" & _
                "ll list, and one containing the other numbers.")
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Enabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 40)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(392, 22)
        Me.ProgressBar1.TabIndex = 9
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 371)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(568, 24)
        Me.StatusBar1.TabIndex = 10
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.MinWidth = 100
        Me.StatusBarPanel1.Text = "  Ready"
        Me.StatusBarPanel1.Width = 552
        '
        'Label1
        '
        Me.Label1.Anchor = CType(System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(392, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Progress:"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3, Me.mnuEdit, Me.MenuItem6})
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuClose})
        Me.MenuItem3.Text = "&File"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 0
        Me.mnuClose.ShowShortcut = False
        Me.mnuClose.Text = "Exit"
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo, Me.MenuItem10, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.MenuItem8, Me.mnuSelectAll})
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuUndo
        '
        Me.mnuUndo.Index = 0
        Me.mnuUndo.Text = "&Undo"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.Text = "-"
        '
        'mnuCut
        '
        Me.mnuCut.Index = 2
        Me.mnuCut.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnuCut.Text = "Cu&t"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 3
        Me.mnuCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 4
        Me.mnuPaste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.mnuPaste.Text = "&Paste"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 5
        Me.MenuItem8.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 6
        Me.mnuSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnuSelectAll.Text = "Select &All"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRegistration, Me.MenuItem1, Me.mnuHelpFile, Me.mnuAbout})
        Me.MenuItem6.Text = "&Help"
        '
        'mnuRegistration
        '
        Me.mnuRegistration.Index = 0
        Me.mnuRegistration.Text = "Registration"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 3
        Me.mnuAbout.Text = "About Scrub DNC"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnOpenDNC)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 72)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Step 1"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(392, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Browse for a do not call list using the above button."
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(552, 72)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Step 2"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(392, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Browse for a list to scrub using the above button."
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.btnScrub)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.ProgressBar1)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 176)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(552, 88)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Step 3"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(8, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(392, 16)
        Me.Label5.TabIndex = 12
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.ListView1)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(552, 80)
        Me.GroupBox4.TabIndex = 16
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Results"
        '
        'ListView1
        '
        Me.ListView1.AllowColumnReorder = True
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView1.AutoArrange = False
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.Location = New System.Drawing.Point(8, 21)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(536, 52)
        Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView1.TabIndex = 0
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = ""
        Me.ColumnHeader4.Width = 43
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Saved As"
        Me.ColumnHeader1.Width = 329
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Records"
        Me.ColumnHeader2.Width = 73
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "% of Original"
        Me.ColumnHeader3.Width = 87
        '
        'ActiveLock1
        '
        Me.ActiveLock1.HashAlgorithm = ActiveLock.NET.ActiveLockNET.THastType.SHA1
        Me.ActiveLock1.LiberationKeyLength = 16
        Me.ActiveLock1.LockToComputerName = False
        Me.ActiveLock1.LockToHardDrive = False
        Me.ActiveLock1.LockToRandomNumber = True
        Me.ActiveLock1.LockToWindowsSerial = True
        Me.ActiveLock1.RegistryPath = "ActiveLock\"
        Me.ActiveLock1.Salt = ""
        Me.ActiveLock1.SoftwareCodeLength = 6
        Me.ActiveLock1.SoftwareName = "ScrubDNC"
        '
        'mnuHelpFile
        '
        Me.mnuHelpFile.Index = 2
        Me.mnuHelpFile.Text = "Scrub DNC Help"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(568, 395)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.txtListToScrub)
        Me.Controls.Add(Me.txtDNC)
        Me.Controls.Add(Me.btnListToScrub)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(576, 429)
        Me.Name = "frmMain"
        Me.Text = "Scrub DNC"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
