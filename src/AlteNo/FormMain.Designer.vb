<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.ListView = New System.Windows.Forms.ListView
        Me.ContextMenuStripSub = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripFinanceInsert = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripFinanceDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLinkCompany = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripLink = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripLinkJava = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripLinkNews = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripLinkBoad = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripFinanceDownload = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.MenuFinance = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFinanceInsert = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuFinanceDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.LinkCompanyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LinkJavaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LinkNewsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LinkBoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuFinanceDownload = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuSettingSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuSettingBackup = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuSettingRecovery = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuHelpOnline = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuHelpVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStripSub.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView
        '
        Me.ListView.ContextMenuStrip = Me.ContextMenuStripSub
        Me.ListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView.FullRowSelect = True
        Me.ListView.HideSelection = False
        Me.ListView.Location = New System.Drawing.Point(0, 24)
        Me.ListView.MultiSelect = False
        Me.ListView.Name = "ListView"
        Me.ListView.Size = New System.Drawing.Size(511, 203)
        Me.ListView.TabIndex = 0
        Me.ListView.UseCompatibleStateImageBehavior = False
        Me.ListView.View = System.Windows.Forms.View.Details
        '
        'ContextMenuStripSub
        '
        Me.ContextMenuStripSub.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripFinanceInsert, Me.ToolStripFinanceDelete, Me.ToolStripMenuItem5, Me.ToolStripLinkCompany, Me.ToolStripLink, Me.ToolStripLinkJava, Me.ToolStripLinkNews, Me.ToolStripLinkBoad, Me.ToolStripMenuItem6, Me.ToolStripFinanceDownload})
        Me.ContextMenuStripSub.Name = "ContextMenuStrip"
        Me.ContextMenuStripSub.Size = New System.Drawing.Size(174, 192)
        '
        'ToolStripFinanceInsert
        '
        Me.ToolStripFinanceInsert.Name = "ToolStripFinanceInsert"
        Me.ToolStripFinanceInsert.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripFinanceInsert.Text = "銘柄追加..."
        '
        'ToolStripFinanceDelete
        '
        Me.ToolStripFinanceDelete.Name = "ToolStripFinanceDelete"
        Me.ToolStripFinanceDelete.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripFinanceDelete.Text = "銘柄削除"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(170, 6)
        '
        'ToolStripLinkCompany
        '
        Me.ToolStripLinkCompany.Name = "ToolStripLinkCompany"
        Me.ToolStripLinkCompany.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripLinkCompany.Text = "Link 企業情報"
        '
        'ToolStripLink
        '
        Me.ToolStripLink.Name = "ToolStripLink"
        Me.ToolStripLink.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripLink.Text = "Link チャート"
        '
        'ToolStripLinkJava
        '
        Me.ToolStripLinkJava.Name = "ToolStripLinkJava"
        Me.ToolStripLinkJava.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripLinkJava.Text = "Link 多機能チャート"
        '
        'ToolStripLinkNews
        '
        Me.ToolStripLinkNews.Name = "ToolStripLinkNews"
        Me.ToolStripLinkNews.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripLinkNews.Text = "Link ニュース"
        '
        'ToolStripLinkBoad
        '
        Me.ToolStripLinkBoad.Name = "ToolStripLinkBoad"
        Me.ToolStripLinkBoad.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripLinkBoad.Text = "Link 掲示板"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(170, 6)
        '
        'ToolStripFinanceDownload
        '
        Me.ToolStripFinanceDownload.Name = "ToolStripFinanceDownload"
        Me.ToolStripFinanceDownload.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripFinanceDownload.Text = "時系列ダウンロード..."
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFinance, Me.MenuSetting, Me.MenuHelp})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(511, 24)
        Me.MenuStrip.TabIndex = 1
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'MenuFinance
        '
        Me.MenuFinance.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFinanceInsert, Me.MenuFinanceDelete, Me.ToolStripMenuItem1, Me.LinkCompanyToolStripMenuItem, Me.LinkToolStripMenuItem, Me.LinkJavaToolStripMenuItem, Me.LinkNewsToolStripMenuItem, Me.LinkBoadToolStripMenuItem, Me.ToolStripMenuItem3, Me.MenuFinanceDownload})
        Me.MenuFinance.Name = "MenuFinance"
        Me.MenuFinance.Size = New System.Drawing.Size(41, 20)
        Me.MenuFinance.Text = "銘柄"
        '
        'MenuFinanceInsert
        '
        Me.MenuFinanceInsert.Name = "MenuFinanceInsert"
        Me.MenuFinanceInsert.Size = New System.Drawing.Size(173, 22)
        Me.MenuFinanceInsert.Text = "銘柄追加..."
        '
        'MenuFinanceDelete
        '
        Me.MenuFinanceDelete.Name = "MenuFinanceDelete"
        Me.MenuFinanceDelete.Size = New System.Drawing.Size(173, 22)
        Me.MenuFinanceDelete.Text = "銘柄削除"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(170, 6)
        '
        'LinkCompanyToolStripMenuItem
        '
        Me.LinkCompanyToolStripMenuItem.Name = "LinkCompanyToolStripMenuItem"
        Me.LinkCompanyToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.LinkCompanyToolStripMenuItem.Text = "Link 企業情報"
        '
        'LinkToolStripMenuItem
        '
        Me.LinkToolStripMenuItem.Name = "LinkToolStripMenuItem"
        Me.LinkToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.LinkToolStripMenuItem.Text = "Link チャート"
        '
        'LinkJavaToolStripMenuItem
        '
        Me.LinkJavaToolStripMenuItem.Name = "LinkJavaToolStripMenuItem"
        Me.LinkJavaToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.LinkJavaToolStripMenuItem.Text = "Link 多機能チャート"
        '
        'LinkNewsToolStripMenuItem
        '
        Me.LinkNewsToolStripMenuItem.Name = "LinkNewsToolStripMenuItem"
        Me.LinkNewsToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.LinkNewsToolStripMenuItem.Text = "Link ニュース"
        '
        'LinkBoadToolStripMenuItem
        '
        Me.LinkBoadToolStripMenuItem.Name = "LinkBoadToolStripMenuItem"
        Me.LinkBoadToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.LinkBoadToolStripMenuItem.Text = "Link 掲示板"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(170, 6)
        '
        'MenuFinanceDownload
        '
        Me.MenuFinanceDownload.Name = "MenuFinanceDownload"
        Me.MenuFinanceDownload.Size = New System.Drawing.Size(173, 22)
        Me.MenuFinanceDownload.Text = "時系列ダウンロード..."
        '
        'MenuSetting
        '
        Me.MenuSetting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSettingSetting, Me.ToolStripMenuItem2, Me.MenuSettingBackup, Me.MenuSettingRecovery})
        Me.MenuSetting.Name = "MenuSetting"
        Me.MenuSetting.Size = New System.Drawing.Size(41, 20)
        Me.MenuSetting.Text = "設定"
        '
        'MenuSettingSetting
        '
        Me.MenuSettingSetting.Name = "MenuSettingSetting"
        Me.MenuSettingSetting.Size = New System.Drawing.Size(132, 22)
        Me.MenuSettingSetting.Text = "設定..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(129, 6)
        '
        'MenuSettingBackup
        '
        Me.MenuSettingBackup.Name = "MenuSettingBackup"
        Me.MenuSettingBackup.Size = New System.Drawing.Size(132, 22)
        Me.MenuSettingBackup.Text = "バックアップ..."
        '
        'MenuSettingRecovery
        '
        Me.MenuSettingRecovery.Name = "MenuSettingRecovery"
        Me.MenuSettingRecovery.Size = New System.Drawing.Size(132, 22)
        Me.MenuSettingRecovery.Text = "復元..."
        '
        'MenuHelp
        '
        Me.MenuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuHelpOnline, Me.ToolStripMenuItem4, Me.MenuHelpVersion})
        Me.MenuHelp.Name = "MenuHelp"
        Me.MenuHelp.Size = New System.Drawing.Size(46, 20)
        Me.MenuHelp.Text = "ヘルプ"
        '
        'MenuHelpOnline
        '
        Me.MenuHelpOnline.Name = "MenuHelpOnline"
        Me.MenuHelpOnline.Size = New System.Drawing.Size(289, 22)
        Me.MenuHelpOnline.Text = "オンラインヘルプ"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(286, 6)
        '
        'MenuHelpVersion
        '
        Me.MenuHelpVersion.Name = "MenuHelpVersion"
        Me.MenuHelpVersion.Size = New System.Drawing.Size(289, 22)
        Me.MenuHelpVersion.Text = "AlteNo のバージョン情報"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar, Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 227)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(511, 22)
        Me.StatusStrip.TabIndex = 2
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'ToolStripProgressBar
        '
        Me.ToolStripProgressBar.Name = "ToolStripProgressBar"
        Me.ToolStripProgressBar.Size = New System.Drawing.Size(100, 16)
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(117, 17)
        Me.ToolStripStatusLabel.Text = "ToolStripStatusLabel1"
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 249)
        Me.Controls.Add(Me.ListView)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "FormMain"
        Me.Text = "AlteNo"
        Me.ContextMenuStripSub.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuFinance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFinanceInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFinanceDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFinanceDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSettingSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelpOnline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuHelpVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuSettingBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSettingRecovery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents LinkJavaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkNewsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkBoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkCompanyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripSub As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripFinanceInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripFinanceDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLinkCompany As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLinkJava As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLinkNews As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLinkBoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripFinanceDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripProgressBar As System.Windows.Forms.ToolStripProgressBar

End Class
