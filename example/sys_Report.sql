INSERT INTO sys_Report (STT, LoaiBaoCao, FileReport, TenReport_V, TenReport_E) VALUES
    (2, N'DonDatHangBan', N'DonDatHang.frx', N'Đơn đặt hàng', N'Sales order'),
    (1, N'DonDatHangBan', N'PhieuBep.frx', N'Phiếu bếp', N'Kitchen ticket'),
    (1, N'HoaDon', N'HoaDon.frx', N'Hóa đơn', N'Invoice');
