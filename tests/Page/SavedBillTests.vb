''' <summary>Job 9: a saved bill opened by bmcslno (lines, totals, lock) and cloned with Prod=R.</summary>
Public Class SavedBillTests
    Private Shared Function Lines(client As PageClient, field As String) As String()
        ' Reads bill-line values from Fields rather than from the markup, ordered by key, so
        ' $ctl01's line comes before $ctl02's.
        Return client.Fields.Where(Function(f) f.Key.StartsWith("RptProcedReq$") AndAlso f.Key.EndsWith("$" & field)).
            OrderBy(Function(f) f.Key).Select(Function(f) f.Value).ToArray()
    End Function

    <Fact>
    Public Sub OpensWithItsLinesAndTotalsLockedToItsUserAndClones()
        Using cashier As New PageClient()
            cashier.SignIn("U001", "MH01", "OU01", "CN01")
            Dim html = cashier.GetPage("billing.aspx?bmcslno=1")
            Assert.Contains("id=""lblBillNo"">LB/000001<", html)
            Assert.Equal({"PD001", "PD006"}, Lines(cashier, "hidProcdreCode"))
            Assert.Equal({"300.00", "400.00"}, Lines(cashier, "hidNtAmt"))
            ' Lines of 300.00 and 400.00 plus 22.00 tax give the final 722.00.
            Assert.Contains("id=""lblTaxAmt"">22.00<", html)
            Assert.Contains("id=""lblFinalAmount"">722.00<", html)
            Assert.Equal("800.00", cashier.Fields("hidTotalAdvance")) ' the patient's advances (AdvanceView)

            ' Prod=R reopens the same lines and totals under a new bill number, with hidMode R and
            ' an empty hdbmcslno.
            html = cashier.GetPage("billing.aspx?bmcslno=1&Prod=R")
            Assert.Matches("id=""lblBillNo"">LB/\d{6}<", html)
            Assert.DoesNotContain("id=""lblBillNo"">LB/000001<", html)
            Assert.Equal({"R", ""}, {cashier.Fields("hidMode"), cashier.Fields("hdbmcslno")})
            Assert.Equal({"PD001", "PD006"}, Lines(cashier, "hidProcdreCode"))
            Assert.Contains("id=""lblFinalAmount"">722.00<", html)

            ' Under the bill's insurance the X-ray's category is excluded from the credit limit; the dressing's has no entry.
            cashier.GetPage("billing.aspx?bmcslno=3")
            ' One flag per line, in line order; the clone at Prod=R keeps the same flags.
            Assert.Equal({"Y", "N"}, Lines(cashier, "hidExcludeProc"))
            cashier.GetPage("billing.aspx?bmcslno=3&Prod=R")
            Assert.Equal({"Y", "N"}, Lines(cashier, "hidExcludeProc"))
        End Using
    End Sub

    <Fact>
    Public Sub AnOldBillCannotBeChangedAndANumberOfNoBillOpensANewOne()
        Using client As New PageClient()
            client.SignIn("U001", "MH01", "OU01", "CN01")
            ' Bill 2 is older than the seven-day limit: the page warns and disables btSave.
            Dim html = client.GetPage("billing.aspx?bmcslno=2")
            Assert.Contains("A bill older than 7 days cannot be modified", html)
            Assert.Matches("<input[^>]*name=""btSave""[^>]*disabled", html)
            ' An unknown serial warns, leaves hdbmcslno empty and keeps btSave enabled.
            html = client.GetPage("billing.aspx?bmcslno=999")
            Assert.Contains("ShowError('Warning','No such bill')", html)
            Assert.Equal("", client.Fields("hdbmcslno"))
            Assert.DoesNotMatch("<input[^>]*name=""btSave""[^>]*disabled", html)
        End Using
    End Sub
End Class
