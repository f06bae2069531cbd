CREATE TABLE sys_Report (
    STT int NOT NULL,
    LoaiBaoCao nvarchar(50) NOT NULL,
    FileReport nvarchar(255) NOT NULL,
    TenReport_V nvarchar(255) NULL,
    TenReport_E nvarchar(255) NULL
);
