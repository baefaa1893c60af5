''' <summary>
''' Issue 27: the enrolment exports' fee and paid on one basis (with tax), and Fee Plans' end date.
''' </summary>
Public Class BasisTests

    <Fact>
    Public Sub EnrolmentExportAndMisShowAPaidEnrolmentsFeeAsPaid()
        SignIn()
        Dim eno = NewEnrolment(NewRegistration("B", "M"), "HYBS", "B")
        UnpaidDues(eno)
        Exec("INSERT INTO payments (insid, eno, mode, dated, paydate, amount, centre) VALUES (@p0, @p1, 'DD', CURDATE(), CURDATE(), 17700, 'HY')", Unique("BP"), eno)
        Dim export = OpenItem("ExportEnrolmentDataToolStripMenuItem")
        Find(Of RadioButton)(export, "rbedate").Checked = True
        JobsG4Tests.Clear("CorFinEnrollmentDat.xlsx")
        JobsG4Tests.Go(export, "B_proceed")
        Dim exported = JobsG4Tests.Row(JobsG4Tests.Sheet("CorFinEnrollmentDat.xlsx"), "eno", eno)
        OpenItem("FinanceToolStripMenuItem2", newHome:=True)
        Try
            Click(Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.MISF).Single(), "EnrollmentDataToolStripMenuItem")
            JobsG4Tests.Clear("EnrData.xlsx")
            JobsG4Tests.Go(Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.MISF1).Single(), "Button1")
        Finally
            OpenedHome.Close()
        End Try
        Dim mis = JobsG4Tests.Row(JobsG4Tests.Sheet("EnrData.xlsx"), "eno", eno)
        For Each r In {exported, mis}
            Assert.Equal({17700D, 17700D}, {CDec(r("totalfee")), CDec(r("paid"))})
        Next
    End Sub

    <Fact>
    Public Sub FeePlansShowTheEndDateAndDropAnEndedPlan()
        SignIn()
        Dim code = Unique("FPB")
        Exec("INSERT INTO feeplans (feeplancode, centre, program, feeplanname, validfrom, validto) VALUES " &
             "(@p0, 'HY', '1001', 'Ended', '2024-04-01', '2025-03-31'), (@p1, 'HY', '1001', 'Current', '2025-04-01', '2099-12-31')", code & "E", code & "C")
        Dim f = OpenItem("FeePlansToolStripMenuItem")
        Find(Of TextBox)(f, "t_feeplan").Text = code
        Dim shown = Function(validity As String)
                        Find(Of TextBox)(f, "t_validity").Text = validity
                        Find(Of Button)(f, "b_search").PerformClick()
                        Return Find(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
                            Select(Function(r) r.Cells("FeePlanCode").Value & " " & r.Cells("ValidTill").Value).ToArray()
                    End Function
        Assert.Equal({code & "C 31-12-2099", code & "E 31-03-2025"}, shown(""))
        Assert.Equal({code & "C 31-12-2099"}, shown(DateTime.Today.ToString("ddMMyyyy")))
    End Sub

End Class
