' Plays the POS program's part: prepares a sales order and opens the report dialog on it.
' Argument: the language of the layout names, "v" (Vietnamese, the default) or e.g. "e".
Module Program

    Sub Main(ByVal args As String())
        Dim ds As New DataSet
        Dim donHang = ds.Tables.Add("DonHang")
        donHang.Columns.Add("SoDH") : donHang.Columns.Add("KhachHang")
        donHang.Rows.Add("DH001", "Nguyễn Văn An")
        Dim chiTiet = ds.Tables.Add("ChiTiet")
        chiTiet.Columns.Add("MaHang") : chiTiet.Columns.Add("SoLuong", GetType(Integer))
        chiTiet.Rows.Add("CF01", 2)
        chiTiet.Rows.Add("BM02", 1)
        chiTiet.Rows.Add("TS03", 3)

        Call New CPOSReport().DonDatHangBan(ds)
        Dim lang = If(args.Length > 0, args(0), "v")
        Call New frmReport(ds, "DonDatHangBan", New sys_ConData.sys_ConData, lang).ShowDialog()
    End Sub

End Module
