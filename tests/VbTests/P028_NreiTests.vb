Imports Ixnovia.Model.NREI
Imports Xunit

Public Class P028_NreiTests

    <Fact>
    Public Sub AsTextListsHeaderPositionsAndPayments()
        ' The article quantity is negative, so the text output must handle a negative position
        ' amount.
        Dim invoice As New Invc With {
            .Hdr = New Hdr With {.INo = "GU-2025-0001", .IDt = #2/20/2025#, .PrvINo = "RE-2025-0002", .PrvIDt = #1/15/2025#, .DN = 10003},
            .InvcPstns = New List(Of InvcPstn) From {New InvcPstn With {.ANo = "GW-1001", .AQ = -1D}},
            .PmIs = New List(Of PmI) From {New PmI With {.PTN = "Rechnung", .PTNo3 = "RE-2025-0002"}},
            .IsValid = True}
        ' Splitting on Environment.NewLine with StringSplitOptions.None keeps every output line
        ' whole, so each assertion can match one complete line.
        Dim lines = invoice.AsText().Split({Environment.NewLine}, StringSplitOptions.None)

        ' Single needs exactly one line that starts with "IDt ". "PrvIDt" does not start that way,
        ' so the header's previous-date line does not clash with it.
        Assert.Equal("IDt        (InvoiceDate)                 = 20.02.2025 00:00:00", lines.Single(Function(l) l.StartsWith("IDt ")))
        Assert.Equal("PrvIDt     (PreviousInvoiceDate)         = 15.01.2025 00:00:00", lines.Single(Function(l) l.StartsWith("PrvIDt ")))
        Assert.Contains("DN         (DebtorNo)                    = 10003", lines)
        ' Position lines are indented by four spaces and padded to a wider name column than header
        ' lines, so the expected text must keep that exact spacing.
        Assert.Contains("    ANo          (ArticleNo)                    = GW-1001", lines)
        Assert.Contains("    PTNo3 (PaymentTransactionNo3) = RE-2025-0002", lines)
        Assert.Contains("IsValid                                  = True", lines)
    End Sub

End Class
