' The report dialog as the example opens it, against the SQL Server stand-in and the CUPS queues
' that stubs/start brings up, with the example's sys_Report rows and layouts.
Public Class frmReportTests
    Implements IDisposable

    Dim form As frmReport

    Sub Open(ByVal type As String, ByVal lang As String)
        Dim ds As New DataSet
        ' One DonHang row and two ChiTiet rows give the "1 rows" and "2 rows" counts that the
        ' Print test matches in the engine's output.
        ds.Tables.Add("DonHang").Rows.Add()
        ds.Tables.Add("ChiTiet").Rows.Add()
        ds.Tables("ChiTiet").Rows.Add()
        form = New frmReport(ds, type, New sys_ConData.sys_ConData, lang)
        form.Show()
    End Sub

    ' What the report engine writes while the button runs.
    Function Click(ByVal button As Button) As String()
        ' The console is redirected only while the click runs and is restored in Finally, so a
        ' throwing click leaves the runner's console intact; empty entries are dropped, so each
        ' element is one line the engine wrote.
        Dim out As New IO.StringWriter, console = System.Console.Out
        System.Console.SetOut(out)
        Try
            button.PerformClick()
        Finally
            System.Console.SetOut(console)
        End Try
        Return out.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Theory>
    <InlineData("DonDatHangBan", "v", "Phiếu bếp|Đơn đặt hàng")>
    <InlineData("DonDatHangBan", "e", "Kitchen ticket|Sales order")>
    <InlineData(Nothing, "v", "")>
    Public Sub Load_ListsPrintersAndLayouts(ByVal type As String, ByVal lang As String, ByVal names As String)
        Open(type, lang)

        Assert.Contains("Quay1", form.cboMayIn.Items.Cast(Of String))
        Assert.Contains("Bep", form.cboMayIn.Items.Cast(Of String))
        ' With no report type the layout list stays empty, while both printers still appear.
        Assert.Equal(names, String.Join("|", form.cboDSReport.Items.Cast(Of Object).Select(Function(i) form.cboDSReport.GetItemText(i))))
    End Sub

    ''' <summary>
    ''' With two copies and preview checked, one Preview line is expected instead of two; with
    ''' closing turned off, the form is expected to stay visible.
    ''' </summary>
    <Theory>
    <InlineData(3, False, True, "Print", 3, False)>
    <InlineData(2, True, True, "Preview", 1, False)>
    <InlineData(1, False, False, "Print", 1, True)>
    Public Sub Print_SendsCopiesThenCloses(ByVal copies As Integer, ByVal preview As Boolean, ByVal closeAfter As Boolean, ByVal action As String, ByVal jobs As Integer, ByVal staysOpen As Boolean)
        Open("DonDatHangBan", "v")
        form.cboMayIn.SelectedItem = "Quay1"
        ' The layout is chosen by its value, the file name, whereas the Load test checks the
        ' displayed, language-dependent texts.
        form.cboDSReport.SelectedValue = "DonDatHang.frx"
        form.numSoLanIn.Value = copies
        form.radPreview.Checked = preview
        form.chkDongReport.Checked = closeAfter

        Dim lines = Click(form.btnPrint)

        Assert.Equal(jobs, lines.Length)
        ' Each line must name the action, the DonDatHang.frx layout, the Quay1 printer and both
        ' tables' row counts, in the format the Report stub's Describe builds.
        Assert.All(lines, Sub(l) Assert.Matches("^" & action & " .*DonDatHang\.frx on Quay1: DonHang 1 rows, ChiTiet 2 rows$", l))
        Assert.Equal(staysOpen, form.Visible)
    End Sub

    <Fact>
    Public Sub Edit_OpensDesignerWithEveryTableEnabled()
        Open("DonDatHangBan", "v")
        form.cboDSReport.SelectedValue = "PhieuBep.frx"

        Assert.Matches("^Design .*PhieuBep\.frx enabled: DonHang, ChiTiet$", Assert.Single(Click(form.btnEdit)))
    End Sub

    <Fact>
    Public Sub Close_ClosesTheDialog()
        Open("DonDatHangBan", "v")
        Click(form.btnClose)

        Assert.False(form.Visible)
    End Sub

    ''' <summary>
    ''' xUnit makes a new instance for each test and disposes it afterwards, so the form each test
    ''' opens is released after that test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

End Class
