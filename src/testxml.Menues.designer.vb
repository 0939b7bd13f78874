Partial Class testxml
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_status_bearbeitet As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_bearbeitet_knoten As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_Bearbeitet_Zweig As System.Windows.Forms.MenuItem
    Friend WithEvents cm_bearbeitet_knoten As System.Windows.Forms.MenuItem
    Friend WithEvents cm_bearbeitet_zweig As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_exp_bearbeitet As System.Windows.Forms.MenuItem
    Friend WithEvents panTree As System.Windows.Forms.Panel
    Friend WithEvents panSearch As System.Windows.Forms.Panel
    Friend WithEvents panEdit As System.Windows.Forms.Panel
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents btnSearch As DotNetWidgets.DotNetToolbarButtonItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents menSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_extras As System.Windows.Forms.MenuItem
    Friend WithEvents Panel_info As System.Windows.Forms.Panel
    Friend WithEvents lbl_structure_nodes As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_total_nodes As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl_content_nodes As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
