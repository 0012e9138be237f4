Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_DeletePicture As System.Windows.Forms.Button
    Friend WithEvents btn_AddPictures As System.Windows.Forms.Button

    Friend WithEvents lst_Exceptions As System.Windows.Forms.ListBox
    Friend WithEvents lst_Warnings As System.Windows.Forms.ListBox
    Friend WithEvents player_stop As System.Windows.Forms.PictureBox
    Friend WithEvents player_prev As System.Windows.Forms.PictureBox
    Friend WithEvents player_play As System.Windows.Forms.PictureBox
    Friend WithEvents player_next As System.Windows.Forms.PictureBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents VersionsEqual As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cbx_Format As System.Windows.Forms.ComboBox
    Friend WithEvents CustomPanel As System.Windows.Forms.Panel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txt_format As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents btn_rename As System.Windows.Forms.Button
    Friend WithEvents TabBatch As System.Windows.Forms.TabPage
    Friend WithEvents txt_output As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TagPanel As System.Windows.Forms.Panel
    Friend WithEvents btn_reset As System.Windows.Forms.Button
    Friend WithEvents btn_Write As System.Windows.Forms.Button
    Friend WithEvents clear As System.Windows.Forms.Button
    Friend WithEvents BatchPanel As System.Windows.Forms.Panel
    Friend WithEvents BatchRename As System.Windows.Forms.CheckBox
    Friend WithEvents BatchProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents cmb_BatchRename As System.Windows.Forms.ComboBox
    Friend WithEvents copytov2 As System.Windows.Forms.CheckBox
    Friend WithEvents copytov1 As System.Windows.Forms.CheckBox
    Friend WithEvents Writev2 As System.Windows.Forms.CheckBox
    Friend WithEvents Writev1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_BatchGenreCustom As System.Windows.Forms.ComboBox
    Friend WithEvents btn_RunBatch As System.Windows.Forms.Button
    Friend WithEvents txt_BatchComment As System.Windows.Forms.TextBox
    Friend WithEvents lbl_BatchYear As System.Windows.Forms.Label
    Friend WithEvents lbl_BatchComment As System.Windows.Forms.Label
    Friend WithEvents lbl_BatchGenre As System.Windows.Forms.Label
    Friend WithEvents lbl_BatchAlbum As System.Windows.Forms.Label
    Friend WithEvents lbl_BatchArtist As System.Windows.Forms.Label
    Friend WithEvents lbl_BatchTitle As System.Windows.Forms.Label
    Friend WithEvents lbl_BatchTrack As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents cmb_BatchComment As System.Windows.Forms.ComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents cmb_BatchGenre As System.Windows.Forms.ComboBox

End Class
