-- Rows of the tests' own database: what each check must list, beside rows it must leave alone.
INSERT INTO Sys_ThongTinKhachHang VALUES (NULL, '#.###', '#.###,##', '#.###,##', '#,###.##');

INSERT INTO DM_TaiKhoan VALUES ('111', 0, 0, 0, 0), ('131', 0, 0, 0, 0), ('1311', 1, 0, 0, 0),
    ('152', 0, 0, 1, 0), ('156', 0, 0, 0, 0), ('331', 0, 0, 0, 0), ('336', 1, 1, 0, 0),
    ('511', 0, 0, 0, 0), ('632', 0, 0, 0, 0);

INSERT INTO DM_VatTu VALUES ('VT1', 'cai', '152', '632', 1), ('VT2', 'cai', '152', '632', 1),
    ('VT3', NULL, '152', '632', 1), ('VT4', 'cai', '', '632', 1), ('VT5', 'cai', '152', NULL, 1),
    ('VT6', 'cai', '152', '632', 0), ('VT''7', 'cai', '152', '632', 1), ('', '', '', NULL, NULL);
INSERT INTO DM_VatTu_DVT VALUES ('VT1', 'hop');

INSERT INTO DM_DoiTuongCongNo VALUES ('KH1', '0101'), ('KH2', '0202'), ('KH3', '0202'), ('KH''4', '');

INSERT INTO PS_ChungTu (SoPhieu, Thang, SoCT, NgayNhap, ChungTuID, SoPhieuLienKet) VALUES
    ('PC1', 4, 'PC001', '2026-04-02', 'PC', ''), ('PN1', 4, 'PN001', '2026-04-03', 'PNKO', ''),
    ('HD2', 4, 'HD002', '2026-04-05', 'HDBH', ''), ('TL1', 4, 'TL001', '2026-04-06', 'NHTL', ''),
    ('PT1', 4, 'PT001', '2026-04-07', 'PT', ''), ('HD1', 5, 'HD001', '2026-05-10', 'HDBH', ''),
    ('PX1', 5, 'PX001', '2026-05-10', 'PXKO', 'HD1');

INSERT INTO PS_ChiTiet VALUES
    -- month-end balance through month 3: 511 is -1000, 811 is -3000000000, 1311 is 1xx, 521 nets to zero, 711 is in month 4
    ('SD1', 1, 1, '1311', '511', 1000, NULL, NULL, 'KH1', NULL, NULL, NULL, NULL, NULL),
    ('SD5', 2, 1, '111', '811', 3000000000, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
    ('SD2', 2, 1, '521', '1311', 500, NULL, NULL, 'KH1', NULL, NULL, NULL, NULL, NULL),
    ('SD3', 3, 1, '1311', '521', 500, NULL, NULL, 'KH1', NULL, NULL, NULL, NULL, NULL),
    ('SD4', 4, 1, '1311', '711', 300, NULL, NULL, 'KH1', NULL, NULL, NULL, NULL, NULL),
    ('PC1', 4, 1, '141', '111', 200, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
    ('PN1', 4, 1, '152', '111', 100, 'VT9', 'cai', NULL, 'K1', NULL, NULL, NULL, NULL),
    ('PN1', 4, 2, '152', '111', 100, NULL, NULL, NULL, 'K1', NULL, NULL, NULL, NULL),
    ('PN1', 4, 3, '152', '111', 100, 'VT1', 'kg', NULL, 'K1', NULL, NULL, NULL, NULL),
    ('PN1', 4, 4, '152', '111', 100, 'VT1', 'hop', NULL, 'K1', NULL, NULL, NULL, NULL),
    ('PN1', 4, 5, '632', '111', 100, '', 'cai', NULL, 'K1', NULL, NULL, NULL, NULL),
    ('PT1', 4, 1, '111', '1311', 50, NULL, NULL, 'KH9', NULL, NULL, NULL, NULL, NULL),
    ('PT1', 4, 2, '111', '336', 50, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL),
    ('HD1', 5, 1, '1311', '511', 1000, 'VT1', 'cai', 'KH1', 'K1', 'G1', 1, 1, 1),
    ('PX1', 5, 1, '632', '152', 600, 'VT1', 'cai', NULL, 'K1', 'G2', 1, 1, 1),
    ('PX1', 5, 2, '632', '152', 400, 'VT2', 'cai', NULL, 'K1', 'G1', 1, 1, 1);

INSERT INTO TK_GiaVonTheoKho VALUES (5, 'VT1', 'K1', 'G1', 1, 1, 1);
