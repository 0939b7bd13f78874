Imports System.Windows.Forms
Imports Microsoft.Win32
Imports ActiveReports
Imports ICSharpCode.SharpZipLib.Zip


Imports DotNetWidgets

Partial Public Class Designer
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    Friend WithEvents cmbFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFonts As System.Windows.Forms.ComboBox
    Friend WithEvents cmbClassName As System.Windows.Forms.ComboBox
    Friend WithEvents tlbLayout As System.Windows.Forms.ToolBar
    Friend WithEvents tbbAligntoGrid As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbLine1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAlignLefts As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAlignCenters As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAlignRights As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbLine2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAlignTops As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAlignMiddles As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAlignBottoms As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbLine3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbMakeSameWidth As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSizeToGrid As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbMakeSameHeight As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbMakeSameSize As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbLine4 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbLine5 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbLine6 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbLine7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbBringToFront As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSendToBack As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbMakeHorizSpaceEqual As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbIncreaseHorizSpace As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbDecreaseHorizSpace As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbRemoveHorizSpace As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbMakeVertSpaceEqual As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbIncreaseVertSpace As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbDecreaseVertSpace As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbRemoveVertSpace As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbCenterHoriz As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbCenterVert As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbARToolbox As System.Windows.Forms.ToolBar
    Private WithEvents tbbLine8 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbLine9 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbLine10 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbLine11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbPointer As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbLabel As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbTextBox As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbCheckBox As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbPicture As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbShape As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbLine As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSubreport As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbPageBreak As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbBarcode As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbRichTextBox As System.Windows.Forms.ToolBarButton
    Friend WithEvents DotNetMenuProvider1 As DotNetWidgets.DotNetMenuProvider
    Friend WithEvents _TIME_ As System.Windows.Forms.ToolBarButton
    Friend WithEvents _DATE_ As System.Windows.Forms.ToolBarButton
    Friend WithEvents DBField_menu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents SFD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tbbline12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_new_formular As System.Windows.Forms.MenuItem
#End Region

End Class
