''' <summary>
''' A fee-plan transfer with a concession, from Home (issue 25, part 5): the concession is collected with the
''' instalment it reduces, so no instrument is negative.
''' </summary>
Public Class ConcessionTests

    ''' <summary>Finalise > Transfer of the approved transfer to HY1001FP1 with Merit 10 % (as transfer4 saves it):
    ''' transfer8 and transfer9 list each instalment net of its concession, transfer9's collection stores those
    ''' amounts and no negative payment, and the instalments and concessions all end Paid.</summary>
    <Fact>
    Public Sub TransferCollectsEachInstalmentNetOfItsConcession()
        Dim eno As String = Nothing
        Dim enr = TransferTests.EditEnrolment(eno)
        TransferTests.ApprovedTransfer(eno)
        Exec("INSERT INTO pfdues (eno, scholtype, feehead, amount, strate, insdate, mode, feecategory, scholper, favour, tobe, stage) VALUES " &
             "(@p0, ' - Merit', 'CF', -4000, 18, '0', 'DD', 'Course Fee', '10', 'FL', 'New', 'P'), (@p0, ' - Merit', 'CF', -3500, 18, '90', 'PDC', 'Course Fee', '10', 'FL', 'New', 'P')", eno)
        Click(enr, "TransferToolStripMenuItem1")
        Dim t8 = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.transfer8)().Single()
        Assert.Equal({"42480", "37170"}, Find(Of DataGridView)(t8, "dgschol").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(10).Value)))
        TransferTests.CollectTransfer(t8, "55020")
        Assert.Equal({"DD 42480.00", "PDC 37170.00"}, Query("SELECT CONCAT(mode, ' ', amount) FROM payments WHERE eno = @p0 ORDER BY mode", eno).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Assert.Equal("Paid", Scalar("SELECT GROUP_CONCAT(DISTINCT status) FROM dues WHERE eno = @p0", eno))
    End Sub

End Class
