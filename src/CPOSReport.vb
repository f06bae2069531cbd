' Copies the DataSet it is given, registers the copy with a FastReport report and enables a data
' source for every table, so the report can bind to each one.
Imports sys_ConData.sys_ConData

Public Class CPOSReport

    Dim dset As New DataSet
    Dim obj As New sys_ConData.sys_ConData
    Dim report As New FastReport.Report

    Public Sub DonDatHangBan(ByVal ds As DataSet)
        Try
            dset = ds.Copy

            Dim i As Integer
            report.RegisterData(dset)

            For i = 0 To dset.Tables.Count - 1
                report.GetDataSource(dset.Tables(i).TableName).Enabled = True
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
