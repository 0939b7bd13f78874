Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    Friend WithEvents menu_formular As System.Windows.Forms.MenuItem
    Friend WithEvents menu_bericht As System.Windows.Forms.MenuItem
    Friend WithEvents menu_hilfe As System.Windows.Forms.MenuItem
    Friend WithEvents cm_status As System.Windows.Forms.MenuItem
    Friend WithEvents cm_status_1 As System.Windows.Forms.MenuItem
    Friend WithEvents cm_status_2 As System.Windows.Forms.MenuItem
    Friend WithEvents cm_status_3 As System.Windows.Forms.MenuItem
    Friend WithEvents cm_status_4 As System.Windows.Forms.MenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents textbaustein_icon As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnu_lizenzierung As System.Windows.Forms.MenuItem
    Friend WithEvents cm_new_bericht As System.Windows.Forms.MenuItem
    Friend WithEvents cm_als_vorlage As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_db_sync As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_db_backup As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_db_restore As System.Windows.Forms.MenuItem
    Friend WithEvents tb1_btn_print As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents cm_add_favorite As System.Windows.Forms.MenuItem
    Friend WithEvents cm_del_favorite As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_network_db As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_db_info As System.Windows.Forms.MenuItem
#End Region

End Class
