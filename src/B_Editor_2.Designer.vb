Partial Class B_Editor_2
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_text_korrektur As System.Windows.Forms.Button
    Friend WithEvents lbl_title As System.Windows.Forms.Label
    Friend WithEvents pan_left_middle As System.Windows.Forms.Panel
    Friend WithEvents mnu_optionen As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_opt_title As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_opt_list As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_doctor_choice As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnu_preview As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_vorschau As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_patient_choice As System.Windows.Forms.MenuItem
    Friend WithEvents DotNetMenuProvider1 As DotNetWidgets.DotNetMenuProvider
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_save As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_save_as As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_close As System.Windows.Forms.MenuItem
    Friend WithEvents pan_bottom As System.Windows.Forms.Panel
    Friend WithEvents cmd_next As System.Windows.Forms.Button
    Friend WithEvents btn_fullscreen As System.Windows.Forms.Button
    Friend WithEvents pan_right As System.Windows.Forms.Panel
    Friend WithEvents Pan_preview As pan_preview
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MyPanel1 As System.Windows.Forms.Panel
    Friend WithEvents cmd_zurück As System.Windows.Forms.Button
    Friend WithEvents cmd_close As System.Windows.Forms.Button
    Friend WithEvents pan_space As System.Windows.Forms.Panel
    Friend WithEvents mnu_korrektur As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents check_favoriten As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_msg As System.Windows.Forms.Label
    Friend WithEvents tv_fields As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btn_show_fields As System.Windows.Forms.Button
    Friend WithEvents pan_tv_ctrls As System.Windows.Forms.Panel
    Friend WithEvents tv_ctrls As System.Windows.Forms.TreeView
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
End Class
