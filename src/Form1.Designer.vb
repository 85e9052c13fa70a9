<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.manager = New ComponentFactory.Krypton.Toolkit.KryptonManager(Me.components)
        Me.pn_base = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.tlp_layout = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pb_icon = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_version_caption = New System.Windows.Forms.Label()
        Me.lbl_version_remote = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_version_locale = New System.Windows.Forms.Label()
        Me.btn_setup = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.btn_update = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.btn_start = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lbl_share = New System.Windows.Forms.Label()
        Me.lbl_step = New System.Windows.Forms.Label()
        Me.pb_share = New System.Windows.Forms.ProgressBar()
        Me.pb_step = New System.Windows.Forms.ProgressBar()
        Me.btn_delete = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.bw_updateStatus = New System.ComponentModel.BackgroundWorker()
        Me.tmr_restart = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pn_base, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pn_base.SuspendLayout()
        Me.tlp_layout.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pb_icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'manager
        '
        Me.manager.GlobalPaletteMode = ComponentFactory.Krypton.Toolkit.PaletteModeManager.Office2010Black
        '
        'pn_base
        '
        Me.pn_base.Controls.Add(Me.tlp_layout)
        Me.pn_base.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pn_base.Location = New System.Drawing.Point(0, 0)
        Me.pn_base.Name = "pn_base"
        Me.pn_base.Padding = New System.Windows.Forms.Padding(20)
        Me.pn_base.Size = New System.Drawing.Size(737, 242)
        Me.pn_base.TabIndex = 0
        '
        'tlp_layout
        '
        Me.tlp_layout.BackColor = System.Drawing.Color.Transparent
        Me.tlp_layout.ColumnCount = 2
        Me.tlp_layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_layout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 217.0!))
        Me.tlp_layout.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.tlp_layout.Controls.Add(Me.btn_setup, 1, 0)
        Me.tlp_layout.Controls.Add(Me.btn_update, 1, 1)
        Me.tlp_layout.Controls.Add(Me.btn_start, 1, 3)
        Me.tlp_layout.Controls.Add(Me.lbl_share, 0, 4)
        Me.tlp_layout.Controls.Add(Me.lbl_step, 0, 6)
        Me.tlp_layout.Controls.Add(Me.pb_share, 0, 5)
        Me.tlp_layout.Controls.Add(Me.pb_step, 0, 7)
        Me.tlp_layout.Controls.Add(Me.btn_delete, 1, 2)
        Me.tlp_layout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_layout.Location = New System.Drawing.Point(20, 20)
        Me.tlp_layout.Name = "tlp_layout"
        Me.tlp_layout.RowCount = 8
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_layout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_layout.Size = New System.Drawing.Size(697, 202)
        Me.tlp_layout.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(71, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pb_icon, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_version_caption, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_version_remote, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_version_locale, 2, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.tlp_layout.SetRowSpan(Me.TableLayoutPanel1, 4)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(474, 70)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'pb_icon
        '
        Me.pb_icon.Image = My.Resources.Resources.Icon
        Me.pb_icon.Location = New System.Drawing.Point(3, 3)
        Me.pb_icon.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.pb_icon.Name = "pb_icon"
        Me.TableLayoutPanel1.SetRowSpan(Me.pb_icon, 3)
        Me.pb_icon.Size = New System.Drawing.Size(64, 64)
        Me.pb_icon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pb_icon.TabIndex = 0
        Me.pb_icon.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoEllipsis = True
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Location = New System.Drawing.Point(80, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(391, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Tachograp Master"
        '
        'lbl_version_caption
        '
        Me.lbl_version_caption.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_version_caption.AutoSize = True
        Me.lbl_version_caption.ForeColor = System.Drawing.Color.LightGray
        Me.lbl_version_caption.Location = New System.Drawing.Point(80, 53)
        Me.lbl_version_caption.Name = "lbl_version_caption"
        Me.lbl_version_caption.Size = New System.Drawing.Size(175, 13)
        Me.lbl_version_caption.TabIndex = 2
        Me.lbl_version_caption.Text = "Последняя (актуальная) версия:"
        '
        'lbl_version_remote
        '
        Me.lbl_version_remote.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_version_remote.AutoSize = True
        Me.lbl_version_remote.ForeColor = System.Drawing.Color.LightGray
        Me.lbl_version_remote.Location = New System.Drawing.Point(267, 53)
        Me.lbl_version_remote.Name = "lbl_version_remote"
        Me.lbl_version_remote.Size = New System.Drawing.Size(15, 13)
        Me.lbl_version_remote.TabIndex = 2
        Me.lbl_version_remote.Text = "--"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.LightGray
        Me.Label2.Location = New System.Drawing.Point(80, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(181, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Текущая (установленная) версия:"
        '
        'lbl_version_locale
        '
        Me.lbl_version_locale.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_version_locale.AutoSize = True
        Me.lbl_version_locale.ForeColor = System.Drawing.Color.LightGray
        Me.lbl_version_locale.Location = New System.Drawing.Point(267, 33)
        Me.lbl_version_locale.Name = "lbl_version_locale"
        Me.lbl_version_locale.Size = New System.Drawing.Size(15, 13)
        Me.lbl_version_locale.TabIndex = 2
        Me.lbl_version_locale.Text = "--"
        '
        'btn_setup
        '
        Me.btn_setup.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btn_setup.Enabled = False
        Me.btn_setup.Location = New System.Drawing.Point(554, 3)
        Me.btn_setup.Name = "btn_setup"
        Me.btn_setup.Size = New System.Drawing.Size(140, 25)
        Me.btn_setup.TabIndex = 2
        Me.btn_setup.Values.Image = My.Resources.Resources.install
        Me.btn_setup.Values.Text = "Установить"
        '
        'btn_update
        '
        Me.btn_update.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btn_update.Enabled = False
        Me.btn_update.Location = New System.Drawing.Point(554, 34)
        Me.btn_update.Name = "btn_update"
        Me.btn_update.Size = New System.Drawing.Size(140, 25)
        Me.btn_update.TabIndex = 2
        Me.btn_update.Values.Image = My.Resources.Resources.update
        Me.btn_update.Values.Text = "Обновить"
        '
        'btn_start
        '
        Me.btn_start.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btn_start.Enabled = False
        Me.btn_start.Location = New System.Drawing.Point(554, 96)
        Me.btn_start.Name = "btn_start"
        Me.btn_start.Size = New System.Drawing.Size(140, 25)
        Me.btn_start.TabIndex = 2
        Me.btn_start.Values.Image = My.Resources.Resources.start
        Me.btn_start.Values.Text = "Запустить"
        '
        'lbl_share
        '
        Me.lbl_share.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_share.AutoEllipsis = True
        Me.lbl_share.AutoSize = True
        Me.tlp_layout.SetColumnSpan(Me.lbl_share, 2)
        Me.lbl_share.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_share.Location = New System.Drawing.Point(3, 130)
        Me.lbl_share.Name = "lbl_share"
        Me.lbl_share.Size = New System.Drawing.Size(117, 13)
        Me.lbl_share.TabIndex = 3
        Me.lbl_share.Text = "Обновление данных"
        '
        'lbl_step
        '
        Me.lbl_step.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_step.AutoEllipsis = True
        Me.lbl_step.AutoSize = True
        Me.tlp_layout.SetColumnSpan(Me.lbl_step, 2)
        Me.lbl_step.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_step.Location = New System.Drawing.Point(3, 170)
        Me.lbl_step.Name = "lbl_step"
        Me.lbl_step.Size = New System.Drawing.Size(40, 13)
        Me.lbl_step.TabIndex = 3
        Me.lbl_step.Text = "Label2"
        '
        'pb_share
        '
        Me.pb_share.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlp_layout.SetColumnSpan(Me.pb_share, 2)
        Me.pb_share.Location = New System.Drawing.Point(3, 146)
        Me.pb_share.Name = "pb_share"
        Me.pb_share.Size = New System.Drawing.Size(691, 11)
        Me.pb_share.TabIndex = 4
        '
        'pb_step
        '
        Me.pb_step.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlp_layout.SetColumnSpan(Me.pb_step, 2)
        Me.pb_step.Location = New System.Drawing.Point(3, 186)
        Me.pb_step.Name = "pb_step"
        Me.pb_step.Size = New System.Drawing.Size(691, 11)
        Me.pb_step.TabIndex = 4
        '
        'btn_delete
        '
        Me.btn_delete.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btn_delete.Enabled = False
        Me.btn_delete.Location = New System.Drawing.Point(554, 65)
        Me.btn_delete.Name = "btn_delete"
        Me.btn_delete.Size = New System.Drawing.Size(140, 25)
        Me.btn_delete.TabIndex = 2
        Me.btn_delete.Values.Image = My.Resources.Resources.delete
        Me.btn_delete.Values.Text = "Удалить"
        '
        'bw_updateStatus
        '
        Me.bw_updateStatus.WorkerReportsProgress = True
        Me.bw_updateStatus.WorkerSupportsCancellation = True
        '
        'tmr_restart
        '
        Me.tmr_restart.Enabled = True
        Me.tmr_restart.Interval = 60000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(737, 242)
        Me.Controls.Add(Me.pn_base)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Установщик программы TachoMaster"
        CType(Me.pn_base, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pn_base.ResumeLayout(False)
        Me.tlp_layout.ResumeLayout(False)
        Me.tlp_layout.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.pb_icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents manager As ComponentFactory.Krypton.Toolkit.KryptonManager
    Friend WithEvents pn_base As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents tlp_layout As TableLayoutPanel
    Friend WithEvents pb_icon As PictureBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents lbl_version_caption As Label
    Friend WithEvents lbl_version_remote As Label
    Friend WithEvents btn_setup As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btn_update As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btn_start As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lbl_share As Label
    Friend WithEvents lbl_step As Label
    Friend WithEvents pb_share As ProgressBar
    Friend WithEvents pb_step As ProgressBar
    Friend WithEvents bw_updateStatus As System.ComponentModel.BackgroundWorker
    Friend WithEvents btn_delete As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents Label2 As Label
    Friend WithEvents lbl_version_locale As Label
    Friend WithEvents tmr_restart As Timer
End Class
