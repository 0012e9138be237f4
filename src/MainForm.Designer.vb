Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        ' The tag object is made with the form, as Form1_Load reads its genre list.
        mp3file = New HundredMilesSoftware.UltraID3Lib.UltraID3
    End Sub

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MainTabControl = New System.Windows.Forms.TabControl
        Me.TabTagEditor = New System.Windows.Forms.TabPage
        Me.id3v1 = New System.Windows.Forms.GroupBox
        Me.Panelv1 = New System.Windows.Forms.Panel
        Me.ar1 = New System.Windows.Forms.PictureBox
        Me.txt_ArtistV1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ti1 = New System.Windows.Forms.PictureBox
        Me.txt_TitleV1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.co1 = New System.Windows.Forms.PictureBox
        Me.ge1 = New System.Windows.Forms.PictureBox
        Me.ye1 = New System.Windows.Forms.PictureBox
        Me.al1 = New System.Windows.Forms.PictureBox
        Me.tr1 = New System.Windows.Forms.PictureBox
        Me.cmb_GenreV1 = New System.Windows.Forms.ComboBox
        Me.txt_YearV1 = New System.Windows.Forms.TextBox
        Me.txt_AlbumV1 = New System.Windows.Forms.TextBox
        Me.txt_CommentsV1 = New System.Windows.Forms.TextBox
        Me.txt_TrackNumV1 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.totwo = New System.Windows.Forms.Button
        Me.chk_WriteID3v1Tag = New System.Windows.Forms.CheckBox
        Me.id3v2 = New System.Windows.Forms.GroupBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.VersionsEqual = New System.Windows.Forms.PictureBox
        Me.toone = New System.Windows.Forms.Button
        Me.chk_WriteID3v2Tag = New System.Windows.Forms.CheckBox
        Me.ID3v2TabControl = New System.Windows.Forms.TabControl
        Me.TabPageMain = New System.Windows.Forms.TabPage
        Me.ti2 = New System.Windows.Forms.PictureBox
        Me.txt_TitleV2 = New System.Windows.Forms.TextBox
        Me.ar2 = New System.Windows.Forms.PictureBox
        Me.txt_ArtistV2 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.co2 = New System.Windows.Forms.PictureBox
        Me.ge2 = New System.Windows.Forms.PictureBox
        Me.ye2 = New System.Windows.Forms.PictureBox
        Me.al2 = New System.Windows.Forms.PictureBox
        Me.tr2 = New System.Windows.Forms.PictureBox
        Me.chk_IsCoverV2 = New System.Windows.Forms.CheckBox
        Me.chk_IsRemixV2 = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txt_TrackCountV2 = New System.Windows.Forms.TextBox
        Me.cmb_GenreV2 = New System.Windows.Forms.ComboBox
        Me.txt_TrackNumV2 = New System.Windows.Forms.TextBox
        Me.txt_AlbumV2 = New System.Windows.Forms.TextBox
        Me.txt_CommentsV2 = New System.Windows.Forms.TextBox
        Me.txt_YearV2 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabPageExtended = New System.Windows.Forms.TabPage
        Me.ExtendedFileds = New System.Windows.Forms.ListView
        Me.Field = New System.Windows.Forms.ColumnHeader
        Me.Data = New System.Windows.Forms.ColumnHeader
        Me.ExtendedContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabTrackDetails = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txt_ProtectionFlag = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txt_PrivateFlag = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txt_OriginalFlag = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_CopyrightFlag = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txt_Level = New System.Windows.Forms.TextBox
        Me.txt_Frequency = New System.Windows.Forms.TextBox
        Me.txt_Size = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txt_Duration = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txt_BitRate = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txt_Mode = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txt_Layer = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.grp_VBRInfo = New System.Windows.Forms.GroupBox
        Me.txt_VBR_Duration = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txt_VBR_TOCExists = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txt_VBR_HeaderFound = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txt_VBR_FrameCount = New System.Windows.Forms.TextBox
        Me.txt_VBR_QualityRating = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.txt_VBR_Size = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.TabPictureEditor = New System.Windows.Forms.TabPage
        Me.PicturePanel = New System.Windows.Forms.Panel
        Me.btn_Prev = New System.Windows.Forms.Button
        Me.btn_Next = New System.Windows.Forms.Button
        Me.btn_DeletePicture = New System.Windows.Forms.Button
        Me.btn_AddPictures = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.txt_PictureDescription = New System.Windows.Forms.TextBox
        Me.pbx_Picture = New System.Windows.Forms.PictureBox
        Me.TabFileRenamer = New System.Windows.Forms.TabPage
        Me.txt_output = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.btn_rename = New System.Windows.Forms.Button
        Me.cbx_Format = New System.Windows.Forms.ComboBox
        Me.CustomPanel = New System.Windows.Forms.Panel
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.txt_format = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.TabExceptions = New System.Windows.Forms.TabPage
        Me.lst_Exceptions = New System.Windows.Forms.ListBox
        Me.TabWarnings = New System.Windows.Forms.TabPage
        Me.lst_Warnings = New System.Windows.Forms.ListBox
        Me.TabBatch = New System.Windows.Forms.TabPage
        Me.BatchPanel = New System.Windows.Forms.Panel
        Me.BatchRename = New System.Windows.Forms.CheckBox
        Me.BatchProgressBar = New System.Windows.Forms.ProgressBar
        Me.cmb_BatchRename = New System.Windows.Forms.ComboBox
        Me.copytov2 = New System.Windows.Forms.CheckBox
        Me.copytov1 = New System.Windows.Forms.CheckBox
        Me.Writev2 = New System.Windows.Forms.CheckBox
        Me.Writev1 = New System.Windows.Forms.CheckBox
        Me.cmb_BatchGenreCustom = New System.Windows.Forms.ComboBox
        Me.btn_RunBatch = New System.Windows.Forms.Button
        Me.txt_BatchComment = New System.Windows.Forms.TextBox
        Me.lbl_BatchYear = New System.Windows.Forms.Label
        Me.lbl_BatchComment = New System.Windows.Forms.Label
        Me.lbl_BatchGenre = New System.Windows.Forms.Label
        Me.lbl_BatchAlbum = New System.Windows.Forms.Label
        Me.lbl_BatchArtist = New System.Windows.Forms.Label
        Me.lbl_BatchTitle = New System.Windows.Forms.Label
        Me.lbl_BatchTrack = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.cmb_BatchComment = New System.Windows.Forms.ComboBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.cmb_BatchGenre = New System.Windows.Forms.ComboBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.cmb_BatchYear = New System.Windows.Forms.ComboBox
        Me.cmb_BatchAlbum = New System.Windows.Forms.ComboBox
        Me.cmb_BatchArtist = New System.Windows.Forms.ComboBox
        Me.cmb_BatchTitle = New System.Windows.Forms.ComboBox
        Me.txt_BatchYear = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.txt_BatchAlbum = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.txt_BatchArtist = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.txt_BatchTitle = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.txt_BatchTrack = New System.Windows.Forms.TextBox
        Me.cmb_BatchTrack = New System.Windows.Forms.ComboBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.VolumeBar = New System.Windows.Forms.TrackBar
        Me.ProgressBar = New System.Windows.Forms.TrackBar
        Me.PlayPanel = New System.Windows.Forms.Panel
        Me.player_mute = New System.Windows.Forms.PictureBox
        Me.FileList = New System.Windows.Forms.ListView
        Me.FileName = New System.Windows.Forms.ColumnHeader
        Me.FilePath = New System.Windows.Forms.ColumnHeader
        Me.addfile = New System.Windows.Forms.Button
        Me.recurs = New System.Windows.Forms.CheckBox
        Me.btn_Load = New System.Windows.Forms.Button
        Me.remall = New System.Windows.Forms.Button
        Me.remo = New System.Windows.Forms.Button
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.SelectPictureDialog = New System.Windows.Forms.OpenFileDialog
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.player_stop = New System.Windows.Forms.PictureBox
        Me.player_prev = New System.Windows.Forms.PictureBox
        Me.player_play = New System.Windows.Forms.PictureBox
        Me.player_next = New System.Windows.Forms.PictureBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TagPanel = New System.Windows.Forms.Panel
        Me.btn_reset = New System.Windows.Forms.Button
        Me.btn_Write = New System.Windows.Forms.Button
        Me.clear = New System.Windows.Forms.Button
        Me.wmp = New AxWMPLib.AxWindowsMediaPlayer
        Me.MainTabControl.SuspendLayout()
        Me.TabTagEditor.SuspendLayout()
        Me.id3v1.SuspendLayout()
        Me.Panelv1.SuspendLayout()
        CType(Me.ar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ti1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.co1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ge1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ye1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.al1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tr1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.id3v2.SuspendLayout()
        CType(Me.VersionsEqual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ID3v2TabControl.SuspendLayout()
        Me.TabPageMain.SuspendLayout()
        CType(Me.ti2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.co2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ge2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ye2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.al2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tr2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageExtended.SuspendLayout()
        Me.ExtendedContextMenuStrip.SuspendLayout()
        Me.TabTrackDetails.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grp_VBRInfo.SuspendLayout()
        Me.TabPictureEditor.SuspendLayout()
        Me.PicturePanel.SuspendLayout()
        CType(Me.pbx_Picture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabFileRenamer.SuspendLayout()
        Me.CustomPanel.SuspendLayout()
        Me.TabExceptions.SuspendLayout()
        Me.TabWarnings.SuspendLayout()
        Me.TabBatch.SuspendLayout()
        Me.BatchPanel.SuspendLayout()
        CType(Me.VolumeBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PlayPanel.SuspendLayout()
        CType(Me.player_mute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.player_stop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.player_prev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.player_play, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.player_next, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TagPanel.SuspendLayout()
        CType(Me.wmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.TabTagEditor)
        Me.MainTabControl.Controls.Add(Me.TabTrackDetails)
        Me.MainTabControl.Controls.Add(Me.TabPictureEditor)
        Me.MainTabControl.Controls.Add(Me.TabFileRenamer)
        Me.MainTabControl.Controls.Add(Me.TabExceptions)
        Me.MainTabControl.Controls.Add(Me.TabWarnings)
        Me.MainTabControl.Controls.Add(Me.TabBatch)
        Me.MainTabControl.Location = New System.Drawing.Point(5, 5)
        Me.MainTabControl.Name = "MainTabControl"
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(773, 352)
        Me.MainTabControl.TabIndex = 0
        '
        'TabTagEditor
        '
        Me.TabTagEditor.Controls.Add(Me.id3v1)
        Me.TabTagEditor.Controls.Add(Me.id3v2)
        Me.TabTagEditor.Location = New System.Drawing.Point(4, 22)
        Me.TabTagEditor.Name = "TabTagEditor"
        Me.TabTagEditor.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTagEditor.Size = New System.Drawing.Size(765, 326)
        Me.TabTagEditor.TabIndex = 0
        Me.TabTagEditor.Text = "Tag Editor"
        Me.TabTagEditor.UseVisualStyleBackColor = True
        '
        'id3v1
        '
        Me.id3v1.Controls.Add(Me.Panelv1)
        Me.id3v1.Controls.Add(Me.totwo)
        Me.id3v1.Controls.Add(Me.chk_WriteID3v1Tag)
        Me.id3v1.Location = New System.Drawing.Point(6, 14)
        Me.id3v1.Name = "id3v1"
        Me.id3v1.Size = New System.Drawing.Size(320, 306)
        Me.id3v1.TabIndex = 0
        Me.id3v1.TabStop = False
        Me.id3v1.Text = "ID3v1"
        '
        'Panelv1
        '
        Me.Panelv1.Controls.Add(Me.ar1)
        Me.Panelv1.Controls.Add(Me.txt_ArtistV1)
        Me.Panelv1.Controls.Add(Me.Label1)
        Me.Panelv1.Controls.Add(Me.ti1)
        Me.Panelv1.Controls.Add(Me.txt_TitleV1)
        Me.Panelv1.Controls.Add(Me.Label2)
        Me.Panelv1.Controls.Add(Me.co1)
        Me.Panelv1.Controls.Add(Me.ge1)
        Me.Panelv1.Controls.Add(Me.ye1)
        Me.Panelv1.Controls.Add(Me.al1)
        Me.Panelv1.Controls.Add(Me.tr1)
        Me.Panelv1.Controls.Add(Me.cmb_GenreV1)
        Me.Panelv1.Controls.Add(Me.txt_YearV1)
        Me.Panelv1.Controls.Add(Me.txt_AlbumV1)
        Me.Panelv1.Controls.Add(Me.txt_CommentsV1)
        Me.Panelv1.Controls.Add(Me.txt_TrackNumV1)
        Me.Panelv1.Controls.Add(Me.Label8)
        Me.Panelv1.Controls.Add(Me.Label7)
        Me.Panelv1.Controls.Add(Me.Label6)
        Me.Panelv1.Controls.Add(Me.Label5)
        Me.Panelv1.Controls.Add(Me.Label3)
        Me.Panelv1.Location = New System.Drawing.Point(7, 52)
        Me.Panelv1.Name = "Panelv1"
        Me.Panelv1.Size = New System.Drawing.Size(307, 242)
        Me.Panelv1.TabIndex = 13
        '
        'ar1
        '
        Me.ar1.Location = New System.Drawing.Point(280, 74)
        Me.ar1.Name = "ar1"
        Me.ar1.Size = New System.Drawing.Size(20, 20)
        Me.ar1.TabIndex = 66
        Me.ar1.TabStop = False
        '
        'txt_ArtistV1
        '
        Me.txt_ArtistV1.Location = New System.Drawing.Point(61, 74)
        Me.txt_ArtistV1.MaxLength = 30
        Me.txt_ArtistV1.Name = "txt_ArtistV1"
        Me.txt_ArtistV1.Size = New System.Drawing.Size(217, 20)
        Me.txt_ArtistV1.TabIndex = 67
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Artist:"
        '
        'ti1
        '
        Me.ti1.Location = New System.Drawing.Point(280, 48)
        Me.ti1.Name = "ti1"
        Me.ti1.Size = New System.Drawing.Size(20, 20)
        Me.ti1.TabIndex = 63
        Me.ti1.TabStop = False
        '
        'txt_TitleV1
        '
        Me.txt_TitleV1.Location = New System.Drawing.Point(61, 48)
        Me.txt_TitleV1.MaxLength = 30
        Me.txt_TitleV1.Name = "txt_TitleV1"
        Me.txt_TitleV1.Size = New System.Drawing.Size(217, 20)
        Me.txt_TitleV1.TabIndex = 64
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "Title:"
        '
        'co1
        '
        Me.co1.Location = New System.Drawing.Point(280, 171)
        Me.co1.Name = "co1"
        Me.co1.Size = New System.Drawing.Size(20, 20)
        Me.co1.TabIndex = 56
        Me.co1.TabStop = False
        '
        'ge1
        '
        Me.ge1.Location = New System.Drawing.Point(280, 148)
        Me.ge1.Name = "ge1"
        Me.ge1.Size = New System.Drawing.Size(20, 20)
        Me.ge1.TabIndex = 55
        Me.ge1.TabStop = False
        '
        'ye1
        '
        Me.ye1.Location = New System.Drawing.Point(173, 125)
        Me.ye1.Name = "ye1"
        Me.ye1.Size = New System.Drawing.Size(20, 20)
        Me.ye1.TabIndex = 54
        Me.ye1.TabStop = False
        '
        'al1
        '
        Me.al1.Location = New System.Drawing.Point(280, 99)
        Me.al1.Name = "al1"
        Me.al1.Size = New System.Drawing.Size(20, 20)
        Me.al1.TabIndex = 53
        Me.al1.TabStop = False
        '
        'tr1
        '
        Me.tr1.Location = New System.Drawing.Point(173, 24)
        Me.tr1.Name = "tr1"
        Me.tr1.Size = New System.Drawing.Size(20, 20)
        Me.tr1.TabIndex = 52
        Me.tr1.TabStop = False
        '
        'cmb_GenreV1
        '
        Me.cmb_GenreV1.DisplayMember = "Name"
        Me.cmb_GenreV1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_GenreV1.ItemHeight = 13
        Me.cmb_GenreV1.Location = New System.Drawing.Point(61, 147)
        Me.cmb_GenreV1.Name = "cmb_GenreV1"
        Me.cmb_GenreV1.Size = New System.Drawing.Size(217, 21)
        Me.cmb_GenreV1.TabIndex = 60
        Me.cmb_GenreV1.ValueMember = "Number"
        '
        'txt_YearV1
        '
        Me.txt_YearV1.Location = New System.Drawing.Point(61, 123)
        Me.txt_YearV1.MaxLength = 4
        Me.txt_YearV1.Name = "txt_YearV1"
        Me.txt_YearV1.Size = New System.Drawing.Size(106, 20)
        Me.txt_YearV1.TabIndex = 59
        '
        'txt_AlbumV1
        '
        Me.txt_AlbumV1.Location = New System.Drawing.Point(61, 99)
        Me.txt_AlbumV1.MaxLength = 30
        Me.txt_AlbumV1.Name = "txt_AlbumV1"
        Me.txt_AlbumV1.Size = New System.Drawing.Size(217, 20)
        Me.txt_AlbumV1.TabIndex = 58
        '
        'txt_CommentsV1
        '
        Me.txt_CommentsV1.Location = New System.Drawing.Point(61, 171)
        Me.txt_CommentsV1.MaxLength = 28
        Me.txt_CommentsV1.Multiline = True
        Me.txt_CommentsV1.Name = "txt_CommentsV1"
        Me.txt_CommentsV1.Size = New System.Drawing.Size(217, 56)
        Me.txt_CommentsV1.TabIndex = 61
        '
        'txt_TrackNumV1
        '
        Me.txt_TrackNumV1.Location = New System.Drawing.Point(61, 24)
        Me.txt_TrackNumV1.MaxLength = 4
        Me.txt_TrackNumV1.Name = "txt_TrackNumV1"
        Me.txt_TrackNumV1.Size = New System.Drawing.Size(106, 20)
        Me.txt_TrackNumV1.TabIndex = 57
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(2, 174)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "Comments:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(2, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "Genre:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(2, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Year:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(2, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Album:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(2, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Track:"
        '
        'totwo
        '
        Me.totwo.Location = New System.Drawing.Point(74, 14)
        Me.totwo.Name = "totwo"
        Me.totwo.Size = New System.Drawing.Size(100, 24)
        Me.totwo.TabIndex = 12
        Me.totwo.Text = "ID3v1 > ID3v2"
        Me.totwo.UseVisualStyleBackColor = True
        '
        'chk_WriteID3v1Tag
        '
        Me.chk_WriteID3v1Tag.Location = New System.Drawing.Point(13, 19)
        Me.chk_WriteID3v1Tag.Name = "chk_WriteID3v1Tag"
        Me.chk_WriteID3v1Tag.Size = New System.Drawing.Size(80, 18)
        Me.chk_WriteID3v1Tag.TabIndex = 11
        Me.chk_WriteID3v1Tag.Text = "Enable"
        '
        'id3v2
        '
        Me.id3v2.Controls.Add(Me.Label28)
        Me.id3v2.Controls.Add(Me.VersionsEqual)
        Me.id3v2.Controls.Add(Me.toone)
        Me.id3v2.Controls.Add(Me.chk_WriteID3v2Tag)
        Me.id3v2.Controls.Add(Me.ID3v2TabControl)
        Me.id3v2.Location = New System.Drawing.Point(332, 14)
        Me.id3v2.Name = "id3v2"
        Me.id3v2.Size = New System.Drawing.Size(427, 306)
        Me.id3v2.TabIndex = 1
        Me.id3v2.TabStop = False
        Me.id3v2.Text = "ID3v2"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(267, 23)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(77, 13)
        Me.Label28.TabIndex = 83
        Me.Label28.Text = "ID3v1 = ID3v2"
        '
        'VersionsEqual
        '
        Me.VersionsEqual.Location = New System.Drawing.Point(348, 14)
        Me.VersionsEqual.Name = "VersionsEqual"
        Me.VersionsEqual.Size = New System.Drawing.Size(30, 30)
        Me.VersionsEqual.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.VersionsEqual.TabIndex = 84
        Me.VersionsEqual.TabStop = False
        '
        'toone
        '
        Me.toone.Location = New System.Drawing.Point(85, 14)
        Me.toone.Name = "toone"
        Me.toone.Size = New System.Drawing.Size(100, 24)
        Me.toone.TabIndex = 13
        Me.toone.Text = "ID3v1 < ID3v2"
        Me.toone.UseVisualStyleBackColor = True
        '
        'chk_WriteID3v2Tag
        '
        Me.chk_WriteID3v2Tag.Location = New System.Drawing.Point(15, 19)
        Me.chk_WriteID3v2Tag.Name = "chk_WriteID3v2Tag"
        Me.chk_WriteID3v2Tag.Size = New System.Drawing.Size(80, 18)
        Me.chk_WriteID3v2Tag.TabIndex = 12
        Me.chk_WriteID3v2Tag.Text = "Enable"
        '
        'ID3v2TabControl
        '
        Me.ID3v2TabControl.Controls.Add(Me.TabPageMain)
        Me.ID3v2TabControl.Controls.Add(Me.TabPageExtended)
        Me.ID3v2TabControl.Location = New System.Drawing.Point(11, 43)
        Me.ID3v2TabControl.Name = "ID3v2TabControl"
        Me.ID3v2TabControl.SelectedIndex = 0
        Me.ID3v2TabControl.Size = New System.Drawing.Size(412, 252)
        Me.ID3v2TabControl.TabIndex = 0
        '
        'TabPageMain
        '
        Me.TabPageMain.Controls.Add(Me.ti2)
        Me.TabPageMain.Controls.Add(Me.txt_TitleV2)
        Me.TabPageMain.Controls.Add(Me.ar2)
        Me.TabPageMain.Controls.Add(Me.txt_ArtistV2)
        Me.TabPageMain.Controls.Add(Me.Label14)
        Me.TabPageMain.Controls.Add(Me.Label15)
        Me.TabPageMain.Controls.Add(Me.Label17)
        Me.TabPageMain.Controls.Add(Me.Label18)
        Me.TabPageMain.Controls.Add(Me.Label26)
        Me.TabPageMain.Controls.Add(Me.Label27)
        Me.TabPageMain.Controls.Add(Me.co2)
        Me.TabPageMain.Controls.Add(Me.ge2)
        Me.TabPageMain.Controls.Add(Me.ye2)
        Me.TabPageMain.Controls.Add(Me.al2)
        Me.TabPageMain.Controls.Add(Me.tr2)
        Me.TabPageMain.Controls.Add(Me.chk_IsCoverV2)
        Me.TabPageMain.Controls.Add(Me.chk_IsRemixV2)
        Me.TabPageMain.Controls.Add(Me.Label13)
        Me.TabPageMain.Controls.Add(Me.txt_TrackCountV2)
        Me.TabPageMain.Controls.Add(Me.cmb_GenreV2)
        Me.TabPageMain.Controls.Add(Me.txt_TrackNumV2)
        Me.TabPageMain.Controls.Add(Me.txt_AlbumV2)
        Me.TabPageMain.Controls.Add(Me.txt_CommentsV2)
        Me.TabPageMain.Controls.Add(Me.txt_YearV2)
        Me.TabPageMain.Controls.Add(Me.Label16)
        Me.TabPageMain.Location = New System.Drawing.Point(4, 22)
        Me.TabPageMain.Name = "TabPageMain"
        Me.TabPageMain.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageMain.Size = New System.Drawing.Size(404, 226)
        Me.TabPageMain.TabIndex = 0
        Me.TabPageMain.Text = "Main"
        Me.TabPageMain.UseVisualStyleBackColor = True
        '
        'ti2
        '
        Me.ti2.Location = New System.Drawing.Point(375, 37)
        Me.ti2.Name = "ti2"
        Me.ti2.Size = New System.Drawing.Size(20, 20)
        Me.ti2.TabIndex = 59
        Me.ti2.TabStop = False
        '
        'txt_TitleV2
        '
        Me.txt_TitleV2.Location = New System.Drawing.Point(73, 37)
        Me.txt_TitleV2.Name = "txt_TitleV2"
        Me.txt_TitleV2.Size = New System.Drawing.Size(300, 20)
        Me.txt_TitleV2.TabIndex = 60
        '
        'ar2
        '
        Me.ar2.Location = New System.Drawing.Point(375, 61)
        Me.ar2.Name = "ar2"
        Me.ar2.Size = New System.Drawing.Size(20, 20)
        Me.ar2.TabIndex = 55
        Me.ar2.TabStop = False
        '
        'txt_ArtistV2
        '
        Me.txt_ArtistV2.Location = New System.Drawing.Point(73, 61)
        Me.txt_ArtistV2.Name = "txt_ArtistV2"
        Me.txt_ArtistV2.Size = New System.Drawing.Size(300, 20)
        Me.txt_ArtistV2.TabIndex = 57
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(11, 65)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 54
        Me.Label14.Text = "Artist:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(11, 39)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 53
        Me.Label15.Text = "Title:"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(11, 137)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 16)
        Me.Label17.TabIndex = 51
        Me.Label17.Text = "Genre:"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(11, 113)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 16)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Year:"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(11, 89)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 16)
        Me.Label26.TabIndex = 49
        Me.Label26.Text = "Album:"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(11, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(56, 16)
        Me.Label27.TabIndex = 48
        Me.Label27.Text = "Track:"
        '
        'co2
        '
        Me.co2.Location = New System.Drawing.Point(375, 156)
        Me.co2.Name = "co2"
        Me.co2.Size = New System.Drawing.Size(20, 20)
        Me.co2.TabIndex = 37
        Me.co2.TabStop = False
        '
        'ge2
        '
        Me.ge2.Location = New System.Drawing.Point(222, 133)
        Me.ge2.Name = "ge2"
        Me.ge2.Size = New System.Drawing.Size(20, 20)
        Me.ge2.TabIndex = 36
        Me.ge2.TabStop = False
        '
        'ye2
        '
        Me.ye2.Location = New System.Drawing.Point(176, 108)
        Me.ye2.Name = "ye2"
        Me.ye2.Size = New System.Drawing.Size(20, 20)
        Me.ye2.TabIndex = 35
        Me.ye2.TabStop = False
        '
        'al2
        '
        Me.al2.Location = New System.Drawing.Point(375, 84)
        Me.al2.Name = "al2"
        Me.al2.Size = New System.Drawing.Size(20, 20)
        Me.al2.TabIndex = 34
        Me.al2.TabStop = False
        '
        'tr2
        '
        Me.tr2.Location = New System.Drawing.Point(207, 11)
        Me.tr2.Name = "tr2"
        Me.tr2.Size = New System.Drawing.Size(20, 20)
        Me.tr2.TabIndex = 33
        Me.tr2.TabStop = False
        '
        'chk_IsCoverV2
        '
        Me.chk_IsCoverV2.Location = New System.Drawing.Point(248, 134)
        Me.chk_IsCoverV2.Name = "chk_IsCoverV2"
        Me.chk_IsCoverV2.Size = New System.Drawing.Size(64, 16)
        Me.chk_IsCoverV2.TabIndex = 45
        Me.chk_IsCoverV2.Text = "Cover?"
        '
        'chk_IsRemixV2
        '
        Me.chk_IsRemixV2.Location = New System.Drawing.Point(318, 134)
        Me.chk_IsRemixV2.Name = "chk_IsRemixV2"
        Me.chk_IsRemixV2.Size = New System.Drawing.Size(64, 16)
        Me.chk_IsRemixV2.TabIndex = 46
        Me.chk_IsRemixV2.Text = "Remix?"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(129, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 16)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "of"
        '
        'txt_TrackCountV2
        '
        Me.txt_TrackCountV2.Location = New System.Drawing.Point(153, 12)
        Me.txt_TrackCountV2.MaxLength = 4
        Me.txt_TrackCountV2.Name = "txt_TrackCountV2"
        Me.txt_TrackCountV2.Size = New System.Drawing.Size(48, 20)
        Me.txt_TrackCountV2.TabIndex = 41
        '
        'cmb_GenreV2
        '
        Me.cmb_GenreV2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_GenreV2.ItemHeight = 13
        Me.cmb_GenreV2.Location = New System.Drawing.Point(73, 132)
        Me.cmb_GenreV2.Name = "cmb_GenreV2"
        Me.cmb_GenreV2.Size = New System.Drawing.Size(143, 21)
        Me.cmb_GenreV2.TabIndex = 44
        '
        'txt_TrackNumV2
        '
        Me.txt_TrackNumV2.Location = New System.Drawing.Point(73, 12)
        Me.txt_TrackNumV2.MaxLength = 4
        Me.txt_TrackNumV2.Name = "txt_TrackNumV2"
        Me.txt_TrackNumV2.Size = New System.Drawing.Size(48, 20)
        Me.txt_TrackNumV2.TabIndex = 40
        '
        'txt_AlbumV2
        '
        Me.txt_AlbumV2.Location = New System.Drawing.Point(73, 84)
        Me.txt_AlbumV2.Name = "txt_AlbumV2"
        Me.txt_AlbumV2.Size = New System.Drawing.Size(300, 20)
        Me.txt_AlbumV2.TabIndex = 42
        '
        'txt_CommentsV2
        '
        Me.txt_CommentsV2.Location = New System.Drawing.Point(73, 156)
        Me.txt_CommentsV2.Multiline = True
        Me.txt_CommentsV2.Name = "txt_CommentsV2"
        Me.txt_CommentsV2.Size = New System.Drawing.Size(300, 56)
        Me.txt_CommentsV2.TabIndex = 47
        '
        'txt_YearV2
        '
        Me.txt_YearV2.Location = New System.Drawing.Point(73, 108)
        Me.txt_YearV2.MaxLength = 4
        Me.txt_YearV2.Name = "txt_YearV2"
        Me.txt_YearV2.Size = New System.Drawing.Size(97, 20)
        Me.txt_YearV2.TabIndex = 43
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(11, 161)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 52
        Me.Label16.Text = "Comments:"
        '
        'TabPageExtended
        '
        Me.TabPageExtended.Controls.Add(Me.ExtendedFileds)
        Me.TabPageExtended.Location = New System.Drawing.Point(4, 22)
        Me.TabPageExtended.Name = "TabPageExtended"
        Me.TabPageExtended.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageExtended.Size = New System.Drawing.Size(404, 226)
        Me.TabPageExtended.TabIndex = 1
        Me.TabPageExtended.Text = "Extended"
        Me.TabPageExtended.UseVisualStyleBackColor = True
        '
        'ExtendedFileds
        '
        Me.ExtendedFileds.CheckBoxes = True
        Me.ExtendedFileds.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Field, Me.Data})
        Me.ExtendedFileds.ContextMenuStrip = Me.ExtendedContextMenuStrip
        Me.ExtendedFileds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtendedFileds.FullRowSelect = True
        Me.ExtendedFileds.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ExtendedFileds.Location = New System.Drawing.Point(3, 3)
        Me.ExtendedFileds.Name = "ExtendedFileds"
        Me.ExtendedFileds.Size = New System.Drawing.Size(398, 220)
        Me.ExtendedFileds.TabIndex = 0
        Me.ExtendedFileds.UseCompatibleStateImageBehavior = False
        Me.ExtendedFileds.View = System.Windows.Forms.View.Details
        '
        'Field
        '
        Me.Field.Text = "Field"
        Me.Field.Width = 148
        '
        'Data
        '
        Me.Data.Text = "Data"
        Me.Data.Width = 300
        '
        'ExtendedContextMenuStrip
        '
        Me.ExtendedContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveToolStripMenuItem, Me.EditToolStripMenuItem})
        Me.ExtendedContextMenuStrip.Name = "ExtendedContextMenuStrip"
        Me.ExtendedContextMenuStrip.Size = New System.Drawing.Size(118, 48)
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'TabTrackDetails
        '
        Me.TabTrackDetails.Controls.Add(Me.GroupBox3)
        Me.TabTrackDetails.Location = New System.Drawing.Point(4, 22)
        Me.TabTrackDetails.Name = "TabTrackDetails"
        Me.TabTrackDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTrackDetails.Size = New System.Drawing.Size(765, 326)
        Me.TabTrackDetails.TabIndex = 1
        Me.TabTrackDetails.Text = "Track Details"
        Me.TabTrackDetails.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.grp_VBRInfo)
        Me.GroupBox3.Location = New System.Drawing.Point(94, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(565, 240)
        Me.GroupBox3.TabIndex = 62
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "MPEG/VBR"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txt_ProtectionFlag)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.txt_PrivateFlag)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.txt_OriginalFlag)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txt_CopyrightFlag)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.txt_Level)
        Me.GroupBox4.Controls.Add(Me.txt_Frequency)
        Me.GroupBox4.Controls.Add(Me.txt_Size)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.txt_Duration)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.txt_BitRate)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.txt_Mode)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.txt_Layer)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 24)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(315, 208)
        Me.GroupBox4.TabIndex = 57
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "MPEG"
        '
        'txt_ProtectionFlag
        '
        Me.txt_ProtectionFlag.BackColor = System.Drawing.SystemColors.Control
        Me.txt_ProtectionFlag.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_ProtectionFlag.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_ProtectionFlag.Location = New System.Drawing.Point(104, 184)
        Me.txt_ProtectionFlag.Name = "txt_ProtectionFlag"
        Me.txt_ProtectionFlag.ReadOnly = True
        Me.txt_ProtectionFlag.Size = New System.Drawing.Size(205, 13)
        Me.txt_ProtectionFlag.TabIndex = 58
        Me.txt_ProtectionFlag.TabStop = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 184)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 59
        Me.Label12.Text = "Protection (CRC):"
        '
        'txt_PrivateFlag
        '
        Me.txt_PrivateFlag.BackColor = System.Drawing.SystemColors.Control
        Me.txt_PrivateFlag.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_PrivateFlag.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_PrivateFlag.Location = New System.Drawing.Point(104, 168)
        Me.txt_PrivateFlag.Name = "txt_PrivateFlag"
        Me.txt_PrivateFlag.ReadOnly = True
        Me.txt_PrivateFlag.Size = New System.Drawing.Size(205, 13)
        Me.txt_PrivateFlag.TabIndex = 56
        Me.txt_PrivateFlag.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 57
        Me.Label11.Text = "Private:"
        '
        'txt_OriginalFlag
        '
        Me.txt_OriginalFlag.BackColor = System.Drawing.SystemColors.Control
        Me.txt_OriginalFlag.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_OriginalFlag.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_OriginalFlag.Location = New System.Drawing.Point(104, 152)
        Me.txt_OriginalFlag.Name = "txt_OriginalFlag"
        Me.txt_OriginalFlag.ReadOnly = True
        Me.txt_OriginalFlag.Size = New System.Drawing.Size(205, 13)
        Me.txt_OriginalFlag.TabIndex = 54
        Me.txt_OriginalFlag.TabStop = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 152)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 55
        Me.Label10.Text = "Original:"
        '
        'txt_CopyrightFlag
        '
        Me.txt_CopyrightFlag.BackColor = System.Drawing.SystemColors.Control
        Me.txt_CopyrightFlag.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_CopyrightFlag.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_CopyrightFlag.Location = New System.Drawing.Point(104, 136)
        Me.txt_CopyrightFlag.Name = "txt_CopyrightFlag"
        Me.txt_CopyrightFlag.ReadOnly = True
        Me.txt_CopyrightFlag.Size = New System.Drawing.Size(205, 13)
        Me.txt_CopyrightFlag.TabIndex = 52
        Me.txt_CopyrightFlag.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "Copyrighted:"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 104)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 16)
        Me.Label24.TabIndex = 46
        Me.Label24.Text = "Mode:"
        '
        'txt_Level
        '
        Me.txt_Level.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Level.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Level.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_Level.Location = New System.Drawing.Point(104, 24)
        Me.txt_Level.Name = "txt_Level"
        Me.txt_Level.ReadOnly = True
        Me.txt_Level.Size = New System.Drawing.Size(205, 13)
        Me.txt_Level.TabIndex = 34
        Me.txt_Level.TabStop = False
        '
        'txt_Frequency
        '
        Me.txt_Frequency.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Frequency.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Frequency.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_Frequency.Location = New System.Drawing.Point(104, 72)
        Me.txt_Frequency.Name = "txt_Frequency"
        Me.txt_Frequency.ReadOnly = True
        Me.txt_Frequency.Size = New System.Drawing.Size(205, 13)
        Me.txt_Frequency.TabIndex = 37
        Me.txt_Frequency.TabStop = False
        '
        'txt_Size
        '
        Me.txt_Size.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Size.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Size.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_Size.Location = New System.Drawing.Point(104, 120)
        Me.txt_Size.Name = "txt_Size"
        Me.txt_Size.ReadOnly = True
        Me.txt_Size.Size = New System.Drawing.Size(205, 13)
        Me.txt_Size.TabIndex = 40
        Me.txt_Size.TabStop = False
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 88)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 16)
        Me.Label23.TabIndex = 45
        Me.Label23.Text = "Duration:"
        '
        'txt_Duration
        '
        Me.txt_Duration.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Duration.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Duration.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_Duration.Location = New System.Drawing.Point(104, 88)
        Me.txt_Duration.Name = "txt_Duration"
        Me.txt_Duration.ReadOnly = True
        Me.txt_Duration.Size = New System.Drawing.Size(205, 13)
        Me.txt_Duration.TabIndex = 38
        Me.txt_Duration.TabStop = False
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 72)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 44
        Me.Label22.Text = "Frequency:"
        '
        'txt_BitRate
        '
        Me.txt_BitRate.BackColor = System.Drawing.SystemColors.Control
        Me.txt_BitRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_BitRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_BitRate.Location = New System.Drawing.Point(104, 56)
        Me.txt_BitRate.Name = "txt_BitRate"
        Me.txt_BitRate.ReadOnly = True
        Me.txt_BitRate.Size = New System.Drawing.Size(205, 13)
        Me.txt_BitRate.TabIndex = 36
        Me.txt_BitRate.TabStop = False
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 41
        Me.Label19.Text = "Level:"
        '
        'txt_Mode
        '
        Me.txt_Mode.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Mode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Mode.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_Mode.Location = New System.Drawing.Point(104, 104)
        Me.txt_Mode.Name = "txt_Mode"
        Me.txt_Mode.ReadOnly = True
        Me.txt_Mode.Size = New System.Drawing.Size(205, 13)
        Me.txt_Mode.TabIndex = 39
        Me.txt_Mode.TabStop = False
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 43
        Me.Label21.Text = "Bit Rate:"
        '
        'txt_Layer
        '
        Me.txt_Layer.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Layer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Layer.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_Layer.Location = New System.Drawing.Point(104, 40)
        Me.txt_Layer.Name = "txt_Layer"
        Me.txt_Layer.ReadOnly = True
        Me.txt_Layer.Size = New System.Drawing.Size(205, 13)
        Me.txt_Layer.TabIndex = 35
        Me.txt_Layer.TabStop = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 42
        Me.Label20.Text = "Layer:"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 120)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 16)
        Me.Label25.TabIndex = 47
        Me.Label25.Text = "Size:"
        '
        'grp_VBRInfo
        '
        Me.grp_VBRInfo.Controls.Add(Me.txt_VBR_Duration)
        Me.grp_VBRInfo.Controls.Add(Me.Label39)
        Me.grp_VBRInfo.Controls.Add(Me.txt_VBR_TOCExists)
        Me.grp_VBRInfo.Controls.Add(Me.Label38)
        Me.grp_VBRInfo.Controls.Add(Me.txt_VBR_HeaderFound)
        Me.grp_VBRInfo.Controls.Add(Me.Label37)
        Me.grp_VBRInfo.Controls.Add(Me.txt_VBR_FrameCount)
        Me.grp_VBRInfo.Controls.Add(Me.txt_VBR_QualityRating)
        Me.grp_VBRInfo.Controls.Add(Me.Label34)
        Me.grp_VBRInfo.Controls.Add(Me.Label35)
        Me.grp_VBRInfo.Controls.Add(Me.txt_VBR_Size)
        Me.grp_VBRInfo.Controls.Add(Me.Label36)
        Me.grp_VBRInfo.Location = New System.Drawing.Point(337, 24)
        Me.grp_VBRInfo.Name = "grp_VBRInfo"
        Me.grp_VBRInfo.Size = New System.Drawing.Size(222, 136)
        Me.grp_VBRInfo.TabIndex = 58
        Me.grp_VBRInfo.TabStop = False
        Me.grp_VBRInfo.Text = "Variable Bit Rate Info"
        '
        'txt_VBR_Duration
        '
        Me.txt_VBR_Duration.BackColor = System.Drawing.SystemColors.Control
        Me.txt_VBR_Duration.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_VBR_Duration.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_VBR_Duration.Location = New System.Drawing.Point(88, 40)
        Me.txt_VBR_Duration.Name = "txt_VBR_Duration"
        Me.txt_VBR_Duration.ReadOnly = True
        Me.txt_VBR_Duration.Size = New System.Drawing.Size(128, 13)
        Me.txt_VBR_Duration.TabIndex = 54
        Me.txt_VBR_Duration.TabStop = False
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(8, 40)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(80, 16)
        Me.Label39.TabIndex = 55
        Me.Label39.Text = "Duration:"
        '
        'txt_VBR_TOCExists
        '
        Me.txt_VBR_TOCExists.BackColor = System.Drawing.SystemColors.Control
        Me.txt_VBR_TOCExists.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_VBR_TOCExists.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_VBR_TOCExists.Location = New System.Drawing.Point(88, 104)
        Me.txt_VBR_TOCExists.Name = "txt_VBR_TOCExists"
        Me.txt_VBR_TOCExists.ReadOnly = True
        Me.txt_VBR_TOCExists.Size = New System.Drawing.Size(128, 13)
        Me.txt_VBR_TOCExists.TabIndex = 52
        Me.txt_VBR_TOCExists.TabStop = False
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 104)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(80, 16)
        Me.Label38.TabIndex = 53
        Me.Label38.Text = "TOC Exists?:"
        '
        'txt_VBR_HeaderFound
        '
        Me.txt_VBR_HeaderFound.BackColor = System.Drawing.SystemColors.Control
        Me.txt_VBR_HeaderFound.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_VBR_HeaderFound.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_VBR_HeaderFound.Location = New System.Drawing.Point(88, 24)
        Me.txt_VBR_HeaderFound.Name = "txt_VBR_HeaderFound"
        Me.txt_VBR_HeaderFound.ReadOnly = True
        Me.txt_VBR_HeaderFound.Size = New System.Drawing.Size(128, 13)
        Me.txt_VBR_HeaderFound.TabIndex = 50
        Me.txt_VBR_HeaderFound.TabStop = False
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(8, 24)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(80, 16)
        Me.Label37.TabIndex = 51
        Me.Label37.Text = "Header Found:"
        '
        'txt_VBR_FrameCount
        '
        Me.txt_VBR_FrameCount.BackColor = System.Drawing.SystemColors.Control
        Me.txt_VBR_FrameCount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_VBR_FrameCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_VBR_FrameCount.Location = New System.Drawing.Point(88, 56)
        Me.txt_VBR_FrameCount.Name = "txt_VBR_FrameCount"
        Me.txt_VBR_FrameCount.ReadOnly = True
        Me.txt_VBR_FrameCount.Size = New System.Drawing.Size(128, 13)
        Me.txt_VBR_FrameCount.TabIndex = 44
        Me.txt_VBR_FrameCount.TabStop = False
        '
        'txt_VBR_QualityRating
        '
        Me.txt_VBR_QualityRating.BackColor = System.Drawing.SystemColors.Control
        Me.txt_VBR_QualityRating.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_VBR_QualityRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_VBR_QualityRating.Location = New System.Drawing.Point(88, 88)
        Me.txt_VBR_QualityRating.Name = "txt_VBR_QualityRating"
        Me.txt_VBR_QualityRating.ReadOnly = True
        Me.txt_VBR_QualityRating.Size = New System.Drawing.Size(128, 13)
        Me.txt_VBR_QualityRating.TabIndex = 46
        Me.txt_VBR_QualityRating.TabStop = False
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 56)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(80, 16)
        Me.Label34.TabIndex = 47
        Me.Label34.Text = "Frame Count:"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 88)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(80, 16)
        Me.Label35.TabIndex = 49
        Me.Label35.Text = "Quality Rating:"
        '
        'txt_VBR_Size
        '
        Me.txt_VBR_Size.BackColor = System.Drawing.SystemColors.Control
        Me.txt_VBR_Size.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_VBR_Size.Cursor = System.Windows.Forms.Cursors.Default
        Me.txt_VBR_Size.Location = New System.Drawing.Point(88, 72)
        Me.txt_VBR_Size.Name = "txt_VBR_Size"
        Me.txt_VBR_Size.ReadOnly = True
        Me.txt_VBR_Size.Size = New System.Drawing.Size(128, 13)
        Me.txt_VBR_Size.TabIndex = 45
        Me.txt_VBR_Size.TabStop = False
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(8, 72)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 16)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "Size (Bytes):"
        '
        'TabPictureEditor
        '
        Me.TabPictureEditor.Controls.Add(Me.PicturePanel)
        Me.TabPictureEditor.Controls.Add(Me.Label9)
        Me.TabPictureEditor.Controls.Add(Me.txt_PictureDescription)
        Me.TabPictureEditor.Controls.Add(Me.pbx_Picture)
        Me.TabPictureEditor.Location = New System.Drawing.Point(4, 22)
        Me.TabPictureEditor.Name = "TabPictureEditor"
        Me.TabPictureEditor.Size = New System.Drawing.Size(765, 326)
        Me.TabPictureEditor.TabIndex = 2
        Me.TabPictureEditor.Text = "Picture Editor"
        Me.TabPictureEditor.UseVisualStyleBackColor = True
        '
        'PicturePanel
        '
        Me.PicturePanel.Controls.Add(Me.btn_Prev)
        Me.PicturePanel.Controls.Add(Me.btn_Next)
        Me.PicturePanel.Controls.Add(Me.btn_DeletePicture)
        Me.PicturePanel.Controls.Add(Me.btn_AddPictures)
        Me.PicturePanel.Location = New System.Drawing.Point(129, 275)
        Me.PicturePanel.Name = "PicturePanel"
        Me.PicturePanel.Size = New System.Drawing.Size(260, 38)
        Me.PicturePanel.TabIndex = 49
        '
        'btn_Prev
        '
        Me.btn_Prev.Enabled = False
        Me.btn_Prev.Location = New System.Drawing.Point(133, 8)
        Me.btn_Prev.Name = "btn_Prev"
        Me.btn_Prev.Size = New System.Drawing.Size(56, 23)
        Me.btn_Prev.TabIndex = 49
        Me.btn_Prev.Text = "<"
        '
        'btn_Next
        '
        Me.btn_Next.Enabled = False
        Me.btn_Next.Location = New System.Drawing.Point(197, 8)
        Me.btn_Next.Name = "btn_Next"
        Me.btn_Next.Size = New System.Drawing.Size(56, 23)
        Me.btn_Next.TabIndex = 50
        Me.btn_Next.Text = ">"
        '
        'btn_DeletePicture
        '
        Me.btn_DeletePicture.Enabled = False
        Me.btn_DeletePicture.Location = New System.Drawing.Point(71, 8)
        Me.btn_DeletePicture.Name = "btn_DeletePicture"
        Me.btn_DeletePicture.Size = New System.Drawing.Size(56, 23)
        Me.btn_DeletePicture.TabIndex = 48
        Me.btn_DeletePicture.Text = "Delete"
        '
        'btn_AddPictures
        '
        Me.btn_AddPictures.Location = New System.Drawing.Point(7, 8)
        Me.btn_AddPictures.Name = "btn_AddPictures"
        Me.btn_AddPictures.Size = New System.Drawing.Size(56, 23)
        Me.btn_AddPictures.TabIndex = 47
        Me.btn_AddPictures.Text = "Add"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(395, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 16)
        Me.Label9.TabIndex = 47
        Me.Label9.Text = "Description"
        '
        'txt_PictureDescription
        '
        Me.txt_PictureDescription.Location = New System.Drawing.Point(398, 36)
        Me.txt_PictureDescription.Multiline = True
        Me.txt_PictureDescription.Name = "txt_PictureDescription"
        Me.txt_PictureDescription.Size = New System.Drawing.Size(222, 144)
        Me.txt_PictureDescription.TabIndex = 48
        '
        'pbx_Picture
        '
        Me.pbx_Picture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbx_Picture.Location = New System.Drawing.Point(129, 9)
        Me.pbx_Picture.Name = "pbx_Picture"
        Me.pbx_Picture.Size = New System.Drawing.Size(260, 260)
        Me.pbx_Picture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbx_Picture.TabIndex = 42
        Me.pbx_Picture.TabStop = False
        '
        'TabFileRenamer
        '
        Me.TabFileRenamer.Controls.Add(Me.txt_output)
        Me.TabFileRenamer.Controls.Add(Me.Label30)
        Me.TabFileRenamer.Controls.Add(Me.btn_rename)
        Me.TabFileRenamer.Controls.Add(Me.cbx_Format)
        Me.TabFileRenamer.Controls.Add(Me.CustomPanel)
        Me.TabFileRenamer.Location = New System.Drawing.Point(4, 22)
        Me.TabFileRenamer.Name = "TabFileRenamer"
        Me.TabFileRenamer.Size = New System.Drawing.Size(765, 326)
        Me.TabFileRenamer.TabIndex = 3
        Me.TabFileRenamer.Text = "File Renamer"
        Me.TabFileRenamer.UseVisualStyleBackColor = True
        '
        'txt_output
        '
        Me.txt_output.AutoSize = True
        Me.txt_output.Location = New System.Drawing.Point(89, 298)
        Me.txt_output.Name = "txt_output"
        Me.txt_output.Size = New System.Drawing.Size(0, 13)
        Me.txt_output.TabIndex = 24
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(50, 298)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(42, 13)
        Me.Label30.TabIndex = 23
        Me.Label30.Text = "Output:"
        '
        'btn_rename
        '
        Me.btn_rename.Location = New System.Drawing.Point(387, 241)
        Me.btn_rename.Name = "btn_rename"
        Me.btn_rename.Size = New System.Drawing.Size(102, 32)
        Me.btn_rename.TabIndex = 2
        Me.btn_rename.Text = "Rename"
        Me.btn_rename.UseVisualStyleBackColor = True
        '
        'cbx_Format
        '
        Me.cbx_Format.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbx_Format.DropDownWidth = 350
        Me.cbx_Format.FormattingEnabled = True
        Me.cbx_Format.Items.AddRange(New Object() {"Track Title", "Track Number - Track Title", "Artist Name - Track Title", "Album Name - Track Number - Track Title", "Artist Name - Album Name - Track Title", "Artist Name - Album Name - Track Number - Track Title", "Artist Name - Year - Album Name - Track Number - Track Title", "Album Name - Track Number - Artist Name - Track Title", "Custom Format"})
        Me.cbx_Format.Location = New System.Drawing.Point(53, 10)
        Me.cbx_Format.Name = "cbx_Format"
        Me.cbx_Format.Size = New System.Drawing.Size(250, 21)
        Me.cbx_Format.TabIndex = 1
        '
        'CustomPanel
        '
        Me.CustomPanel.Controls.Add(Me.Label45)
        Me.CustomPanel.Controls.Add(Me.Label44)
        Me.CustomPanel.Controls.Add(Me.Label43)
        Me.CustomPanel.Controls.Add(Me.Label42)
        Me.CustomPanel.Controls.Add(Me.Label41)
        Me.CustomPanel.Controls.Add(Me.Label40)
        Me.CustomPanel.Controls.Add(Me.Label33)
        Me.CustomPanel.Controls.Add(Me.Label32)
        Me.CustomPanel.Controls.Add(Me.Label31)
        Me.CustomPanel.Controls.Add(Me.txt_format)
        Me.CustomPanel.Controls.Add(Me.Label29)
        Me.CustomPanel.Enabled = False
        Me.CustomPanel.Location = New System.Drawing.Point(38, 37)
        Me.CustomPanel.Name = "CustomPanel"
        Me.CustomPanel.Size = New System.Drawing.Size(294, 247)
        Me.CustomPanel.TabIndex = 0
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(109, 11)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(90, 13)
        Me.Label45.TabIndex = 24
        Me.Label45.Text = "Custom Format"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(12, 196)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(251, 13)
        Me.Label44.TabIndex = 23
        Me.Label44.Text = "Enter the format you wish to use to rename the file.  "
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(13, 164)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(53, 13)
        Me.Label43.TabIndex = 21
        Me.Label43.Text = "G - Genre"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(13, 120)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(52, 13)
        Me.Label42.TabIndex = 20
        Me.Label42.Text = "B - Album"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(13, 142)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(45, 13)
        Me.Label41.TabIndex = 19
        Me.Label41.Text = "Y - Year"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(13, 98)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(46, 13)
        Me.Label40.TabIndex = 18
        Me.Label40.Text = "A - Artist"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(13, 76)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(109, 13)
        Me.Label33.TabIndex = 17
        Me.Label33.Text = "O - Number of Tracks"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 53)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(92, 13)
        Me.Label32.TabIndex = 16
        Me.Label32.Text = "N - Track Number"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(12, 31)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(74, 13)
        Me.Label31.TabIndex = 15
        Me.Label31.Text = "T - Track Title"
        '
        'txt_format
        '
        Me.txt_format.Location = New System.Drawing.Point(54, 216)
        Me.txt_format.Name = "txt_format"
        Me.txt_format.Size = New System.Drawing.Size(211, 20)
        Me.txt_format.TabIndex = 13
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(12, 219)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(42, 13)
        Me.Label29.TabIndex = 12
        Me.Label29.Text = "Format:"
        '
        'TabExceptions
        '
        Me.TabExceptions.Controls.Add(Me.lst_Exceptions)
        Me.TabExceptions.Location = New System.Drawing.Point(4, 22)
        Me.TabExceptions.Name = "TabExceptions"
        Me.TabExceptions.Padding = New System.Windows.Forms.Padding(3)
        Me.TabExceptions.Size = New System.Drawing.Size(765, 326)
        Me.TabExceptions.TabIndex = 4
        Me.TabExceptions.Text = "Exceptions"
        Me.TabExceptions.UseVisualStyleBackColor = True
        '
        'lst_Exceptions
        '
        Me.lst_Exceptions.DisplayMember = "Message"
        Me.lst_Exceptions.HorizontalScrollbar = True
        Me.lst_Exceptions.Location = New System.Drawing.Point(3, 5)
        Me.lst_Exceptions.Name = "lst_Exceptions"
        Me.lst_Exceptions.Size = New System.Drawing.Size(756, 316)
        Me.lst_Exceptions.TabIndex = 44
        '
        'TabWarnings
        '
        Me.TabWarnings.Controls.Add(Me.lst_Warnings)
        Me.TabWarnings.Location = New System.Drawing.Point(4, 22)
        Me.TabWarnings.Name = "TabWarnings"
        Me.TabWarnings.Size = New System.Drawing.Size(765, 326)
        Me.TabWarnings.TabIndex = 5
        Me.TabWarnings.Text = "Warnings"
        Me.TabWarnings.UseVisualStyleBackColor = True
        '
        'lst_Warnings
        '
        Me.lst_Warnings.DisplayMember = "Message"
        Me.lst_Warnings.HorizontalScrollbar = True
        Me.lst_Warnings.Location = New System.Drawing.Point(3, 5)
        Me.lst_Warnings.Name = "lst_Warnings"
        Me.lst_Warnings.Size = New System.Drawing.Size(756, 316)
        Me.lst_Warnings.TabIndex = 45
        '
        'TabBatch
        '
        Me.TabBatch.Controls.Add(Me.BatchPanel)
        Me.TabBatch.Location = New System.Drawing.Point(4, 22)
        Me.TabBatch.Name = "TabBatch"
        Me.TabBatch.Size = New System.Drawing.Size(765, 326)
        Me.TabBatch.TabIndex = 7
        Me.TabBatch.Text = "Batch Process"
        Me.TabBatch.UseVisualStyleBackColor = True
        '
        'BatchPanel
        '
        Me.BatchPanel.Controls.Add(Me.BatchRename)
        Me.BatchPanel.Controls.Add(Me.BatchProgressBar)
        Me.BatchPanel.Controls.Add(Me.cmb_BatchRename)
        Me.BatchPanel.Controls.Add(Me.copytov2)
        Me.BatchPanel.Controls.Add(Me.copytov1)
        Me.BatchPanel.Controls.Add(Me.Writev2)
        Me.BatchPanel.Controls.Add(Me.Writev1)
        Me.BatchPanel.Controls.Add(Me.cmb_BatchGenreCustom)
        Me.BatchPanel.Controls.Add(Me.btn_RunBatch)
        Me.BatchPanel.Controls.Add(Me.txt_BatchComment)
        Me.BatchPanel.Controls.Add(Me.lbl_BatchYear)
        Me.BatchPanel.Controls.Add(Me.lbl_BatchComment)
        Me.BatchPanel.Controls.Add(Me.lbl_BatchGenre)
        Me.BatchPanel.Controls.Add(Me.lbl_BatchAlbum)
        Me.BatchPanel.Controls.Add(Me.lbl_BatchArtist)
        Me.BatchPanel.Controls.Add(Me.lbl_BatchTitle)
        Me.BatchPanel.Controls.Add(Me.lbl_BatchTrack)
        Me.BatchPanel.Controls.Add(Me.Label56)
        Me.BatchPanel.Controls.Add(Me.Label55)
        Me.BatchPanel.Controls.Add(Me.Label54)
        Me.BatchPanel.Controls.Add(Me.Label53)
        Me.BatchPanel.Controls.Add(Me.cmb_BatchComment)
        Me.BatchPanel.Controls.Add(Me.Label52)
        Me.BatchPanel.Controls.Add(Me.cmb_BatchGenre)
        Me.BatchPanel.Controls.Add(Me.Label51)
        Me.BatchPanel.Controls.Add(Me.cmb_BatchYear)
        Me.BatchPanel.Controls.Add(Me.cmb_BatchAlbum)
        Me.BatchPanel.Controls.Add(Me.cmb_BatchArtist)
        Me.BatchPanel.Controls.Add(Me.cmb_BatchTitle)
        Me.BatchPanel.Controls.Add(Me.txt_BatchYear)
        Me.BatchPanel.Controls.Add(Me.Label50)
        Me.BatchPanel.Controls.Add(Me.txt_BatchAlbum)
        Me.BatchPanel.Controls.Add(Me.Label49)
        Me.BatchPanel.Controls.Add(Me.txt_BatchArtist)
        Me.BatchPanel.Controls.Add(Me.Label48)
        Me.BatchPanel.Controls.Add(Me.txt_BatchTitle)
        Me.BatchPanel.Controls.Add(Me.Label47)
        Me.BatchPanel.Controls.Add(Me.txt_BatchTrack)
        Me.BatchPanel.Controls.Add(Me.cmb_BatchTrack)
        Me.BatchPanel.Controls.Add(Me.Label46)
        Me.BatchPanel.Location = New System.Drawing.Point(3, 3)
        Me.BatchPanel.Name = "BatchPanel"
        Me.BatchPanel.Size = New System.Drawing.Size(761, 322)
        Me.BatchPanel.TabIndex = 0
        '
        'BatchRename
        '
        Me.BatchRename.AutoSize = True
        Me.BatchRename.Location = New System.Drawing.Point(274, 262)
        Me.BatchRename.Name = "BatchRename"
        Me.BatchRename.Size = New System.Drawing.Size(69, 17)
        Me.BatchRename.TabIndex = 101
        Me.BatchRename.Text = "Rename:"
        Me.BatchRename.UseVisualStyleBackColor = True
        '
        'BatchProgressBar
        '
        Me.BatchProgressBar.Location = New System.Drawing.Point(537, 301)
        Me.BatchProgressBar.Name = "BatchProgressBar"
        Me.BatchProgressBar.Size = New System.Drawing.Size(208, 15)
        Me.BatchProgressBar.TabIndex = 100
        Me.BatchProgressBar.Visible = False
        '
        'cmb_BatchRename
        '
        Me.cmb_BatchRename.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BatchRename.DropDownWidth = 350
        Me.cmb_BatchRename.Enabled = False
        Me.cmb_BatchRename.FormattingEnabled = True
        Me.cmb_BatchRename.Items.AddRange(New Object() {"Track Title", "Track Number - Track Title", "Artist Name - Track Title", "Album Name - Track Number - Track Title", "Artist Name - Album Name - Track Title", "Artist Name - Album Name - Track Number - Track Title", "Artist Name - Year - Album Name - Track Number - Track Title", "Album Name - Track Number - Artist Name - Track Title"})
        Me.cmb_BatchRename.Location = New System.Drawing.Point(274, 285)
        Me.cmb_BatchRename.Name = "cmb_BatchRename"
        Me.cmb_BatchRename.Size = New System.Drawing.Size(250, 21)
        Me.cmb_BatchRename.TabIndex = 99
        '
        'copytov2
        '
        Me.copytov2.AutoSize = True
        Me.copytov2.Location = New System.Drawing.Point(131, 265)
        Me.copytov2.Name = "copytov2"
        Me.copytov2.Size = New System.Drawing.Size(96, 17)
        Me.copytov2.TabIndex = 98
        Me.copytov2.Text = "ID3v1 > ID3v2"
        Me.copytov2.UseVisualStyleBackColor = True
        '
        'copytov1
        '
        Me.copytov1.AutoSize = True
        Me.copytov1.Location = New System.Drawing.Point(18, 265)
        Me.copytov1.Name = "copytov1"
        Me.copytov1.Size = New System.Drawing.Size(96, 17)
        Me.copytov1.TabIndex = 97
        Me.copytov1.Text = "ID3v2 > ID3v1"
        Me.copytov1.UseVisualStyleBackColor = True
        '
        'Writev2
        '
        Me.Writev2.AutoSize = True
        Me.Writev2.Checked = True
        Me.Writev2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Writev2.Location = New System.Drawing.Point(131, 288)
        Me.Writev2.Name = "Writev2"
        Me.Writev2.Size = New System.Drawing.Size(83, 17)
        Me.Writev2.TabIndex = 96
        Me.Writev2.Text = "Write ID3v2"
        Me.Writev2.UseVisualStyleBackColor = True
        '
        'Writev1
        '
        Me.Writev1.AutoSize = True
        Me.Writev1.Checked = True
        Me.Writev1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Writev1.Location = New System.Drawing.Point(18, 288)
        Me.Writev1.Name = "Writev1"
        Me.Writev1.Size = New System.Drawing.Size(83, 17)
        Me.Writev1.TabIndex = 95
        Me.Writev1.Text = "Write ID3v1"
        Me.Writev1.UseVisualStyleBackColor = True
        '
        'cmb_BatchGenreCustom
        '
        Me.cmb_BatchGenreCustom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BatchGenreCustom.ItemHeight = 13
        Me.cmb_BatchGenreCustom.Location = New System.Drawing.Point(328, 164)
        Me.cmb_BatchGenreCustom.Name = "cmb_BatchGenreCustom"
        Me.cmb_BatchGenreCustom.Size = New System.Drawing.Size(230, 21)
        Me.cmb_BatchGenreCustom.TabIndex = 94
        '
        'btn_RunBatch
        '
        Me.btn_RunBatch.Location = New System.Drawing.Point(578, 267)
        Me.btn_RunBatch.Name = "btn_RunBatch"
        Me.btn_RunBatch.Size = New System.Drawing.Size(128, 31)
        Me.btn_RunBatch.TabIndex = 93
        Me.btn_RunBatch.Text = "Run Batch Tagger"
        Me.btn_RunBatch.UseVisualStyleBackColor = True
        '
        'txt_BatchComment
        '
        Me.txt_BatchComment.Location = New System.Drawing.Point(328, 191)
        Me.txt_BatchComment.Multiline = True
        Me.txt_BatchComment.Name = "txt_BatchComment"
        Me.txt_BatchComment.Size = New System.Drawing.Size(230, 56)
        Me.txt_BatchComment.TabIndex = 92
        '
        'lbl_BatchYear
        '
        Me.lbl_BatchYear.AutoSize = True
        Me.lbl_BatchYear.Location = New System.Drawing.Point(575, 141)
        Me.lbl_BatchYear.MinimumSize = New System.Drawing.Size(170, 0)
        Me.lbl_BatchYear.Name = "lbl_BatchYear"
        Me.lbl_BatchYear.Size = New System.Drawing.Size(170, 13)
        Me.lbl_BatchYear.TabIndex = 91
        '
        'lbl_BatchComment
        '
        Me.lbl_BatchComment.AutoSize = True
        Me.lbl_BatchComment.Location = New System.Drawing.Point(575, 195)
        Me.lbl_BatchComment.MaximumSize = New System.Drawing.Size(170, 0)
        Me.lbl_BatchComment.MinimumSize = New System.Drawing.Size(170, 0)
        Me.lbl_BatchComment.Name = "lbl_BatchComment"
        Me.lbl_BatchComment.Size = New System.Drawing.Size(170, 13)
        Me.lbl_BatchComment.TabIndex = 90
        '
        'lbl_BatchGenre
        '
        Me.lbl_BatchGenre.AutoSize = True
        Me.lbl_BatchGenre.Location = New System.Drawing.Point(575, 168)
        Me.lbl_BatchGenre.MinimumSize = New System.Drawing.Size(170, 0)
        Me.lbl_BatchGenre.Name = "lbl_BatchGenre"
        Me.lbl_BatchGenre.Size = New System.Drawing.Size(170, 13)
        Me.lbl_BatchGenre.TabIndex = 89
        '
        'lbl_BatchAlbum
        '
        Me.lbl_BatchAlbum.AutoSize = True
        Me.lbl_BatchAlbum.Location = New System.Drawing.Point(575, 114)
        Me.lbl_BatchAlbum.MinimumSize = New System.Drawing.Size(170, 0)
        Me.lbl_BatchAlbum.Name = "lbl_BatchAlbum"
        Me.lbl_BatchAlbum.Size = New System.Drawing.Size(170, 13)
        Me.lbl_BatchAlbum.TabIndex = 88
        '
        'lbl_BatchArtist
        '
        Me.lbl_BatchArtist.AutoSize = True
        Me.lbl_BatchArtist.Location = New System.Drawing.Point(575, 87)
        Me.lbl_BatchArtist.MinimumSize = New System.Drawing.Size(170, 0)
        Me.lbl_BatchArtist.Name = "lbl_BatchArtist"
        Me.lbl_BatchArtist.Size = New System.Drawing.Size(170, 13)
        Me.lbl_BatchArtist.TabIndex = 87
        '
        'lbl_BatchTitle
        '
        Me.lbl_BatchTitle.AutoSize = True
        Me.lbl_BatchTitle.Location = New System.Drawing.Point(575, 60)
        Me.lbl_BatchTitle.MinimumSize = New System.Drawing.Size(170, 0)
        Me.lbl_BatchTitle.Name = "lbl_BatchTitle"
        Me.lbl_BatchTitle.Size = New System.Drawing.Size(170, 13)
        Me.lbl_BatchTitle.TabIndex = 86
        '
        'lbl_BatchTrack
        '
        Me.lbl_BatchTrack.AutoSize = True
        Me.lbl_BatchTrack.Location = New System.Drawing.Point(575, 33)
        Me.lbl_BatchTrack.MinimumSize = New System.Drawing.Size(170, 0)
        Me.lbl_BatchTrack.Name = "lbl_BatchTrack"
        Me.lbl_BatchTrack.Size = New System.Drawing.Size(170, 13)
        Me.lbl_BatchTrack.TabIndex = 85
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(575, 11)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(96, 13)
        Me.Label56.TabIndex = 84
        Me.Label56.Text = "Example Output"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(325, 6)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(48, 13)
        Me.Label55.TabIndex = 83
        Me.Label55.Text = "Custom"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(79, 6)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(63, 13)
        Me.Label54.TabIndex = 82
        Me.Label54.Text = "Automatic"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(15, 6)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(34, 13)
        Me.Label53.TabIndex = 81
        Me.Label53.Text = "Field"
        '
        'cmb_BatchComment
        '
        Me.cmb_BatchComment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BatchComment.FormattingEnabled = True
        Me.cmb_BatchComment.Items.AddRange(New Object() {"Leave Unchanged", "File Name", "First Folder", "Second Folder", "Third Folder", "Forth Folder", "Fifth Folder", "Custom"})
        Me.cmb_BatchComment.Location = New System.Drawing.Point(82, 191)
        Me.cmb_BatchComment.Name = "cmb_BatchComment"
        Me.cmb_BatchComment.Size = New System.Drawing.Size(230, 21)
        Me.cmb_BatchComment.TabIndex = 80
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(15, 195)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(54, 13)
        Me.Label52.TabIndex = 79
        Me.Label52.Text = "Comment:"
        '
        'cmb_BatchGenre
        '
        Me.cmb_BatchGenre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BatchGenre.FormattingEnabled = True
        Me.cmb_BatchGenre.Items.AddRange(New Object() {"Leave Unchanged", "File Name", "First Folder", "Second Folder", "Third Folder", "Forth Folder", "Fifth Folder", "Custom"})
        Me.cmb_BatchGenre.Location = New System.Drawing.Point(82, 164)
        Me.cmb_BatchGenre.Name = "cmb_BatchGenre"
        Me.cmb_BatchGenre.Size = New System.Drawing.Size(230, 21)
        Me.cmb_BatchGenre.TabIndex = 78
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(15, 168)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(39, 13)
        Me.Label51.TabIndex = 77
        Me.Label51.Text = "Genre:"
        '
        'cmb_BatchYear
        '
        Me.cmb_BatchYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BatchYear.FormattingEnabled = True
        Me.cmb_BatchYear.Items.AddRange(New Object() {"Leave Unchanged", "File Name", "First Folder", "Second Folder", "Third Folder", "Forth Folder", "Fifth Folder", "Custom"})
        Me.cmb_BatchYear.Location = New System.Drawing.Point(82, 137)
        Me.cmb_BatchYear.Name = "cmb_BatchYear"
        Me.cmb_BatchYear.Size = New System.Drawing.Size(230, 21)
        Me.cmb_BatchYear.TabIndex = 76
        '
        'cmb_BatchAlbum
        '
        Me.cmb_BatchAlbum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BatchAlbum.FormattingEnabled = True
        Me.cmb_BatchAlbum.Items.AddRange(New Object() {"Leave Unchanged", "File Name", "First Folder", "Second Folder", "Third Folder", "Forth Folder", "Fifth Folder", "Custom"})
        Me.cmb_BatchAlbum.Location = New System.Drawing.Point(82, 110)
        Me.cmb_BatchAlbum.Name = "cmb_BatchAlbum"
        Me.cmb_BatchAlbum.Size = New System.Drawing.Size(230, 21)
        Me.cmb_BatchAlbum.TabIndex = 75
        '
        'cmb_BatchArtist
        '
        Me.cmb_BatchArtist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BatchArtist.FormattingEnabled = True
        Me.cmb_BatchArtist.Items.AddRange(New Object() {"Leave Unchanged", "File Name", "First Folder", "Second Folder", "Third Folder", "Forth Folder", "Fifth Folder", "Custom"})
        Me.cmb_BatchArtist.Location = New System.Drawing.Point(82, 83)
        Me.cmb_BatchArtist.Name = "cmb_BatchArtist"
        Me.cmb_BatchArtist.Size = New System.Drawing.Size(230, 21)
        Me.cmb_BatchArtist.TabIndex = 74
        '
        'cmb_BatchTitle
        '
        Me.cmb_BatchTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BatchTitle.FormattingEnabled = True
        Me.cmb_BatchTitle.Items.AddRange(New Object() {"Leave Unchanged", "File Name", "First Folder", "Second Folder", "Third Folder", "Forth Folder", "Fifth Folder", "Custom"})
        Me.cmb_BatchTitle.Location = New System.Drawing.Point(82, 55)
        Me.cmb_BatchTitle.Name = "cmb_BatchTitle"
        Me.cmb_BatchTitle.Size = New System.Drawing.Size(230, 21)
        Me.cmb_BatchTitle.TabIndex = 73
        '
        'txt_BatchYear
        '
        Me.txt_BatchYear.Location = New System.Drawing.Point(328, 138)
        Me.txt_BatchYear.MaxLength = 4
        Me.txt_BatchYear.Name = "txt_BatchYear"
        Me.txt_BatchYear.Size = New System.Drawing.Size(230, 20)
        Me.txt_BatchYear.TabIndex = 72
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(15, 141)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(32, 13)
        Me.Label50.TabIndex = 71
        Me.Label50.Text = "Year:"
        '
        'txt_BatchAlbum
        '
        Me.txt_BatchAlbum.Location = New System.Drawing.Point(328, 111)
        Me.txt_BatchAlbum.Name = "txt_BatchAlbum"
        Me.txt_BatchAlbum.Size = New System.Drawing.Size(230, 20)
        Me.txt_BatchAlbum.TabIndex = 70
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(15, 114)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(39, 13)
        Me.Label49.TabIndex = 69
        Me.Label49.Text = "Album:"
        '
        'txt_BatchArtist
        '
        Me.txt_BatchArtist.Location = New System.Drawing.Point(328, 84)
        Me.txt_BatchArtist.Name = "txt_BatchArtist"
        Me.txt_BatchArtist.Size = New System.Drawing.Size(230, 20)
        Me.txt_BatchArtist.TabIndex = 68
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(15, 87)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(33, 13)
        Me.Label48.TabIndex = 67
        Me.Label48.Text = "Artist:"
        '
        'txt_BatchTitle
        '
        Me.txt_BatchTitle.Location = New System.Drawing.Point(328, 57)
        Me.txt_BatchTitle.Name = "txt_BatchTitle"
        Me.txt_BatchTitle.Size = New System.Drawing.Size(230, 20)
        Me.txt_BatchTitle.TabIndex = 66
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(15, 60)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(61, 13)
        Me.Label47.TabIndex = 65
        Me.Label47.Text = "Track Title:"
        '
        'txt_BatchTrack
        '
        Me.txt_BatchTrack.Location = New System.Drawing.Point(328, 30)
        Me.txt_BatchTrack.MaxLength = 4
        Me.txt_BatchTrack.Name = "txt_BatchTrack"
        Me.txt_BatchTrack.Size = New System.Drawing.Size(230, 20)
        Me.txt_BatchTrack.TabIndex = 64
        '
        'cmb_BatchTrack
        '
        Me.cmb_BatchTrack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BatchTrack.FormattingEnabled = True
        Me.cmb_BatchTrack.Items.AddRange(New Object() {"Leave Unchanged", "File Name", "First Folder", "Second Folder", "Third Folder", "Forth Folder", "Fifth Folder", "Custom"})
        Me.cmb_BatchTrack.Location = New System.Drawing.Point(82, 29)
        Me.cmb_BatchTrack.Name = "cmb_BatchTrack"
        Me.cmb_BatchTrack.Size = New System.Drawing.Size(230, 21)
        Me.cmb_BatchTrack.TabIndex = 63
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(15, 33)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(38, 13)
        Me.Label46.TabIndex = 62
        Me.Label46.Text = "Track:"
        '
        'VolumeBar
        '
        Me.VolumeBar.Location = New System.Drawing.Point(261, 3)
        Me.VolumeBar.Maximum = 100
        Me.VolumeBar.Name = "VolumeBar"
        Me.VolumeBar.Size = New System.Drawing.Size(100, 45)
        Me.VolumeBar.TabIndex = 7
        Me.VolumeBar.TickFrequency = 10
        Me.VolumeBar.Value = 50
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(2, 3)
        Me.ProgressBar.Maximum = 100
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(217, 45)
        Me.ProgressBar.SmallChange = 100
        Me.ProgressBar.TabIndex = 8
        Me.ProgressBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'PlayPanel
        '
        Me.PlayPanel.Controls.Add(Me.ProgressBar)
        Me.PlayPanel.Controls.Add(Me.VolumeBar)
        Me.PlayPanel.Controls.Add(Me.player_mute)
        Me.PlayPanel.Location = New System.Drawing.Point(159, 363)
        Me.PlayPanel.Name = "PlayPanel"
        Me.PlayPanel.Size = New System.Drawing.Size(357, 39)
        Me.PlayPanel.TabIndex = 9
        '
        'player_mute
        '
        Me.player_mute.Image = CType(resources.GetObject("player_mute.Image"), System.Drawing.Image)
        Me.player_mute.Location = New System.Drawing.Point(225, 3)
        Me.player_mute.Name = "player_mute"
        Me.player_mute.Size = New System.Drawing.Size(30, 30)
        Me.player_mute.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.player_mute.TabIndex = 6
        Me.player_mute.TabStop = False
        '
        'FileList
        '
        Me.FileList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FileName, Me.FilePath})
        Me.FileList.FullRowSelect = True
        Me.FileList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.FileList.Location = New System.Drawing.Point(5, 408)
        Me.FileList.MultiSelect = False
        Me.FileList.Name = "FileList"
        Me.FileList.Size = New System.Drawing.Size(685, 152)
        Me.FileList.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.FileList.TabIndex = 10
        Me.FileList.UseCompatibleStateImageBehavior = False
        Me.FileList.View = System.Windows.Forms.View.Details
        '
        'FileName
        '
        Me.FileName.Text = "File Name"
        Me.FileName.Width = 200
        '
        'FilePath
        '
        Me.FilePath.Text = "Path"
        Me.FilePath.Width = 460
        '
        'addfile
        '
        Me.addfile.Location = New System.Drawing.Point(698, 471)
        Me.addfile.Name = "addfile"
        Me.addfile.Size = New System.Drawing.Size(80, 29)
        Me.addfile.TabIndex = 11
        Me.addfile.Text = "Add File"
        Me.addfile.UseVisualStyleBackColor = True
        '
        'recurs
        '
        Me.recurs.AutoSize = True
        Me.recurs.Location = New System.Drawing.Point(701, 533)
        Me.recurs.Name = "recurs"
        Me.recurs.Size = New System.Drawing.Size(76, 30)
        Me.recurs.TabIndex = 13
        Me.recurs.Text = "Include " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Subfolders"
        Me.recurs.UseVisualStyleBackColor = True
        '
        'btn_Load
        '
        Me.btn_Load.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Load.Location = New System.Drawing.Point(698, 503)
        Me.btn_Load.Name = "btn_Load"
        Me.btn_Load.Size = New System.Drawing.Size(80, 29)
        Me.btn_Load.TabIndex = 12
        Me.btn_Load.Text = "Add Folder"
        '
        'remall
        '
        Me.remall.Location = New System.Drawing.Point(698, 439)
        Me.remall.Name = "remall"
        Me.remall.Size = New System.Drawing.Size(80, 29)
        Me.remall.TabIndex = 36
        Me.remall.Text = "Remove All"
        Me.remall.UseVisualStyleBackColor = True
        '
        'remo
        '
        Me.remo.Location = New System.Drawing.Point(698, 407)
        Me.remo.Name = "remo"
        Me.remo.Size = New System.Drawing.Size(80, 29)
        Me.remo.TabIndex = 37
        Me.remo.Text = "Remove"
        Me.remo.UseVisualStyleBackColor = True
        '
        'FolderBrowser
        '
        Me.FolderBrowser.ShowNewFolderButton = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "MP3 File|*.mp3"
        '
        'player_stop
        '
        Me.player_stop.Image = CType(resources.GetObject("player_stop.Image"), System.Drawing.Image)
        Me.player_stop.Location = New System.Drawing.Point(11, 366)
        Me.player_stop.Name = "player_stop"
        Me.player_stop.Size = New System.Drawing.Size(30, 30)
        Me.player_stop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.player_stop.TabIndex = 41
        Me.player_stop.TabStop = False
        '
        'player_prev
        '
        Me.player_prev.Image = CType(resources.GetObject("player_prev.Image"), System.Drawing.Image)
        Me.player_prev.Location = New System.Drawing.Point(47, 366)
        Me.player_prev.Name = "player_prev"
        Me.player_prev.Size = New System.Drawing.Size(30, 30)
        Me.player_prev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.player_prev.TabIndex = 42
        Me.player_prev.TabStop = False
        '
        'player_play
        '
        Me.player_play.BackColor = System.Drawing.SystemColors.Control
        Me.player_play.Image = CType(resources.GetObject("player_play.Image"), System.Drawing.Image)
        Me.player_play.Location = New System.Drawing.Point(83, 366)
        Me.player_play.Name = "player_play"
        Me.player_play.Size = New System.Drawing.Size(30, 30)
        Me.player_play.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.player_play.TabIndex = 43
        Me.player_play.TabStop = False
        '
        'player_next
        '
        Me.player_next.Image = CType(resources.GetObject("player_next.Image"), System.Drawing.Image)
        Me.player_next.Location = New System.Drawing.Point(119, 366)
        Me.player_next.Name = "player_next"
        Me.player_next.Size = New System.Drawing.Size(30, 30)
        Me.player_next.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.player_next.TabIndex = 44
        Me.player_next.TabStop = False
        '
        'TagPanel
        '
        Me.TagPanel.Controls.Add(Me.btn_reset)
        Me.TagPanel.Controls.Add(Me.btn_Write)
        Me.TagPanel.Controls.Add(Me.clear)
        Me.TagPanel.Location = New System.Drawing.Point(522, 362)
        Me.TagPanel.Name = "TagPanel"
        Me.TagPanel.Size = New System.Drawing.Size(256, 39)
        Me.TagPanel.TabIndex = 45
        '
        'btn_reset
        '
        Me.btn_reset.Location = New System.Drawing.Point(2, 5)
        Me.btn_reset.Name = "btn_reset"
        Me.btn_reset.Size = New System.Drawing.Size(80, 29)
        Me.btn_reset.TabIndex = 43
        Me.btn_reset.Text = "Reset Tags"
        Me.btn_reset.UseVisualStyleBackColor = True
        '
        'btn_Write
        '
        Me.btn_Write.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Write.Location = New System.Drawing.Point(174, 5)
        Me.btn_Write.Name = "btn_Write"
        Me.btn_Write.Size = New System.Drawing.Size(80, 29)
        Me.btn_Write.TabIndex = 42
        Me.btn_Write.Text = "Save Tags"
        '
        'clear
        '
        Me.clear.Location = New System.Drawing.Point(88, 5)
        Me.clear.Name = "clear"
        Me.clear.Size = New System.Drawing.Size(80, 29)
        Me.clear.TabIndex = 41
        Me.clear.Text = "Clear Tags"
        Me.clear.UseVisualStyleBackColor = True
        '
        'wmp
        '
        Me.wmp.Enabled = True
        Me.wmp.Location = New System.Drawing.Point(5, 391)
        Me.wmp.Name = "wmp"
        Me.wmp.OcxState = CType(resources.GetObject("wmp.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp.Size = New System.Drawing.Size(75, 20)
        Me.wmp.TabIndex = 46
        Me.wmp.Visible = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.TagPanel)
        Me.Controls.Add(Me.wmp)
        Me.Controls.Add(Me.player_play)
        Me.Controls.Add(Me.player_stop)
        Me.Controls.Add(Me.player_prev)
        Me.Controls.Add(Me.player_next)
        Me.Controls.Add(Me.remall)
        Me.Controls.Add(Me.remo)
        Me.Controls.Add(Me.addfile)
        Me.Controls.Add(Me.recurs)
        Me.Controls.Add(Me.btn_Load)
        Me.Controls.Add(Me.FileList)
        Me.Controls.Add(Me.PlayPanel)
        Me.Controls.Add(Me.MainTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "ID3 Lab"
        Me.MainTabControl.ResumeLayout(False)
        Me.TabTagEditor.ResumeLayout(False)
        Me.id3v1.ResumeLayout(False)
        Me.Panelv1.ResumeLayout(False)
        Me.Panelv1.PerformLayout()
        CType(Me.ar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ti1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.co1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ge1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ye1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.al1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tr1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.id3v2.ResumeLayout(False)
        Me.id3v2.PerformLayout()
        CType(Me.VersionsEqual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ID3v2TabControl.ResumeLayout(False)
        Me.TabPageMain.ResumeLayout(False)
        Me.TabPageMain.PerformLayout()
        CType(Me.ti2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.co2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ge2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ye2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.al2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tr2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageExtended.ResumeLayout(False)
        Me.ExtendedContextMenuStrip.ResumeLayout(False)
        Me.TabTrackDetails.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.grp_VBRInfo.ResumeLayout(False)
        Me.grp_VBRInfo.PerformLayout()
        Me.TabPictureEditor.ResumeLayout(False)
        Me.TabPictureEditor.PerformLayout()
        Me.PicturePanel.ResumeLayout(False)
        CType(Me.pbx_Picture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabFileRenamer.ResumeLayout(False)
        Me.TabFileRenamer.PerformLayout()
        Me.CustomPanel.ResumeLayout(False)
        Me.CustomPanel.PerformLayout()
        Me.TabExceptions.ResumeLayout(False)
        Me.TabWarnings.ResumeLayout(False)
        Me.TabBatch.ResumeLayout(False)
        Me.BatchPanel.ResumeLayout(False)
        Me.BatchPanel.PerformLayout()
        CType(Me.VolumeBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PlayPanel.ResumeLayout(False)
        Me.PlayPanel.PerformLayout()
        CType(Me.player_mute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.player_stop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.player_prev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.player_play, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.player_next, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TagPanel.ResumeLayout(False)
        CType(Me.wmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Data As System.Windows.Forms.ColumnHeader
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtendedContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Field As System.Windows.Forms.ColumnHeader
    Friend WithEvents FilePath As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ID3v2TabControl As System.Windows.Forms.TabControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents Panelv1 As System.Windows.Forms.Panel
    Friend WithEvents PicturePanel As System.Windows.Forms.Panel
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectPictureDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabExceptions As System.Windows.Forms.TabPage
    Friend WithEvents TabFileRenamer As System.Windows.Forms.TabPage
    Friend WithEvents TabPageExtended As System.Windows.Forms.TabPage
    Friend WithEvents TabPageMain As System.Windows.Forms.TabPage
    Friend WithEvents TabPictureEditor As System.Windows.Forms.TabPage
    Friend WithEvents TabTagEditor As System.Windows.Forms.TabPage
    Friend WithEvents TabTrackDetails As System.Windows.Forms.TabPage
    Friend WithEvents TabWarnings As System.Windows.Forms.TabPage
    Friend WithEvents VolumeBar As System.Windows.Forms.TrackBar
    Friend WithEvents addfile As System.Windows.Forms.Button
    Friend WithEvents al1 As System.Windows.Forms.PictureBox
    Friend WithEvents al2 As System.Windows.Forms.PictureBox
    Friend WithEvents ar1 As System.Windows.Forms.PictureBox
    Friend WithEvents ar2 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Load As System.Windows.Forms.Button
    Friend WithEvents co1 As System.Windows.Forms.PictureBox
    Friend WithEvents co2 As System.Windows.Forms.PictureBox
    Friend WithEvents ge1 As System.Windows.Forms.PictureBox
    Friend WithEvents ge2 As System.Windows.Forms.PictureBox
    Friend WithEvents grp_VBRInfo As System.Windows.Forms.GroupBox
    Friend WithEvents id3v1 As System.Windows.Forms.GroupBox
    Friend WithEvents id3v2 As System.Windows.Forms.GroupBox
    Friend WithEvents remall As System.Windows.Forms.Button
    Friend WithEvents remo As System.Windows.Forms.Button
    Friend WithEvents ti1 As System.Windows.Forms.PictureBox
    Friend WithEvents ti2 As System.Windows.Forms.PictureBox
    Friend WithEvents toone As System.Windows.Forms.Button
    Friend WithEvents totwo As System.Windows.Forms.Button
    Friend WithEvents tr1 As System.Windows.Forms.PictureBox
    Friend WithEvents tr2 As System.Windows.Forms.PictureBox
    Friend WithEvents ye1 As System.Windows.Forms.PictureBox
    Friend WithEvents ye2 As System.Windows.Forms.PictureBox
End Class
