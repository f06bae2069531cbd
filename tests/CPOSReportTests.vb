''' <summary>
''' Runs CPOSReport.DonDatHangBan on a small DataSet, reads the private report field by reflection,
''' and checks that each table comes back as an enabled data source and that Nothing in place of the
''' DataSet throws NullReferenceException.
''' </summary>
Public Class CPOSReportTests

    ' The order's tables are registered in the report and every one is enabled.
    <Fact>
    Public Sub DonDatHangBan_EnablesEveryTable()
        Dim ds As New DataSet
        ds.Tables.Add("DonHang").Columns.Add("SoDH")
        ds.Tables.Add("ChiTiet").Columns.Add("MaHang")
        Dim pos As New POSReport.CPOSReport

        pos.DonDatHangBan(ds)

        ' GetValue returns Object, so GetDataSource is resolved late, at run time, and renaming
        ' the field breaks this lookup.
        Dim report = GetType(POSReport.CPOSReport).GetField("report", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pos)
        Assert.True(report.GetDataSource("DonHang").Enabled)
        Assert.True(report.GetDataSource("ChiTiet").Enabled)
    End Sub

    <Fact>
    Public Sub DonDatHangBan_WithoutDataSet_Throws()
        Assert.Throws(Of NullReferenceException)(Sub() Call New POSReport.CPOSReport().DonDatHangBan(Nothing))
    End Sub

End Class
