-- The tables and columns of the accounting database that the checks read (MariaDB).
CREATE TABLE Sys_ThongTinKhachHang (
    MaCty varchar(20),
    DinhDangNguyenTe varchar(50),
    DinhDangDonGia varchar(50),
    DinhDangSoLuong varchar(50),
    DinhDangNgoaiTe varchar(50)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE DM_TaiKhoan (
    SoHieu varchar(20),
    TKCongNo tinyint,
    TKCongNo_PhaiTra tinyint,
    TKKho tinyint,
    CoTKCon tinyint
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE DM_VatTu (
    ID varchar(50),
    DVT varchar(20),
    TKKho varchar(20),
    TKGiaVon varchar(20),
    PPTGV int
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE DM_VatTu_DVT (
    VatTuID varchar(50),
    DVT varchar(20)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE DM_DoiTuongCongNo (
    ID varchar(50),
    MaSoThue varchar(20)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE PS_ChungTu (
    SoPhieu varchar(20),
    Thang int,
    SoCT varchar(20),
    NgayNhap datetime,
    ChungTuID varchar(10),
    SoPhieuLienKet varchar(20),
    VAT_Seri varchar(20),
    VAT_So varchar(20)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE PS_ChiTiet (
    SoPhieu varchar(20),
    Thang int,
    STT int,
    TKNoID varchar(20),
    TKCoID varchar(20),
    PhatSinh decimal(18, 2),
    VatTuID varchar(50),
    DVT varchar(20),
    DoiTuongCongNoID_ChiTiet varchar(50),
    KhoHangID varchar(20),
    MaGiaCongID varchar(20),
    Dai double,
    Rong double,
    Cao double
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE TK_GiaVonTheoKho (
    Thang int,
    VatTuID varchar(50),
    KhoHangID varchar(20),
    MaGiaCongID varchar(20),
    Dai double,
    Rong double,
    Cao double
) DEFAULT CHARSET=utf8mb4;
