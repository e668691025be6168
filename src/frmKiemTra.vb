''' <summary>
''' Runs a set of consistency checks against the accounting database and lists each problem found,
''' with a suggested correction, in a grid. Clicking the check button clears the shared result table
''' dtKiemTra and then calls the check methods in a fixed order. The customer-info check always
''' runs; each other check runs only when its checkbox is ticked. Each check queries through
''' m_DataAccess and appends one row per offending record, using the reused field drKiemTra as its
''' working row. The table is then bound to the grid, and moving the grid selection copies that
''' row's problem and suggestion text into two text boxes. Load must run first, because it creates
''' m_DataAccess and adds the three columns every check writes to.
''' </summary>
Public Class frmKiemTra
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Custom Code "

    ''' <summary>
    ''' Created in Load and used by every check method, so the check button depends on Load having
    ''' run first.
    ''' </summary>
    Private m_DataAccess As DataAccess.DataOperation
    ''' <summary>
    ''' Holds the results of one run of checks. Its name "KiemTraDuLieu" is also the mapping name
    ''' given to the grid's table style, so the style applies to this table.
    ''' </summary>
    Private dtKiemTra As New DataTable("KiemTraDuLieu")
    ''' <summary>
    ''' A working row shared by all check methods. Each appended result is a new row from NewRow, so
    ''' reusing this field never overwrites a row that has already been added.
    ''' </summary>
    Private drKiemTra As DataRow
