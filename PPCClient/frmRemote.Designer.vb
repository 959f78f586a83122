Partial Class frmRemote
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents remoteTab As System.Windows.Forms.TabControl
    Friend WithEvents trmUpdate As System.Windows.Forms.Timer
    Friend WithEvents pbNetworkError As System.Windows.Forms.PictureBox
    Friend WithEvents lblCurrentArtist As System.Windows.Forms.Label
    Friend WithEvents mediaTreeMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuPlay As System.Windows.Forms.MenuItem
    Friend WithEvents npTab As System.Windows.Forms.TabPage
    Friend WithEvents mlTab As System.Windows.Forms.TabPage
    Friend WithEvents pbAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents lblCurrentSong As System.Windows.Forms.Label
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents btnPlay As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnMute As System.Windows.Forms.Button
    Friend WithEvents btnVolDown As System.Windows.Forms.Button
    Friend WithEvents btnVolUp As System.Windows.Forms.Button
    Friend WithEvents mediaLibraryTree As System.Windows.Forms.TreeView
    Friend WithEvents mediaImages As System.Windows.Forms.ImageList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRemote))
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.remoteTab = New System.Windows.Forms.TabControl
        Me.npTab = New System.Windows.Forms.TabPage
        Me.lblCurrentArtist = New System.Windows.Forms.Label
        Me.pbNetworkError = New System.Windows.Forms.PictureBox
        Me.btnVolDown = New System.Windows.Forms.Button
        Me.btnVolUp = New System.Windows.Forms.Button
        Me.btnMute = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.btnPlay = New System.Windows.Forms.Button
        Me.btnPause = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.lblCurrentSong = New System.Windows.Forms.Label
        Me.pbAlbum = New System.Windows.Forms.PictureBox
        Me.mlTab = New System.Windows.Forms.TabPage
        Me.mediaLibraryTree = New System.Windows.Forms.TreeView
        Me.mediaImages = New System.Windows.Forms.ImageList
        Me.trmUpdate = New System.Windows.Forms.Timer
        Me.mediaTreeMenu = New System.Windows.Forms.ContextMenu
        Me.mnuPlay = New System.Windows.Forms.MenuItem
        '
        'remoteTab
        '
        Me.remoteTab.Controls.Add(Me.npTab)
        Me.remoteTab.Controls.Add(Me.mlTab)
        Me.remoteTab.SelectedIndex = 0
        Me.remoteTab.Size = New System.Drawing.Size(240, 264)
        '
        'npTab
        '
        Me.npTab.Controls.Add(Me.lblCurrentArtist)
        Me.npTab.Controls.Add(Me.pbNetworkError)
        Me.npTab.Controls.Add(Me.btnVolDown)
        Me.npTab.Controls.Add(Me.btnVolUp)
        Me.npTab.Controls.Add(Me.btnMute)
        Me.npTab.Controls.Add(Me.btnStop)
        Me.npTab.Controls.Add(Me.btnPlay)
        Me.npTab.Controls.Add(Me.btnPause)
        Me.npTab.Controls.Add(Me.btnNext)
        Me.npTab.Controls.Add(Me.btnPrevious)
        Me.npTab.Controls.Add(Me.lblCurrentSong)
        Me.npTab.Controls.Add(Me.pbAlbum)
        Me.npTab.Location = New System.Drawing.Point(4, 4)
        Me.npTab.Size = New System.Drawing.Size(232, 238)
        Me.npTab.Text = "Now Playing"
        '
        'lblCurrentArtist
        '
        Me.lblCurrentArtist.Location = New System.Drawing.Point(8, 152)
        Me.lblCurrentArtist.Size = New System.Drawing.Size(216, 16)
        Me.lblCurrentArtist.Text = "<current artist>"
        Me.lblCurrentArtist.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pbNetworkError
        '
        Me.pbNetworkError.Image = CType(resources.GetObject("pbNetworkError.Image"), System.Drawing.Image)
        Me.pbNetworkError.Location = New System.Drawing.Point(176, 16)
        Me.pbNetworkError.Size = New System.Drawing.Size(32, 32)
        Me.pbNetworkError.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbNetworkError.Visible = False
        '
        'btnVolDown
        '
        Me.btnVolDown.Location = New System.Drawing.Point(184, 208)
        Me.btnVolDown.Size = New System.Drawing.Size(40, 25)
        Me.btnVolDown.Text = "-"
        '
        'btnVolUp
        '
        Me.btnVolUp.Location = New System.Drawing.Point(140, 208)
        Me.btnVolUp.Size = New System.Drawing.Size(40, 25)
        Me.btnVolUp.Text = "+"
        '
        'btnMute
        '
        Me.btnMute.Location = New System.Drawing.Point(8, 208)
        Me.btnMute.Size = New System.Drawing.Size(128, 25)
        Me.btnMute.Text = "Mute"
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(140, 176)
        Me.btnStop.Size = New System.Drawing.Size(40, 25)
        Me.btnStop.Text = "Stop"
        '
        'btnPlay
        '
        Me.btnPlay.Location = New System.Drawing.Point(96, 176)
        Me.btnPlay.Size = New System.Drawing.Size(40, 25)
        Me.btnPlay.Text = ">"
        '
        'btnPause
        '
        Me.btnPause.Location = New System.Drawing.Point(52, 176)
        Me.btnPause.Size = New System.Drawing.Size(40, 25)
        Me.btnPause.Text = "||"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(184, 176)
        Me.btnNext.Size = New System.Drawing.Size(40, 25)
        Me.btnNext.Text = ">>"
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(8, 176)
        Me.btnPrevious.Size = New System.Drawing.Size(40, 25)
        Me.btnPrevious.Text = "<<"
        '
        'lblCurrentSong
        '
        Me.lblCurrentSong.Location = New System.Drawing.Point(8, 128)
        Me.lblCurrentSong.Size = New System.Drawing.Size(216, 16)
        Me.lblCurrentSong.Text = "<current song>"
        Me.lblCurrentSong.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pbAlbum
        '
        Me.pbAlbum.Location = New System.Drawing.Point(64, 16)
        Me.pbAlbum.Size = New System.Drawing.Size(100, 100)
        Me.pbAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'mlTab
        '
        Me.mlTab.Controls.Add(Me.mediaLibraryTree)
        Me.mlTab.Location = New System.Drawing.Point(4, 4)
        Me.mlTab.Size = New System.Drawing.Size(232, 238)
        Me.mlTab.Text = "Media Library"
        '
        'mediaLibraryTree
        '
        Me.mediaLibraryTree.ContextMenu = Me.mediaTreeMenu
        Me.mediaLibraryTree.ImageList = Me.mediaImages
        Me.mediaLibraryTree.Location = New System.Drawing.Point(4, 4)
        Me.mediaLibraryTree.Size = New System.Drawing.Size(224, 228)
        '
        'mediaImages
        '
        Me.mediaImages.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.mediaImages.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        Me.mediaImages.ImageSize = New System.Drawing.Size(16, 16)
        '
        'trmUpdate
        '
        Me.trmUpdate.Interval = 3000
        '
        'mediaTreeMenu
        '
        Me.mediaTreeMenu.MenuItems.Add(Me.mnuPlay)
        '
        'mnuPlay
        '
        Me.mnuPlay.Text = "Play"
        '
        'frmRemote
        '
        Me.Controls.Add(Me.remoteTab)
        Me.Menu = Me.mnuMain
        Me.Text = "Remote Control"

    End Sub

End Class
