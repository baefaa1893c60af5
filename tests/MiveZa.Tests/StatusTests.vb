Imports System.IO

''' <summary>
''' Enrollment > Edit's reports after the sheet or the transfer moved on: the fee calculation
''' sheet's status and the transfer report's old and upgrade dues.
''' </summary>
Public Class StatusTests

    ''' <summary>Fee Calculation Sheet of an enrolment made, L1-approved and finalised from Home prints the
    ''' sheet Finalised.</summary>
    <Fact>
    Public Sub FeeCalculationSheetOfAFinalisedEnrolmentPrintsItFinalised()
        Dim eno = EnrolmentPathTests.Enrol("", False)
        Dim pdf = Path.Combine(Path.GetTempPath(), Scalar("SELECT regno FROM enrollment WHERE eno = @p0", eno) & ".pdf")
        Try
            Click(EditEnrolment(eno), "FeeCalculationSheerToolStripMenuItem")
        Finally
            OpenedHome.Close()
        End Try
        Dim text = PdfText(pdf)
        Assert.Contains("Finalised", text)
        Assert.DoesNotContain("Waiting", text)
    End Sub

    ''' <summary>Details of > Transfer after a fee-plan transfer collected through transfer9 lists the new plan's
    ''' dues (paid) under Upgrade Dues, their GST and Grand Total as collected, and the old plan's paid
    ''' due under Old Dues; the old plan's payment, made earlier on the transfer's day, under Previous Payments.</summary>
    <Fact>
    Public Sub TransferReportListsTheNewPlansPaidDuesAsUpgradeDues()
        Dim eno As String = Nothing
        Dim enr = TransferTests.EditEnrolment(eno)
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, status, createdon) " &
             "VALUES (@p0, 'TF', 10000, 18, CURDATE() - INTERVAL 9 DAY, 'DD', 'Course Fee', 'FL', 'Paid', NOW() - INTERVAL 9 DAY)", eno)
        Exec("INSERT INTO payments (eno, mode, insno, dated, paydate, bank, amount, receiptno, enteredon) " &
             "VALUES (@p0, 'DD', '551201', CURDATE(), CURDATE(), 'HDFC BANK', 11800, 'R-5512', NOW() - INTERVAL 1 SECOND)", eno)
        TransferTests.ApprovedTransfer(eno)
        Exec("UPDATE pfdues SET amount = 35002 WHERE eno = @p0 AND amount = 35000", eno)
        Click(enr, "TransferToolStripMenuItem1")
        TransferTests.CollectTransfer(Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.transfer8)().Single(), "55020")
        Try
            ClickOpeningPdf(Sub() Click(enr, "TransferToolStripMenuItem3"))
        Finally
            OpenedHome.Close()
        End Try
        Dim text = PdfText(Path.Combine(Path.GetTempPath(), eno & "_upgAck.pdf"))
        Dim upgrade = text.Substring(0, Math.Max(text.IndexOf("Old Dues"), 0)), old = text.Substring(upgrade.Length)
        Assert.Contains("Upgrade Dues", upgrade)
        Assert.Contains("40,000.00", upgrade)
        Assert.Contains("35,002.00", upgrade)
        Assert.Matches("GST @ 18.00%\s+13,500\.00", upgrade)
        Assert.Matches("Grand Total\s+88,502\.00", upgrade)
        Assert.Contains("10,000.00", old)
        Assert.DoesNotContain("40,000.00", old)
        Dim previous = text.Substring(text.IndexOf("Previous Payments"))
        Assert.Contains("551201", previous)
        Assert.DoesNotContain("55020", previous)
    End Sub

End Class