#End Region

    ''' <summary>
    ''' The three columns are added once here. Load runs once per form, and adding a column with an
    ''' existing name would throw, so this setup cannot move into the check button handler.
    ''' </summary>
    Private Sub frmKiemTra_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetSystemInfo()
        ' The data access object is built from the connection string cnStr after GetSystemInfo has
        ' been called. Every query below goes through it.
        m_DataAccess = New DataAccess.DataOperation(cnStr)
        dtKiemTra.Columns.Add("NghiepVu", System.Type.GetType("System.String"))
        dtKiemTra.Columns.Add("Loi", System.Type.GetType("System.String"))
        dtKiemTra.Columns.Add("DeXuatChinhSua", System.Type.GetType("System.String"))
        ' Both month combos default to the current month, converted to text (for example "7"). The
        ' balance check and the two reasonableness checks parse these with CInt and only run when
        ' the value is above 0.
        cboThang.Text = Now.Month
        cboThangKiemTraSoLieu.Text = Now.Month

    End Sub

    ''' <summary>
    ''' End stops the whole application at once, not just this form, so no Closing or Disposed
    ''' handlers of other forms get a chance to run.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        End
    End Sub

    Private Sub btnKiemTraSoLieu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKiemTraSoLieu.Click
        ' Rows from the previous click are cleared so the grid shows only this run. The call order
        ' below fixes the order in which result groups appear in the grid.
        dtKiemTra.Rows.Clear()
        KiemTraThietLapThongTinKhachhang()
        KiemTraDuLieuLienQuanDenTaikhoan()
        KiemTraDuLieuLienQuanDenVatTu()
        KiemTraDuLieuLienQuanDenDoiTuongCongno()
        KiemTraTinhHopLyCuaSoLieuCapNhat()
        KiemTraDuLieuLienQuanDenSoDuCuoiKy()
        KiemTraTinhHopLyCuaSoLieuCapNhatTheoQuyCach()

        ' Binding happens after all checks, so the grid shows the finished table. Setting
        ' MappingName to the table name ties tblStyleKiemTraSoLieu's column layout to dtKiemTra.
        gridKiemTraSoLieu.DataSource = dtKiemTra
        tblStyleKiemTraSoLieu.MappingName = dtKiemTra.TableName
    End Sub
    ''' <summary>
    ''' Reads the single settings record from Sys_ThongTinKhachHang and reports a missing company
    ''' code and number formats that use the wrong separator. Unlike the other checks, it has no
    ''' checkbox and runs on every click.
    ''' </summary>
    Private Sub KiemTraThietLapThongTinKhachhang()
        ' With Resume Next, a runtime error (for example a missing column or no row returned) does
        ' not stop the method; execution continues with the next statement.
        On Error Resume Next
        Dim drTTKH As DataRow
        Dim strNghiepVu As String = "Thông tin khách hàng"
        Dim strSQL As String = "Select * from Sys_ThongTinKhachHang"
        drTTKH = m_DataAccess.Row(strSQL)
        ' Reports the record when MaCty converts to an empty string.
        If Chuoi(drTTKH("MaCty")).Length = 0 Then
            drKiemTra = dtKiemTra.NewRow
            drKiemTra("NghiepVu") = strNghiepVu
            drKiemTra("Loi") = "Chưa khai báo mã công ty"
            drKiemTra("DeXuatChinhSua") = "Vào menu 1.Hệ thống->2.Quản trị dữ liệu ->1.Thông tin hệ thống -> Chọn tab Pháp nhân rồi  nhập Mã công ty"
            dtKiemTra.Rows.Add(drKiemTra)
        End If
        ' InStr returns 1 only when the format text starts with "#.###". For example "#.###,00" is
        ' flagged, while "#,###" (result 0) and "0#.###" (result 2) are not. The same test is
        ' repeated below for the unit price, quantity and foreign currency formats.
        If InStr(Chuoi(drTTKH("DinhDangNguyenTe")), "#.###", CompareMethod.Binary) = 1 Then
            drKiemTra = dtKiemTra.NewRow
            drKiemTra("NghiepVu") = strNghiepVu
            drKiemTra("Loi") = "Sai định dạng hạch toán"
            drKiemTra("DeXuatChinhSua") = "Vào menu 1.Hệ thống->2.Quản trị dữ liệu ->1.Thông tin hệ thống -> Chọn tab Hình thức kế toán -> Nhập định dạng hạch toán #,###"
            dtKiemTra.Rows.Add(drKiemTra)
        End If
        If InStr(Chuoi(drTTKH("DinhDangDonGia")), "#.###", CompareMethod.Binary) = 1 Then
            drKiemTra = dtKiemTra.NewRow
            drKiemTra("NghiepVu") = strNghiepVu
            drKiemTra("Loi") = "Sai định dạng đơn giá"
            drKiemTra("DeXuatChinhSua") = "Vào menu 1.Hệ thống->2.Quản trị dữ liệu ->1.Thông tin hệ thống -> Chọn tab Hình thức kế toán -> Nhập định dạng đơn giá #,###.##"
            dtKiemTra.Rows.Add(drKiemTra)
        End If
        If InStr(Chuoi(drTTKH("DinhDangSoLuong")), "#.###", CompareMethod.Binary) = 1 Then
            drKiemTra = dtKiemTra.NewRow
            drKiemTra("NghiepVu") = strNghiepVu
            drKiemTra("Loi") = "Sai định dạng số lượng"
            drKiemTra("DeXuatChinhSua") = "Vào menu 1.Hệ thống->2.Quản trị dữ liệu ->1.Thông tin hệ thống -> Chọn tab Hình thức kế toán -> Nhập định dạng số lượng #,###.##"
            dtKiemTra.Rows.Add(drKiemTra)
        End If
        If InStr(Chuoi(drTTKH("DinhDangNgoaiTe")), "#.###", CompareMethod.Binary) = 1 Then
            drKiemTra = dtKiemTra.NewRow
            drKiemTra("NghiepVu") = strNghiepVu
            drKiemTra("Loi") = "Sai định dạng ngoại tệ"
            drKiemTra("DeXuatChinhSua") = "Vào menu 1.Hệ thống->2.Quản trị dữ liệu ->1.Thông tin hệ thống -> Chọn tab Hình thức kế toán -> Nhập định dạng ngoại tệ #,###.##"
            dtKiemTra.Rows.Add(drKiemTra)
        End If
    End Sub
    ''' <summary>
    ''' Checks the account catalogue: receivable, payable and stock flags on accounts by number
    ''' prefix, the parent-account flag, and posted lines that use accounts missing from
    ''' DM_TaiKhoan. When the checkbox is unticked, nothing is added.
    ''' </summary>
    Private Sub KiemTraDuLieuLienQuanDenTaikhoan()
        On Error Resume Next
        If chkKiemTraSoLieuLienQuanDenTaiKhoan.Checked = True Then
            ' The progress bar is reset to 0, set to 10, then stepped by 1 after some of the
            ' queries. In this method it goes 10, 11, 12, 13 and then back to 0.
            prg.Value = 0
            prg.Value = 10
            Dim dtTmp As DataTable
            Dim drTmp As DataRow
            Dim strNghiepVu As String
            Dim strSQL As String
            strNghiepVu = "Tài khoản công nợ phải thu"
            ' Flags accounts whose number starts with 131 or 136 and whose TKCongNo is 0 or NULL.
            ' One result row is added per account returned.
            strSQL = "Select SoHieu from DM_TaiKhoan where (TKCongNo=0 or TKCongNo is null) and (left(Sohieu,3)='131' or left(SoHieu,3)='136')"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Tài khoản " & Chuoi(drTmp("SoHieu")) & " là tài khoản công nợ phải thu."
                drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 5.Hệ thống tài khoản ->1.Chi tiết tài khoản." & vbCr & _
                                              "Chọn loại hình tài khoản. Chọn tài khoản " & Chuoi(drTmp("Sohieu")) & " và check tùy chọn TKCN Pthu"
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1

            strNghiepVu = "Tài khoản công nợ phải trả"
            ' Same rule for prefixes 331 and 336 against the TKCongNo_PhaiTra flag.
            strSQL = "Select SoHieu from DM_TaiKhoan where (TKCongNo_PhaiTra=0 or TKCongNo_PhaiTra is null) and (left(Sohieu,3)='331' or left(SoHieu,3)='336')"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Tài khoản " & Chuoi(drTmp("SoHieu")) & " là tài khoản công nợ phải trả"
                drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 5.Hệ thống tài khoản ->1.Chi tiết tài khoản." & vbCr & _
                                              "Chọn 1.Tài sản lưu động. Chọn tài khoản " & Chuoi(drTmp("Sohieu")) & " và check tùy chọn TKCN PTra"
                dtKiemTra.Rows.Add(drKiemTra)
            Next

            strNghiepVu = "Tài khoản công nợ phải trả"
            ' Flags accounts where both the receivable flag TKCongNo and the payable flag
            ' TKCongNo_PhaiTra equal 1.
            strSQL = "Select SoHieu from DM_TaiKhoan where (TKCongNo_PhaiTra=1 and TKCongNo=1)"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Tài khoản " & Chuoi(drTmp("SoHieu")) & " không thể vừa là phải thu, vừa là phải trả"
                drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 5.Hệ thống tài khoản ->1.Chi tiết tài khoản." & vbCr & _
                                              "Chọn 1.Tài sản lưu động. Chọn tài khoản " & Chuoi(drTmp("Sohieu")) & " và check tùy chọn TKCN PTra hoặc TKCN"
                dtKiemTra.Rows.Add(drKiemTra)
            Next


            strNghiepVu = "Tài khoản kho"
            ' Flags accounts starting with 152, 155 or 156 whose TKKho is 0 or NULL.
            strSQL = "Select SoHieu from DM_TaiKhoan where (TKKho=0 or TKKho is null)  and (left(Sohieu,3)='152' or left(SoHieu,3)='155' or left(SoHieu,3)='156')"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Tài khoản " & Chuoi(drTmp("SoHieu")) & " là tài khoản kho"
                drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 5.Hệ thống tài khoản ->1.Chi tiết tài khoản." & vbCr & _
                                              "Chọn 1.Tài sản lưu động. Chọn tài khoản " & Chuoi(drTmp("Sohieu")) & " và check tùy chọn TKKho"
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1
            strNghiepVu = "Tài khoản con"
            ' Account A is flagged when another account's number starts with A's number, compared
            ' over A's length. For example, 131 is flagged when 1311 exists, because
            ' left('1311',3)='131', provided CoTKCon on 131 is 0 or NULL.
            strSQL = "Select SoHieu from DM_TaiKhoan A where (CoTKCon=0 or CoTKCon is null)  and SoHieu in (Select left(B.Sohieu,len(A.SoHieu)) from DM_TaiKhoan B where B.SoHieu<>A.Sohieu)"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Tài khoản " & Chuoi(drTmp("SoHieu")) & " có tài khoản con"
                drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 5.Hệ thống tài khoản ->1.Chi tiết tài khoản." & vbCr & _
                                              "Chọn 1.Tài sản lưu động. Chọn tài khoản " & Chuoi(drTmp("Sohieu")) & " và check tùy chọn Có TKCon"
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            strNghiepVu = "Tài khoản phát sinh không có trong danh mục"
            ' Debit-side and credit-side detail lines whose account is not in the catalogue are
            ' combined with UNION ALL. They are then joined to their voucher header on SoPhieu and
            ' Thang to get SoCT and NgayNhap. A line missing both accounts yields two rows.
            strSQL = "Select SoCT,NgayNhap,B.* from PS_ChungTu A inner join (Select SoPhieu,Thang,TkNoID as TKID from PS_Chitiet A where TkNoID not in (Select SoHieu from DM_TaiKhoan) " & _
                     " union all Select Sophieu,Thang,TkCoID as TKID from PS_Chitiet A where TkCoID not in (Select SoHieu from DM_TaiKhoan)) B " & _
                     " on A.SoPhieu=B.SoPhieu and A.Thang=B.Thang"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Chứng từ " & Chuoi(drTmp("SoCT")) & " ngày " & DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & ".Chưa khai báo tài khoản phát sinh"
                ' The working month suggested to the user is taken from the voucher's NgayNhap,
                ' not from the Thang column.
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn số phiếu " & Chuoi(drTmp("SoCT")) & " và kiểm tra tài khoản " & Chuoi(drTmp("TKID"))
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1
            prg.Value = 0

        End If
    End Sub

    ''' <summary>
    ''' Checks the item catalogue (unit, stock account, cost account, costing method, apostrophes in
    ''' codes) and item-related vouchers: unknown items, stock accounts without an item, units not
    ''' defined for the item, and sales or return vouchers without their linked stock voucher.
    ''' </summary>
    Private Sub KiemTraDuLieuLienQuanDenVatTu()
        On Error Resume Next
        If chkKiemTraSoLieuLienQuanDenTonKho.Checked = True Then
            prg.Value = 0
            prg.Value = 10

            Dim dtTmp As DataTable
            Dim drTmp As DataRow
            Dim strNghiepVu As String
            Dim strSQL As String

            strNghiepVu = "Đơn vị tính"
            ' Every item query here skips rows whose ID is the empty string.
            strSQL = "Select ID from DM_VatTu where ID<>'' and (DVT is null or DVT='')"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Mặt hàng " & Chuoi(drTmp("ID")) & " không có đơn vị tính."
                drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 1.Mặt hàng ->1.Chi tiết mặt hàng." & vbCr & _
                                              "Chọn đơn vị tính cho " & Chuoi(drTmp("ID"))
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1

            strNghiepVu = "Tài khoản tồn kho"
            strSQL = "Select ID from DM_VatTu where ID<>'' and (TKKho is null or TKKho='')"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Mặt hàng " & Chuoi(drTmp("ID")) & " không có tài khoản tồn kho"
                drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 1.Mặt hàng ->1.Chi tiết mặt hàng." & vbCr & _
                                              "Chọn tài khoản kho cho " & Chuoi(drTmp("ID"))
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            strNghiepVu = "Tài khoản giá vốn"
            strSQL = "Select ID from DM_VatTu where ID<>'' and  (TKGiaVon=0 or TKGiaVon is null)"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Mặt hàng " & Chuoi(drTmp("ID")) & " không có tài khỏan giá vốn"
                drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 1.Mặt hàng ->1.Chi tiết mặt hàng." & vbCr & _
                                              "Chọn tài khoản giá vốn cho " & Chuoi(drTmp("ID"))
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1
            strNghiepVu = "Phương pháp tính giá vốn"
            strSQL = "Select ID from DM_VatTu where ID<>'' and (PPTGV=0 or PPTGV is null)"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Mặt hàng " & Chuoi(drTmp("ID")) & " không có phương pháp tính giá vốn"
                drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 1.Mặt hàng ->1.Chi tiết mặt hàng." & vbCr & _
                                              "Chọn phương pháp tính giá vốn cho " & Chuoi(drTmp("ID"))
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            ' The apostrophe test is done in code rather than SQL, so every item row is read and
            ' each ID containing a ' produces one result row.
            strNghiepVu = "Quy tắc đặt mã hàng"
            strSQL = "Select ID from DM_VatTu"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                If InStr(Chuoi(drTmp("ID")), "'", CompareMethod.Binary) > 0 Then
                    drKiemTra = dtKiemTra.NewRow
                    drKiemTra("NghiepVu") = strNghiepVu
                    drKiemTra("Loi") = "Mã hàng " & Chuoi(drTmp("ID")) & " có dấu ' là không hợp lệ"
                    drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 1.Mặt hàng ->1.Chi tiết mặt hàng." & vbCr & _
                                                  "Chỉnh lại mã hàng cho " & Chuoi(drTmp("ID"))
                    dtKiemTra.Rows.Add(drKiemTra)
                End If
            Next
            strNghiepVu = "Chứng từ phát sinh mặt hàng không có trong danh mục"
            ' Detail lines whose VatTuID is set but not found among DM_VatTu IDs, joined to the
            ' voucher header on SoPhieu and Thang.
            strSQL = "Select SoCT,NgayNhap,B.* from PS_ChungTu A inner join " & _
                     "(Select SoPhieu,Thang,VatTuID from PS_Chitiet A where VatTuID is not null and VatTuID not in (Select ID from DM_VatTu)) B " & _
                     " on A.SoPhieu=B.SoPhieu and A.Thang=B.Thang"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Mặt hàng " & Chuoi(drTmp("VatTuID")) & " của chứng từ " & Chuoi(drTmp("SoCT")) & " ngày " & _
                DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & " không có trong danh mục"
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn số chứng từ " & Chuoi(drTmp("SoCT")) & " và kiểm tra mặt hàng " & Chuoi(drTmp("VatTuID"))
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1
            strNghiepVu = "Chứng từ phát sinh tài khoản tồn kho nhưng không có mặt hàng"
            ' Detail lines with an empty or NULL item where either the debit or the credit account
            ' is flagged TKKho=1 in the catalogue.
            strSQL = "Select SoCT,NgayNhap,B.* from PS_ChungTu A inner join " & _
                     "(Select SoPhieu,Thang,tknoid,tkcoid,vattuid from PS_Chitiet A where (VatTuID ='' or VatTuID is null) and (TkNoID in (Select SoHieu from DM_TaiKhoan where TKKho=1) or TKCoID in (Select SoHieu from DM_TaiKhoan where TKKho=1))) B " & _
                     "on A.SoPhieu=B.SoPhieu and A.Thang=B.Thang"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Chứng từ " & Chuoi(drTmp("SoCT")) & " ngày " & _
                DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & ".Có tài khỏan kho nhưng không có mặt hàng"
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn số chứng từ " & Chuoi(drTmp("SoCT")) & " kiểm tra mặt hàng"
                dtKiemTra.Rows.Add(drKiemTra)
            Next

            prg.Value = prg.Value + 1
            strNghiepVu = "Chứng từ vật tư không có đơn vị tính"
            ' A line with an item is reported when its DVT matches neither the item's main unit in
            ' DM_VatTu nor any extra unit listed for that item in DM_VatTu_DVT. SQL NOT IN gives
            ' no match when the line's DVT is NULL, so such lines are not reported.
            strSQL = "Select A.* from (Select A.SoPhieu,A.SoCT,A.NgayNhap,A.VAT_Seri,A.VAT_So,B.VatTuID,B.DVT from PS_ChungTu A inner join PS_ChiTiet B on A.SoPhieu=B.Sophieu and A.Thang=B.Thang" & _
                     " where (B.VatTuID is not null and B.VatTuID<>'')) A where DVT not in (Select DVT from DM_VatTu where ID=A.VatTuID union all " & _
                     " Select DVT from DM_VatTu_DVT where VatTuID=A.VatTuID)"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Chứng từ " & Chuoi(drTmp("SoCT")) & " ngày " & _
                    DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & "; mặt hàng " & Chuoi(drTmp("VatTuID")) & " sai đơn vị tính"
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn số chứng từ " & Chuoi(drTmp("SoCT")) & ". Chọn mặt hàng " & Chuoi(drTmp("VatTuID")) & " để chỉnh lại đơn vị tính"
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1
            strNghiepVu = "Hóa đơn không đính kèm phiếu xuất kho bán hàng"
            ' An HDBH voucher is reported when no PXKO voucher in the same Thang names its SoPhieu
            ' in SoPhieulienket. PXKO vouchers with an empty link are excluded from the lookup.
            strSQL = "Select * from PS_Chungtu A where A.Chungtuid='HDBH'  and Sophieu not in " & _
                    "(Select Sophieulienket from PS_Chungtu B  where B.Thang=A.Thang and B.ChungTuID='PXKO' and B.Sophieulienket<>'')"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Chứng từ " & Chuoi(drTmp("SoCT")) & " ngày " & _
                DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & "; không có phiếu xuất kho bán hàng đính kèm"
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn số chứng từ " & Chuoi(drTmp("SoCT")) & ". Sửa lại chứng từ và chọn lập phiếu xuất kho đính kèm"
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1
            strNghiepVu = "Phiếu nhập trả hàng không đính kèm phiếu nhập kho hàng trả về"
            ' Same rule for returns: each NHTL voucher must be named in SoPhieuLienKet by a PNKO
            ' voucher of the same month.
            strSQL = "Select * from PS_Chungtu A where A.Chungtuid='NHTL'  and Sophieu not in " & _
                    "(Select Sophieulienket from PS_Chungtu B  where B.Thang=A.Thang and B.ChungTuID='PNKO' and B.Sophieulienket<>'')"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Chứng từ " & Chuoi(drTmp("SoCT")) & " ngày " & _
                DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & "; không có phiếu xuất kho bán hàng đính kèm"
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn số chứng từ " & Chuoi(drTmp("SoCT")) & ". Sửa lại chứng từ và chọn lập phiếu xuất kho đính kèm"
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1
            prg.Value = 0

        End If
    End Sub

    ''' <summary>
    ''' Checks the receivable and payable party catalogue: duplicate tax codes and apostrophes in
    ''' codes. It also checks posted lines that name an unknown party, or that use a receivable or
    ''' payable account without naming a party.
    ''' </summary>
    Private Sub KiemTraDuLieuLienQuanDenDoiTuongCongno()
        On Error Resume Next
        If chkKiemtraSolieuLienQuanDenDoiTuongCongNo.Checked = True Then
            prg.Value = 0
            prg.Value = 10

            Dim dtTmp As DataTable
            Dim drTmp As DataRow
            Dim strNghiepVu As String
            Dim strSQL As String

            strNghiepVu = "Kiểm tra mã số thuế bị trùng"
            ' For each party with a non-empty tax code, the correlated subquery picks one other
            ' party with the same MaSoThue. Pairs are therefore reported from both sides: if X and
            ' Y share a code, there is one row for X naming Y and one for Y naming X.
            strSQL = "Select * from (Select ID,(Select Top 1 ID from DM_DoiTuongCongno where ID<> A.ID and MaSoThue=A.MaSoThue) as IDTrung from DM_DoiTuongCongNo A where ID<>'' and MaSoThue<>'' and MaSoThue is not null) A where IDTrung is not null"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Đối tượng " & Chuoi(drTmp("ID")) & " trùng mã số thuế với " & Chuoi(drTmp("IDTrung"))
                drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 2.Công nợ ->1.Khách hàng (hoặc Nhà cung cấp)." & vbCr & _
                                              "Kiểm tra mã số thuế cho đối tượng " & Chuoi(drTmp("ID")) & " và " & Chuoi(drTmp("IDTrung"))
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1
            strNghiepVu = "Quy tắc đặt mã đối tương"
            strSQL = "Select ID from DM_DoiTuongCongNo"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                ' Same client-side apostrophe scan as for item codes, over every party ID.
                If InStr(Chuoi(drTmp("ID")), "'", CompareMethod.Binary) > 0 Then
                    drKiemTra = dtKiemTra.NewRow
                    drKiemTra("NghiepVu") = strNghiepVu
                    drKiemTra("Loi") = "Mã đối tượng " & Chuoi(drTmp("ID")) & " có dấu ' là không hợp lệ"
                    drKiemTra("DeXuatChinhSua") = "Vào menu 2.Danh mục chung -> 2.Công nợ ->1.Khách hàng (2.Nhà cung cấp)." & vbCr & _
                                                  "Chỉnh lại mã cho " & Chuoi(drTmp("ID"))
                    dtKiemTra.Rows.Add(drKiemTra)
                End If
            Next
            strNghiepVu = "Kiểm tra chứng từ phát sinh đối tượng công nợ không có trong danh mục"
            ' DISTINCT collapses repeated lines of one voucher that name the same unknown party,
            ' so each voucher and party pair is listed once.
            strSQL = "Select distinct SoCT,NgayNhap,B.* from PS_ChungTu A inner join " & _
                     "(Select SoPhieu,Thang,DoiTuongCongNoID_Chitiet from PS_Chitiet A where DoiTuongCongNoID_Chitiet is not null and DoiTuongCongNoID_Chitiet not in (Select ID from DM_DoiTuongCongNo)) B " & _
                     " on A.SoPhieu=B.SoPhieu and A.Thang=B.Thang"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Đối tượng " & Chuoi(drTmp("DoiTuongCongNoID_ChiTiet")) & " của chứng từ " & Chuoi(drTmp("SoCT")) & " ngày " & DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & " không có trong danh mục"
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn số chứng từ " & Chuoi(drTmp("SoCT")) & " và kiểm tra đối tựợng " & Chuoi(drTmp("DoiTuongCongnoID_ChiTiet"))
                dtKiemTra.Rows.Add(drKiemTra)
            Next

            prg.Value = prg.Value + 1
            strNghiepVu = "Chứng từ phát sinh tài khoản công nợ nhưng không có đối tượng"
            strSQL = "Select distinct SoCT,NgayNhap,B.* from PS_ChungTu A inner join " & _
                     "(Select SoPhieu,Thang,DoiTuongCongNoID_Chitiet from PS_Chitiet A where (DoiTuongCongNoID_ChiTiet='' or DoiTuongCongNoID_Chitiet is null) and (TKNoID in (Select SoHieu from DM_TaiKhoan where TkCongNo=1 or TKCongNo_PhaiTra=1)  or TKCoID in (Select SoHieu from DM_TaiKhoan where TkCongNo=1 or TKCongNo_PhaiTra=1))) B " & _
                     " on A.SoPhieu=B.SoPhieu and A.Thang=B.Thang"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Chứng từ " & Chuoi(drTmp("SoCT")) & " ngày " & DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & " có tài khoản công nợ nhưng không chọn đối tượng"
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn số chứng từ " & Chuoi(drTmp("SoCT"))
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1
            prg.Value = 0

        End If
    End Sub

    ''' <summary>
    ''' Reports accounts whose cumulative balance up to the month in cboThang is not zero, limited
    ''' to accounts whose first character is above 4.
    ''' </summary>
    Private Sub KiemTraDuLieuLienQuanDenSoDuCuoiKy()
        On Error Resume Next
        If chkKiemTraSoLieuLienQuanDenSoDu.Checked = True And CInt(cboThang.Text) > 0 Then
            Dim drTmp As DataRow
            Dim dtTmp As DataTable
            Dim intThang As Integer = CInt(cboThang.Text)
            prg.Value = 0
            prg.Value = 10
            Dim strNghiepVu As String = "Kiểm tra số dư cuối kỳ"
            Dim strSQL As String

            ' Per account, the balance sums debit amounts as positive and credit amounts as
            ' negative over Thang<=intThang. For example, account 511 with 100 debited and 300
            ' credited gives SoDu -200. That account passes the filter because '5'>4.
            strSQL = "Select * from (Select sum(PS) as SoDu,TKID from (Select PhatSinh as PS,TKNoID as TKID from PS_Chitiet where Thang<=" & intThang & _
                     " union all Select -PhatSinh as PS,TKCoID as TKID from PS_ChiTiet where Thang<=" & intThang & ") A  group by TKID) A where SoDu<>0 and left(TKID,1)>4"
            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                ' Only the magnitude is shown. CLng rounds to a whole number, so the -200 of the
                ' example appears as 200 with no sign.
                drKiemTra("Loi") = "Số dư cuối kỳ tài khoản " & Chuoi(drTmp("TKID")) & " là " & Math.Abs(CLng(drTmp("SoDu")))
                drKiemTra("DeXuatChinhSua") = "Kiểm tra bút toán kết chuyển số liệu tại chức năng Tổng hợp -> Kết chuyển số liệu cuối kỳ"
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1
            prg.Value = 0

        End If
    End Sub

    ''' <summary>
    ''' Checks, for the month in cboThangKiemTraSoLieu only, that stock issue lines match their
    ''' linked sales invoice by item and that cost-of-goods lines have a cost record for the same
    ''' item and warehouse.
    ''' </summary>
    Private Sub KiemTraTinhHopLyCuaSoLieuCapNhat()
        On Error Resume Next
        ' This method and KiemTraTinhHopLyCuaSoLieuCapNhatTheoQuyCach share this checkbox and month
        ' combo.
        If chkKiemTraTinhHopLeCuasoLieu.Checked = True And CInt(cboThangKiemTraSoLieu.Text) > 0 Then
            Dim drTmp As DataRow
            Dim dtTmp As DataTable
            Dim intThang As Integer = CInt(cboThangKiemTraSoLieu.Text)

            prg.Value = 0
            prg.Value = 10

            Dim strNghiepVu As String = "Nội dung phiếu xuất kho không phù hợp hóa đơn bán hàng"
            Dim strSQL As String

            ' X is the set of PXKO detail lines in the month that carry an item and a non-empty
            ' SoPhieuLienKet. A line is kept when its item does not appear on the HDBH invoice
            ' whose SoPhieu equals that link in the same month. For example, a PXKO issuing item M
            ' against invoice H is reported if H has no line for M.
            strSQL = "select * from (select B.SoPhieuLienKet,B.SoCT,B.NgayNhap, A.* from PS_ChiTiet A inner join PS_ChungTu B " & _
                     " on A.SoPHieu=B.SoPhieu and A.Thang=B.Thang " & _
                     " where A.Thang=" & intThang & " and A.vattuid is not null and Chungtuid='PXKO' and SoPhieuLienKet<>'') X " & _
                     " where VatTuID not in  (Select VatTuID from  (select A.* from PS_ChiTiet A inner join PS_ChungTu B " & _
                     " on A.SoPHieu=B.SoPhieu and A.Thang=B.Thang " & _
                     " where A.Thang=" & intThang & " and A.vattuid is not null and Chungtuid='HDBH') Y " & _
                     " where Y.Thang = X.Thang And Y.VatTuID = X.VatTuID  and Y.sophieu=X.SophieuLienKet)  order by Thang,STT,NgayNhap"

            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Phiếu xuất " & Chuoi(drTmp("SoCT")) & " ngày " & _
                    DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & _
                    "; mặt hàng " & Chuoi(drTmp("VatTuID")) & "; tại kho " & Chuoi(drTmp("KhoHangID")) & " không phù hợp với hóa đơn " & _
                    Chuoi(drTmp("SoPhieuLienKet"))
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn phiếu xuất " & Chuoi(drTmp("SoCT")) & " và sửa lại nội dung phù hợp"
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1

            strNghiepVu = "Phiếu xuất kho hay hóa đơn bán không có giá vốn phù hợp"
            ' The test covers lines whose debit account starts with 6 or whose credit account
            ' starts with 5 and that carry an item. A line is reported when TK_GiaVonTheoKho has
            ' no row for the same month, item and KhoHangID.
            strSQL = "select A.*,B.SoCT,B.NgayNhap from  PS_ChiTiet A inner join PS_ChungTu B " & _
                        " on A.SoPhieu=B.SoPhieu and A.Thang=B.Thang " & _
                        " where A.Thang=" & intThang & " and (left(TKNoID,1)='6' or left(TKCoID,1)='5') and VatTuID is not null and VatTuID not in  " & _
                        " (Select VatTuID from TK_GiaVonTheoKho Y  where Y.Thang=" & intThang & _
                        " and Y.Thang = A.Thang And Y.VatTuID = A.VatTuID  and Y.KhoHangID=A.KhoHangID)  order by A.Thang,STT,NgayNhap"

            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Phiếu xuất " & Chuoi(drTmp("SoCT")) & " ngày " & _
                    DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & _
                    "; mặt hàng " & Chuoi(drTmp("VatTuID") & "; tại kho " & Chuoi(drTmp("KhoHangID")) & " không có giá vốn phù hợp")
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn chứng từ " & Chuoi(drTmp("SoCT")) & " và sửa lại nội dung phù hợp"
                dtKiemTra.Rows.Add(drKiemTra)
            Next

            prg.Value = prg.Value + 1
            prg.Value = 0

        End If
    End Sub

    ''' <summary>
    ''' Repeats the two checks of KiemTraTinhHopLyCuaSoLieuCapNhat with a stricter match that also
    ''' compares MaGiaCongID, Dai, Rong and Cao. It uses the same category texts, so when both run,
    ''' a line missing its item entirely appears twice, once from each method.
    ''' </summary>
    Private Sub KiemTraTinhHopLyCuaSoLieuCapNhatTheoQuyCach()
        On Error Resume Next
        If chkKiemTraTinhHopLeCuasoLieu.Checked = True And CInt(cboThangKiemTraSoLieu.Text) > 0 Then
            Dim drTmp As DataRow
            Dim dtTmp As DataTable
            Dim intThang As Integer = CInt(cboThangKiemTraSoLieu.Text)

            prg.Value = 0
            prg.Value = 10

            Dim strNghiepVu As String = "Nội dung phiếu xuất kho không phù hợp hóa đơn bán hàng"
            Dim strSQL As String

            ' A PXKO line counts as matched only if an invoice line with the linked SoPhieu has
            ' the same item, MaGiaCongID and all three dimensions. SQL equality is never true on
            ' NULL, so a line with a NULL in any of these columns finds no match and is reported.
            strSQL = "select * from (select B.SoPhieuLienKet,B.SoCT,B.NgayNhap, A.* from PS_ChiTiet A inner join PS_ChungTu B " & _
                     " on A.SoPHieu=B.SoPhieu and A.Thang=B.Thang " & _
                     " where A.Thang=" & intThang & " and A.vattuid is not null and Chungtuid='PXKO' and SoPhieuLienKet<>'') X " & _
                     " where VatTuID not in  (Select VatTuID from  (select A.* from PS_ChiTiet A inner join PS_ChungTu B " & _
                     " on A.SoPHieu=B.SoPhieu and A.Thang=B.Thang " & _
                     " where A.Thang=" & intThang & " and A.vattuid is not null and Chungtuid='HDBH') Y " & _
                     " where Y.Thang = X.Thang And Y.VatTuID = X.VatTuID  and Y.sophieu=X.SophieuLienKet" & _
                     "  and Y.MaGiaCongID=X.MaGiaCongID" & _
                     "  and Y.Dai=X.Dai and Y.Rong=X.Rong and Y.Cao=X.Cao" & _
                     ")  order by Thang,STT,NgayNhap"

            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Phiếu xuất " & Chuoi(drTmp("SoCT")) & " ngày " & _
                    DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & _
                    "; mặt hàng " & Chuoi(drTmp("VatTuID")) & _
                    ";mã gia công " & Chuoi(drTmp("MaGiaCongID")) & _
                    "; dài " & Chuoi(drTmp("Dai")) & " rộng " & _
                    Chuoi(drTmp("Rong")) & " cao " & Chuoi(drTmp("Cao")) & _
                    " không phù hợp với hóa đơn " & _
                    Chuoi(drTmp("SoPhieuLienKet"))
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn phiếu xuất " & Chuoi(drTmp("SoCT")) & " và sửa lại nội dung phù hợp"
                dtKiemTra.Rows.Add(drKiemTra)
            Next
            prg.Value = prg.Value + 1

            strNghiepVu = "Phiếu xuất kho hay hóa đơn bán không có giá vốn phù hợp"
            ' Here the cost lookup matches on item, MaGiaCongID and dimensions instead of on
            ' KhoHangID as in the other method. The same NULL rule applies to each compared
            ' column.
            strSQL = "select A.*,B.SoCT,B.NgayNhap from  PS_ChiTiet A inner join PS_ChungTu B " & _
                        " on A.SoPhieu=B.SoPhieu and A.Thang=B.Thang " & _
                        " where A.Thang=" & intThang & " and (left(TKNoID,1)='6' or left(TKCoID,1)='5') and VatTuID is not null and VatTuID not in  " & _
                        " (Select VatTuID from TK_GiaVonTheoKho Y  where Y.Thang=" & intThang & _
                        " and (Y.Thang = A.Thang And Y.VatTuID = A.VatTuID) " & _
                        " and Y.MaGiaCongID=A.MaGiaCongID " & _
                        " and Y.Dai=A.Dai and Y.Rong=A.Rong and Y.Cao=A.Cao" & _
                        ")  order by A.Thang,STT,NgayNhap"

            dtTmp = m_DataAccess.Table(strSQL)
            For Each drTmp In dtTmp.Rows
                drKiemTra = dtKiemTra.NewRow
                drKiemTra("NghiepVu") = strNghiepVu
                drKiemTra("Loi") = "Phiếu xuất " & Chuoi(drTmp("SoCT")) & " ngày " & _
                    DMY(drTmp("NgayNhap")) & ".Số phiếu " & Chuoi(drTmp("SoPhieu")) & _
                    "; mặt hàng " & Chuoi(drTmp("VatTuID") & ";mã gia công " & Chuoi(drTmp("MaGiaCongID")) & "; dài " & Chuoi(drTmp("Dai")) & " rộng " & Chuoi(drTmp("Rong")) & " cao " & Chuoi(drTmp("Cao")) & _
                    " không có giá vốn phù hợp")
                drKiemTra("DeXuatChinhSua") = "Chọn tháng làm việc " & CDate(drTmp("NgayNhap")).Month & ". Chọn chứng từ " & Chuoi(drTmp("SoCT")) & " và sửa lại nội dung phù hợp"
                dtKiemTra.Rows.Add(drKiemTra)
            Next

            prg.Value = prg.Value + 1
            prg.Value = 0

        End If
    End Sub

    ''' <summary>
    ''' Column and row changes both refresh the two detail boxes from the grid's current row, so the
    ''' full problem and suggestion text follow the selection either way. Errors, such as no current
    ''' row, are ignored.
    ''' </summary>
    Private Sub gridKiemTraSoLieu_OnColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal DataGridColumnChanged As System.Windows.Forms.DataGridColumnStyle) Handles gridKiemTraSoLieu.OnColumnChanged
        On Error Resume Next
        Dim dr As DataRow
        dr = gridKiemTraSoLieu.CurrentRow()
        txtLoi.Text = Chuoi(dr("Loi"))
        txtDeXuatChinhSua.Text = Chuoi(dr("DeXuatChinhSua"))
    End Sub

    Private Sub gridKiemTraSoLieu_OnRowChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal DataRowChanged As System.Data.DataRow) Handles gridKiemTraSoLieu.OnRowChanged

        On Error Resume Next
        Dim dr As DataRow
        dr = gridKiemTraSoLieu.CurrentRow()
        txtLoi.Text = Chuoi(dr("Loi"))
        txtDeXuatChinhSua.Text = Chuoi(dr("DeXuatChinhSua"))
    End Sub

    ''' <summary>
    ''' Builds day/month/year with "/" separators and no zero padding; for example, day 5 of month 3
    ''' gives "5/3/" followed by the four-digit year. Callers pass the NgayNhap field object, which
    ''' is converted to Date on the call.
    ''' </summary>
    Public Function DMY(ByVal dteNgay As Date) As String
        Dim kytuphancachngay As Char = "/"
        Dim strNgayTmp, strThangTmp, strNamTmp As String
        strNgayTmp = dteNgay.Day.ToString
        strThangTmp = dteNgay.Month.ToString
        strNamTmp = dteNgay.Year.ToString
        Return strNgayTmp & kytuphancachngay & strThangTmp & kytuphancachngay & strNamTmp
    End Function
End Class
