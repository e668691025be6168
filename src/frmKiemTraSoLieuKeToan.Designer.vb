Partial Class frmKiemTra
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents btnExit As GeneralObject.TVButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnKiemTraSoLieu As GeneralObject.TVButton
    Friend WithEvents gridKiemTraSoLieu As GeneralObject.TVDataGrid
    Friend WithEvents tblStyleKiemTraSoLieu As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents txtLoi As System.Windows.Forms.TextBox
    Friend WithEvents txtDeXuatChinhSua As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents prg As System.Windows.Forms.ProgressBar
    Friend WithEvents chkKiemTraSoLieuLienQuanDenTaiKhoan As System.Windows.Forms.CheckBox
    Friend WithEvents chkKiemTraSoLieuLienQuanDenTonKho As System.Windows.Forms.CheckBox
    Friend WithEvents chkKiemtraSolieuLienQuanDenDoiTuongCongNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkKiemTraSoLieuLienQuanDenSoDu As System.Windows.Forms.CheckBox
    Friend WithEvents cboThang As System.Windows.Forms.ComboBox
    Friend WithEvents cboThangKiemTraSoLieu As System.Windows.Forms.ComboBox
    Friend WithEvents chkKiemTraTinhHopLeCuasoLieu As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmKiemTra))
        Me.gridKiemTraSoLieu = New GeneralObject.TVDataGrid
        Me.tblStyleKiemTraSoLieu = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.btnKiemTraSoLieu = New GeneralObject.TVButton
        Me.btnExit = New GeneralObject.TVButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtLoi = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDeXuatChinhSua = New System.Windows.Forms.TextBox
        Me.prg = New System.Windows.Forms.ProgressBar
        Me.chkKiemTraSoLieuLienQuanDenTaiKhoan = New System.Windows.Forms.CheckBox
        Me.chkKiemTraSoLieuLienQuanDenTonKho = New System.Windows.Forms.CheckBox
        Me.chkKiemtraSolieuLienQuanDenDoiTuongCongNo = New System.Windows.Forms.CheckBox
        Me.chkKiemTraSoLieuLienQuanDenSoDu = New System.Windows.Forms.CheckBox
        Me.cboThang = New System.Windows.Forms.ComboBox
        Me.cboThangKiemTraSoLieu = New System.Windows.Forms.ComboBox
        Me.chkKiemTraTinhHopLeCuasoLieu = New System.Windows.Forms.CheckBox
        CType(Me.gridKiemTraSoLieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridKiemTraSoLieu
        '
        Me.gridKiemTraSoLieu.AlternatingBackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.gridKiemTraSoLieu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridKiemTraSoLieu.BackgroundColor = System.Drawing.Color.White
        Me.gridKiemTraSoLieu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gridKiemTraSoLieu.CaptionBackColor = System.Drawing.SystemColors.Desktop
        Me.gridKiemTraSoLieu.CaptionFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gridKiemTraSoLieu.CaptionVisible = False
        Me.gridKiemTraSoLieu.DataMember = ""
        Me.gridKiemTraSoLieu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridKiemTraSoLieu.Location = New System.Drawing.Point(0, 168)
        Me.gridKiemTraSoLieu.Name = "gridKiemTraSoLieu"
        Me.gridKiemTraSoLieu.ReadOnly = True
        Me.gridKiemTraSoLieu.RowHeadersVisible = False
        Me.gridKiemTraSoLieu.RowHeaderWidth = 40
        Me.gridKiemTraSoLieu.Size = New System.Drawing.Size(696, 264)
        Me.gridKiemTraSoLieu.TabIndex = 1
        Me.gridKiemTraSoLieu.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.tblStyleKiemTraSoLieu})
        Me.gridKiemTraSoLieu.TuDongChinhCot = False
        '
        'tblStyleKiemTraSoLieu
        '
        Me.tblStyleKiemTraSoLieu.AlternatingBackColor = System.Drawing.Color.FloralWhite
        Me.tblStyleKiemTraSoLieu.DataGrid = Me.gridKiemTraSoLieu
        Me.tblStyleKiemTraSoLieu.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3})
        Me.tblStyleKiemTraSoLieu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblStyleKiemTraSoLieu.MappingName = ""
        Me.tblStyleKiemTraSoLieu.ReadOnly = True
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Nghiệp vụ"
        Me.DataGridTextBoxColumn4.MappingName = "NghiepVu"
        Me.DataGridTextBoxColumn4.NullText = ""
        Me.DataGridTextBoxColumn4.Width = 120
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Lỗi"
        Me.DataGridTextBoxColumn2.MappingName = "Loi"
        Me.DataGridTextBoxColumn2.NullText = ""
        Me.DataGridTextBoxColumn2.Width = 300
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Đề xuất chỉnh sửa"
        Me.DataGridTextBoxColumn3.MappingName = "DeXuatChinhSua"
        Me.DataGridTextBoxColumn3.NullText = ""
        Me.DataGridTextBoxColumn3.Width = 500
        '
        'btnKiemTraSoLieu
        '
        Me.btnKiemTraSoLieu.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnKiemTraSoLieu.BackColor = System.Drawing.Color.FloralWhite
        Me.btnKiemTraSoLieu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKiemTraSoLieu.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnKiemTraSoLieu.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKiemTraSoLieu.Image = CType(resources.GetObject("btnKiemTraSoLieu.Image"), System.Drawing.Image)
        Me.btnKiemTraSoLieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKiemTraSoLieu.Location = New System.Drawing.Point(8, 0)
        Me.btnKiemTraSoLieu.Name = "btnKiemTraSoLieu"
        Me.btnKiemTraSoLieu.Size = New System.Drawing.Size(120, 32)
        Me.btnKiemTraSoLieu.TabIndex = 0
        Me.btnKiemTraSoLieu.Text = "&Kiểm tra số liệu"
        Me.btnKiemTraSoLieu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExit.BackColor = System.Drawing.Color.FloralWhite
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(128, 0)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(112, 32)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "T&hoát"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label3.Location = New System.Drawing.Point(360, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 32)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Lỗi:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLoi
        '
        Me.txtLoi.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtLoi.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLoi.Location = New System.Drawing.Point(392, 0)
        Me.txtLoi.Multiline = True
        Me.txtLoi.Name = "txtLoi"
        Me.txtLoi.Size = New System.Drawing.Size(296, 72)
        Me.txtLoi.TabIndex = 36
        Me.txtLoi.Text = ""
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label1.Location = New System.Drawing.Point(336, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 64)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Đề xuất chỉnh sửa:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDeXuatChinhSua
        '
        Me.txtDeXuatChinhSua.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtDeXuatChinhSua.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeXuatChinhSua.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDeXuatChinhSua.Location = New System.Drawing.Point(392, 80)
        Me.txtDeXuatChinhSua.Multiline = True
        Me.txtDeXuatChinhSua.Name = "txtDeXuatChinhSua"
        Me.txtDeXuatChinhSua.Size = New System.Drawing.Size(296, 80)
        Me.txtDeXuatChinhSua.TabIndex = 39
        Me.txtDeXuatChinhSua.Text = ""
        '
        'prg
        '
        Me.prg.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.prg.Location = New System.Drawing.Point(0, 437)
        Me.prg.Name = "prg"
        Me.prg.Size = New System.Drawing.Size(696, 16)
        Me.prg.TabIndex = 41
        '
        'chkKiemTraSoLieuLienQuanDenTaiKhoan
        '
        Me.chkKiemTraSoLieuLienQuanDenTaiKhoan.Checked = True
        Me.chkKiemTraSoLieuLienQuanDenTaiKhoan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKiemTraSoLieuLienQuanDenTaiKhoan.Location = New System.Drawing.Point(8, 40)
        Me.chkKiemTraSoLieuLienQuanDenTaiKhoan.Name = "chkKiemTraSoLieuLienQuanDenTaiKhoan"
        Me.chkKiemTraSoLieuLienQuanDenTaiKhoan.Size = New System.Drawing.Size(328, 24)
        Me.chkKiemTraSoLieuLienQuanDenTaiKhoan.TabIndex = 2
        Me.chkKiemTraSoLieuLienQuanDenTaiKhoan.Text = "Kiểm tra số liệu liên quan đến tài khoản"
        '
        'chkKiemTraSoLieuLienQuanDenTonKho
        '
        Me.chkKiemTraSoLieuLienQuanDenTonKho.Checked = True
        Me.chkKiemTraSoLieuLienQuanDenTonKho.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKiemTraSoLieuLienQuanDenTonKho.Location = New System.Drawing.Point(8, 64)
        Me.chkKiemTraSoLieuLienQuanDenTonKho.Name = "chkKiemTraSoLieuLienQuanDenTonKho"
        Me.chkKiemTraSoLieuLienQuanDenTonKho.Size = New System.Drawing.Size(328, 24)
        Me.chkKiemTraSoLieuLienQuanDenTonKho.TabIndex = 3
        Me.chkKiemTraSoLieuLienQuanDenTonKho.Text = "Kiểm tra số liệu liên quan đến vật tư hàng hóa"
        '
        'chkKiemtraSolieuLienQuanDenDoiTuongCongNo
        '
        Me.chkKiemtraSolieuLienQuanDenDoiTuongCongNo.Checked = True
        Me.chkKiemtraSolieuLienQuanDenDoiTuongCongNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKiemtraSolieuLienQuanDenDoiTuongCongNo.Location = New System.Drawing.Point(8, 88)
        Me.chkKiemtraSolieuLienQuanDenDoiTuongCongNo.Name = "chkKiemtraSolieuLienQuanDenDoiTuongCongNo"
        Me.chkKiemtraSolieuLienQuanDenDoiTuongCongNo.Size = New System.Drawing.Size(328, 24)
        Me.chkKiemtraSolieuLienQuanDenDoiTuongCongNo.TabIndex = 4
        Me.chkKiemtraSolieuLienQuanDenDoiTuongCongNo.Text = "Kiểm tra số liệu liên quan đến khách hàng, nhà cung cấp"
        '
        'chkKiemTraSoLieuLienQuanDenSoDu
        '
        Me.chkKiemTraSoLieuLienQuanDenSoDu.Checked = True
        Me.chkKiemTraSoLieuLienQuanDenSoDu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKiemTraSoLieuLienQuanDenSoDu.Location = New System.Drawing.Point(8, 136)
        Me.chkKiemTraSoLieuLienQuanDenSoDu.Name = "chkKiemTraSoLieuLienQuanDenSoDu"
        Me.chkKiemTraSoLieuLienQuanDenSoDu.Size = New System.Drawing.Size(336, 24)
        Me.chkKiemTraSoLieuLienQuanDenSoDu.TabIndex = 7
        Me.chkKiemTraSoLieuLienQuanDenSoDu.Text = "Kiểm tra số dư cuối kỳ (tài khoản 5 trở lên phải dư 0) của tháng"
        '
        'cboThang
        '
        Me.cboThang.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cboThang.Location = New System.Drawing.Point(336, 136)
        Me.cboThang.Name = "cboThang"
        Me.cboThang.Size = New System.Drawing.Size(56, 21)
        Me.cboThang.TabIndex = 8
        '
        'cboThangKiemTraSoLieu
        '
        Me.cboThangKiemTraSoLieu.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cboThangKiemTraSoLieu.Location = New System.Drawing.Point(336, 112)
        Me.cboThangKiemTraSoLieu.Name = "cboThangKiemTraSoLieu"
        Me.cboThangKiemTraSoLieu.Size = New System.Drawing.Size(56, 21)
        Me.cboThangKiemTraSoLieu.TabIndex = 6
        '
        'chkKiemTraTinhHopLeCuasoLieu
        '
        Me.chkKiemTraTinhHopLeCuasoLieu.Checked = True
        Me.chkKiemTraTinhHopLeCuasoLieu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKiemTraTinhHopLeCuasoLieu.Location = New System.Drawing.Point(8, 112)
        Me.chkKiemTraTinhHopLeCuasoLieu.Name = "chkKiemTraTinhHopLeCuasoLieu"
        Me.chkKiemTraTinhHopLeCuasoLieu.Size = New System.Drawing.Size(336, 24)
        Me.chkKiemTraTinhHopLeCuasoLieu.TabIndex = 5
        Me.chkKiemTraTinhHopLeCuasoLieu.Text = "Kiểm tra tính hợp lý số liệu phát sinh trong tháng"
        '
        'frmKiemTra
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(696, 453)
        Me.Controls.Add(Me.cboThangKiemTraSoLieu)
        Me.Controls.Add(Me.chkKiemTraTinhHopLeCuasoLieu)
        Me.Controls.Add(Me.cboThang)
        Me.Controls.Add(Me.chkKiemTraSoLieuLienQuanDenSoDu)
        Me.Controls.Add(Me.chkKiemtraSolieuLienQuanDenDoiTuongCongNo)
        Me.Controls.Add(Me.chkKiemTraSoLieuLienQuanDenTonKho)
        Me.Controls.Add(Me.chkKiemTraSoLieuLienQuanDenTaiKhoan)
        Me.Controls.Add(Me.prg)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDeXuatChinhSua)
        Me.Controls.Add(Me.btnKiemTraSoLieu)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtLoi)
        Me.Controls.Add(Me.gridKiemTraSoLieu)
        Me.Name = "frmKiemTra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kiểm tra số liệu kế toán"
        CType(Me.gridKiemTraSoLieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
