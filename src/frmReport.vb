' Lets the user choose a printer and a report file, then opens that file in the FastReport
' designer, previews it or prints it against a private copy of the supplied DataSet. The
' constructors store the copy and, optionally, the report category, data object and language, and
' Form1_Load fills both combo boxes. GetLoaiBaoCao reads the report list from sys_Report. Every
' button click builds a fresh Report, loads the selected file, registers the data and disposes the
' report afterwards.
Imports sys_ConData.sys_ConData
Public Class frmReport

    Dim dtMayIn As New ArrayList
    Dim LoaiBaoCao As String = ""
    Dim dtBaoCao As New DataTable
    Dim obj As New sys_ConData.sys_ConData
    Dim lang As String = "v"
    Dim report As FastReport.Report
    Dim dset As DataSet
    '-------------------------------------------

    Sub New(ByVal ds_ As DataSet)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        dset = ds_.Copy
    End Sub

    Sub New(ByVal ds_ As DataSet, ByVal LoaiBaoCao_ As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        LoaiBaoCao = LoaiBaoCao_
        ' Copy gives the form its own tables, so registering them with reports works apart from
        ' the caller's DataSet; passing Nothing throws here.
        dset = ds_.Copy
    End Sub

    Sub New(ByVal ds_ As DataSet, ByVal LoaiBaoCao_ As String, ByVal obj_ As sys_ConData.sys_ConData)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        LoaiBaoCao = LoaiBaoCao_
        obj = obj_
        dset = ds_.Copy
    End Sub

    Sub New(ByVal ds_ As DataSet, ByVal LoaiBaoCao_ As String, ByVal obj_ As sys_ConData.sys_ConData, ByVal lg As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        LoaiBaoCao = LoaiBaoCao_
        obj = obj_
        ' Only this constructor changes lang from its default of "v"; any other value makes
        ' GetLoaiBaoCao return the English report names.
        lang = lg
        dset = ds_.Copy
    End Sub

    '----------------------------------------------
    Private Sub setupform()
        'Lấy danh sách các máy in
        dtMayIn = sys_Utility.sys_Utility.LayDSMayIn
        cboMayIn.DataSource = dtMayIn
        'Lấy danh sách các file report
        dtBaoCao = GetLoaiBaoCao(LoaiBaoCao)
        cboDSReport.DataSource = dtBaoCao
        cboDSReport.DisplayMember = "Name"
        ' Code holds the FileReport value that the buttons append to the report path, while Name
        ' is only what the user sees.
        cboDSReport.ValueMember = "Code"
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim reportpath As String
        Dim i As Integer
        Try
            report = New FastReport.Report
            ' For example, a selected Code of A.frx resolves to StartupPath\BaoCao\Reports\A.frx.
            reportpath = Application.StartupPath & "\BaoCao\Reports\" & cboDSReport.SelectedValue

            report.Load(reportpath)
            report.RegisterData(dset)

            ' Enabling each table's data source makes every table usable in the designer, not
            ' merely registered.
            For i = 0 To dset.Tables.Count - 1
                report.GetDataSource(dset.Tables(i).TableName).Enabled = True
            Next

            report.Design()
            report.Dispose()

        Catch ex As Exception
            MessageBox.Show("Lỗi:" & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim reportpath As String
        Dim i As Integer
        Try
            ' With one copy, the checked radio button chooses between a silent print and a
            ' preview; with neither checked, nothing is output.
            If numSoLanIn.Value = 1 Then
                report = New FastReport.Report
                reportpath = Application.StartupPath & "\BaoCao\Reports\" & cboDSReport.SelectedValue
                report.Load(reportpath)
                report.RegisterData(dset)
                report.PrintSettings.Printer = cboMayIn.Text
                If radMayIn.Checked = True Then
                    report.PrintSettings.ShowDialog = False
                    report.Print()
                    report.Dispose()
                ElseIf radPreview.Checked = True Then
                    report.Show()
                    report.Dispose()
                End If
            ElseIf numSoLanIn.Value > 1 Then
                ' A preview is shown once, however many copies are requested.
                If radPreview.Checked = True Then
                    report = New FastReport.Report
                    reportpath = Application.StartupPath & "\BaoCao\Reports\" & cboDSReport.SelectedValue
                    report.Load(reportpath)
                    report.RegisterData(dset)
                    report.PrintSettings.Printer = cboMayIn.Text
                    report.Show()
                    report.Dispose()
                ElseIf radMayIn.Checked = True Then
                    ' Each copy repeats the whole load, register and print cycle on a new Report,
                    ' so a count of 3 sends three separate jobs to the printer named in cboMayIn
                    ' without a dialog.
                    For i = 1 To numSoLanIn.Value
                        report = New FastReport.Report
                        reportpath = Application.StartupPath & "\BaoCao\Reports\" & cboDSReport.SelectedValue
                        report.Load(reportpath)
                        report.RegisterData(dset)
                        report.PrintSettings.Printer = cboMayIn.Text
                        report.PrintSettings.ShowDialog = False
                        report.Print()
                        report.Dispose()
                    Next
                End If
            End If
            ' Reached only when output finished without an exception, so a failure leaves the form
            ' open.
            If chkDongReport.Checked = True Then
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show("Lỗi:" & ex.Message, "Thong Bao", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        setupform()
    End Sub

    '----------------------------------------------
    Private Function GetLoaiBaoCao(ByVal LoaiBC As String) As DataTable
        Try
            ' Code comes from FileReport, and Name comes from TenReport_V when @lang is 'v' and
            ' from TenReport_E otherwise; rows are limited to the requested category and ordered
            ' by STT.
            obj.Add_NewCommand("Select Code = FileReport,Name = case when @lang = 'v' then TenReport_V else TenReport_E end from sys_Report where LoaiBaoCao = @LoaiBaoCao order by STT", cmdType.NewSQLs)
            obj.Add_MyParametersCommand("@lang", SqlDbType.NVarChar, lang)
            ' A Nothing category is sent as an empty string.
            obj.Add_MyParametersCommand("@LoaiBaoCao", SqlDbType.NVarChar, If(LoaiBC, ""))
            Return obj.ExecCommand_ReturnTable(obj.Get_NewCommand)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
