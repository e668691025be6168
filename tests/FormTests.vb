''' <summary>
''' Runs frmKiemTra as the program does, against the tests' own database: tests/Config.ini names it
''' and KiemTraSolieu.Tests.sql holds its rows.
''' </summary>
Public Class FormTests
    ''' <summary>
    ''' Order matters: Run ticks Boxes(i) exactly when i + 1 is among its numbers, so a box's
    ''' position here is the number the tests pass; Run(frm, 3) ticks only the third name.
    ''' </summary>
    Private Shared ReadOnly Boxes As String() = {"chkKiemTraSoLieuLienQuanDenTaiKhoan", "chkKiemTraSoLieuLienQuanDenTonKho",
        "chkKiemtraSolieuLienQuanDenDoiTuongCongNo", "chkKiemTraTinhHopLeCuasoLieu", "chkKiemTraSoLieuLienQuanDenSoDu"}
    ''' <summary>
    ''' Findings leaves out rows whose NghiepVu equals this text, and Company returns only those
    ''' rows, so the two functions split every result table between them.
    ''' </summary>
    Private Const CongTy As String = "Thông tin khách hàng"

    ''' <summary>
    ''' The form is shown before any test reads its controls, so whatever it does on showing, such
    ''' as filling the month boxes, has already run.
    ''' </summary>
    Private Shared Function Shown() As frmKiemTra
        Dim frm As New frmKiemTra
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Ticks only the boxes numbered 1 to 5, sets both months to those of the test rows, runs the
    ''' checks and returns the table bound to the grid.
    ''' </summary>
    Private Shared Function Run(ByVal frm As frmKiemTra, ByVal ParamArray ticked As Integer()) As DataTable
        ' Every box is set, not only the ticked ones, so a box ticked by an earlier Run on the
        ' same form is cleared; with no numbers all five end up unticked.
        For i As Integer = 0 To Boxes.Length - 1
            CType(frm.Controls(Boxes(i)), CheckBox).Checked = ticked.Contains(i + 1)
        Next
        frm.Controls("cboThangKiemTraSoLieu").Text = "5"
        frm.Controls("cboThang").Text = "3"
        ' PerformClick runs the click handler before returning, so the next line reads the table
        ' bound by this run, cast to a DataTable.
        CType(frm.Controls("btnKiemTraSoLieu"), Button).PerformClick()
        Return CType(CType(frm.Controls("gridKiemTraSoLieu"), DataGrid).DataSource, DataTable)
    End Function

    ''' <summary>
    ''' "NghiepVu: Loi" of each finding outside the company group, sorted.
    ''' </summary>
    Private Shared Function Findings(ByVal table As DataTable) As String()
        ' Each finding becomes one "NghiepVu: Loi" string before sorting, and the expected lists
        ' also go through Sorted, so both sides are in the same ordinal order; Assert.Equal then
        ' checks count and order, so a repeated finding fails the test.
        Return Sorted((From r In table.Rows.Cast(Of DataRow)() Where r("NghiepVu") <> CongTy Select CStr(r("NghiepVu") & ": " & r("Loi"))).ToArray())
    End Function

    ''' <summary>
    ''' The ordinal comparer makes the order independent of culture; the array is sorted in place,
    ''' so an existing array passed in is itself reordered.
    ''' </summary>
    Private Shared Function Sorted(ByVal ParamArray items As String()) As String()
        Array.Sort(items, StringComparer.Ordinal)
        Return items
    End Function

    ''' <summary>
    ''' Rows keep the table's order, unsorted, so tests comparing this list depend on the order the
    ''' form adds the company rows.
    ''' </summary>
    Private Shared Function Company(ByVal table As DataTable) As String()
        Return (From r In table.Rows.Cast(Of DataRow)() Where r("NghiepVu") = CongTy Select CStr(r("Loi"))).ToArray()
    End Function

    Private Shared Sub SetFormats(ByVal soLuong As String, ByVal ngoaiTe As String)
        ' The connection string is the lines of Config.ini joined with ";", for example lines
        ' "Server=a" and "Database=b" give "Server=a;Database=b".
        Using cn As New MySqlConnection(String.Join(";", IO.File.ReadAllLines(Application.StartupPath & "/Config.ini")))
            cn.Open()
            ' There is no Where clause, so every row of Sys_ThongTinKhachHang gets both formats.
            Dim cmd As New MySqlCommand("Update Sys_ThongTinKhachHang set DinhDangSoLuong=@SoLuong, DinhDangNgoaiTe=@NgoaiTe", cn)
            cmd.Parameters.AddWithValue("@SoLuong", soLuong)
            cmd.Parameters.AddWithValue("@NgoaiTe", ngoaiTe)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub Start_ShowsTheCurrentMonthAndBindsTheFindings()
        Using frm = Shown()
            ' Both boxes are read before Run sets them to 5 and 3, so these checks see only the
            ' values the form chose when shown.
            Assert.Equal(Now.Month.ToString, frm.Controls("cboThang").Text)
            Assert.Equal(Now.Month.ToString, frm.Controls("cboThangKiemTraSoLieu").Text)
            Dim table = Run(frm, 1)
            Assert.NotEmpty(table.Rows)
            ' A DataGrid applies a table style only when its MappingName equals the bound list's
            ' name, which for a DataTable is its TableName.
            Assert.Equal(table.TableName, CType(frm.Controls("gridKiemTraSoLieu"), DataGrid).TableStyles(0).MappingName)
        End Using
    End Sub

    <Fact>
    Public Sub CompanySetup_MissingCodeAndEachWrongFormat()
        Using frm = Shown()
            ' Run(frm) ticks no box, yet the company rows still appear, so these checks do not
            ' depend on the boxes.
            Assert.Equal({"Chưa khai báo mã công ty", "Sai định dạng hạch toán", "Sai định dạng đơn giá", "Sai định dạng số lượng"}, Company(Run(frm)))
            ' With the seeded formats, the quantity format is reported; after this swap, the
            ' foreign currency format is reported instead.
            SetFormats("#,###.##", "#.###")
            Try
                Assert.Equal({"Chưa khai báo mã công ty", "Sai định dạng hạch toán", "Sai định dạng đơn giá", "Sai định dạng ngoại tệ"}, Company(Run(frm)))
            Finally
                ' The tests share one database, so the seeded formats are put back even when the
                ' assertion fails; otherwise later tests would see the swapped values.
                SetFormats("#.###,##", "#,###.##")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Accounts_EachRule()
        Using frm = Shown()
            Assert.Equal(Sorted("Tài khoản công nợ phải thu: Tài khoản 131 là tài khoản công nợ phải thu.",
                                "Tài khoản công nợ phải trả: Tài khoản 331 là tài khoản công nợ phải trả",
                                "Tài khoản công nợ phải trả: Tài khoản 336 không thể vừa là phải thu, vừa là phải trả",
                                "Tài khoản kho: Tài khoản 156 là tài khoản kho",
                                "Tài khoản con: Tài khoản 131 có tài khoản con",
                                "Tài khoản phát sinh không có trong danh mục: Chứng từ PC001 ngày 2/4/2026.Số phiếu PC1.Chưa khai báo tài khoản phát sinh"),
                         Findings(Run(frm, 1)))
        End Using
    End Sub

    <Fact>
    Public Sub Items_EachRule()
        Using frm = Shown()
            Assert.Equal(Sorted("Đơn vị tính: Mặt hàng VT3 không có đơn vị tính.",
                                "Tài khoản tồn kho: Mặt hàng VT4 không có tài khoản tồn kho",
                                "Tài khoản giá vốn: Mặt hàng VT5 không có tài khỏan giá vốn",
                                "Phương pháp tính giá vốn: Mặt hàng VT6 không có phương pháp tính giá vốn",
                                "Quy tắc đặt mã hàng: Mã hàng VT'7 có dấu ' là không hợp lệ",
                                "Chứng từ phát sinh mặt hàng không có trong danh mục: Mặt hàng VT9 của chứng từ PN001 ngày 3/4/2026.Số phiếu PN1 không có trong danh mục",
                                "Chứng từ phát sinh tài khoản tồn kho nhưng không có mặt hàng: Chứng từ PN001 ngày 3/4/2026.Số phiếu PN1.Có tài khỏan kho nhưng không có mặt hàng",
                                "Chứng từ vật tư không có đơn vị tính: Chứng từ PN001 ngày 3/4/2026.Số phiếu PN1; mặt hàng VT9 sai đơn vị tính",
                                "Chứng từ vật tư không có đơn vị tính: Chứng từ PN001 ngày 3/4/2026.Số phiếu PN1; mặt hàng VT1 sai đơn vị tính",
                                "Hóa đơn không đính kèm phiếu xuất kho bán hàng: Chứng từ HD002 ngày 5/4/2026.Số phiếu HD2; không có phiếu xuất kho bán hàng đính kèm",
                                "Phiếu nhập trả hàng không đính kèm phiếu nhập kho hàng trả về: Chứng từ TL001 ngày 6/4/2026.Số phiếu TL1; không có phiếu xuất kho bán hàng đính kèm"),
                         Findings(Run(frm, 2)))
        End Using
    End Sub

    <Fact>
    Public Sub Parties_EachRuleAndTheDuplicateTaxCodeForBoth()
        Using frm = Shown()
            Assert.Equal(Sorted("Kiểm tra mã số thuế bị trùng: Đối tượng KH2 trùng mã số thuế với KH3",
                                "Kiểm tra mã số thuế bị trùng: Đối tượng KH3 trùng mã số thuế với KH2",
                                "Quy tắc đặt mã đối tương: Mã đối tượng KH'4 có dấu ' là không hợp lệ",
                                "Kiểm tra chứng từ phát sinh đối tượng công nợ không có trong danh mục: Đối tượng KH9 của chứng từ PT001 ngày 7/4/2026.Số phiếu PT1 không có trong danh mục",
                                "Chứng từ phát sinh tài khoản công nợ nhưng không có đối tượng: Chứng từ PT001 ngày 7/4/2026.Số phiếu PT1 có tài khoản công nợ nhưng không chọn đối tượng"),
                         Findings(Run(frm, 3)))
        End Using
    End Sub

    <Fact>
    Public Sub MonthVouchers_PlainAndFinerPass()
        Const KhongHop As String = "Nội dung phiếu xuất kho không phù hợp hóa đơn bán hàng: Phiếu xuất PX001 ngày 10/5/2026.Số phiếu PX1; mặt hàng "
        Const GiaVon As String = "Phiếu xuất kho hay hóa đơn bán không có giá vốn phù hợp: Phiếu xuất PX001 ngày 10/5/2026.Số phiếu PX1; mặt hàng "
        Using frm = Shown()
            ' Each item is reported twice, once in each message group; the items with a processing
            ' code also show their three sizes in the message.
            Assert.Equal(Sorted(KhongHop & "VT2; tại kho K1 không phù hợp với hóa đơn HD1",
                                GiaVon & "VT2; tại kho K1 không có giá vốn phù hợp",
                                KhongHop & "VT1;mã gia công G2; dài 1 rộng 1 cao 1 không phù hợp với hóa đơn HD1",
                                KhongHop & "VT2;mã gia công G1; dài 1 rộng 1 cao 1 không phù hợp với hóa đơn HD1",
                                GiaVon & "VT1;mã gia công G2; dài 1 rộng 1 cao 1 không có giá vốn phù hợp",
                                GiaVon & "VT2;mã gia công G1; dài 1 rộng 1 cao 1 không có giá vốn phù hợp"),
                         Findings(Run(frm, 4)))
        End Using
    End Sub

    <Fact>
    Public Sub MonthEndBalance_OnlyAccountsFrom5WithABalanceThroughTheMonth()
        Using frm = Shown()
            ' This list is not passed through Sorted, because Findings already sorts and "511"
            ' comes before "811" ordinally.
            Assert.Equal({"Kiểm tra số dư cuối kỳ: Số dư cuối kỳ tài khoản 511 là 1000",
                          "Kiểm tra số dư cuối kỳ: Số dư cuối kỳ tài khoản 811 là 3000000000"}, Findings(Run(frm, 5)))
        End Using
    End Sub

    <Fact>
    Public Sub FindingDetails_FollowTheCurrentCell()
        Using frm = Shown()
            Dim table = Run(frm, 3)
            Dim grid = CType(frm.Controls("gridKiemTraSoLieu"), DataGrid)
            Dim shows = Sub(row As Integer)
                            Assert.Equal(table.Rows(row)("Loi"), frm.Controls("txtLoi").Text)
                            Assert.Equal(table.Rows(row)("DeXuatChinhSua"), frm.Controls("txtDeXuatChinhSua").Text)
                        End Sub
            ' DataGridCell takes the row first, then the column.
            grid.CurrentCell = New DataGridCell(5, 0)
            shows(5)
            grid.CurrentCell = New DataGridCell(6, 0)
            shows(6)
            ' The boxes are cleared and then only the column is changed, so the next check passes
            ' only if the details are written again when the column moves within row 6.
            frm.Controls("txtLoi").Text = ""
            frm.Controls("txtDeXuatChinhSua").Text = ""
            grid.CurrentCell = New DataGridCell(6, 2)
            shows(6)
        End Using
    End Sub

    <Fact>
    Public Sub Rules_UntickedBoxesAreLeftOutAndASecondRunListsEachFindingOnce()
        Using frm = Shown()
            Dim first = Findings(Run(frm, 1, 2, 3, 4, 5))
            ' Thirty is the sum of the single-rule tests: 6 + 11 + 5 + 6 + 2.
            Assert.Equal(30, first.Length)
            ' A second run on the same form gives the same list, so findings from the first run
            ' are not kept and listed twice.
            Assert.Equal(first, Findings(Run(frm, 1, 2, 3, 4, 5)))
            ' With every box cleared, only the company rows remain, and Findings leaves those out.
            Assert.Empty(Findings(Run(frm)))
        End Using
    End Sub
End Class
