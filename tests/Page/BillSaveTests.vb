Imports System.Text.RegularExpressions

''' <summary>
''' Issue 6 through the running site: validating, saving, holding, cancelling a bill and releasing
''' its lock, on MH000011 (its own sample patient, so that the other page tests' pending requests
''' stay as they are). Each test that saves cancels its bill, which makes the request pending again.
''' </summary>
Public Class BillSaveTests

    ''' <summary>Signs in as U001, searches MH000011 and selects its pending procedures.</summary>
    Private Shared Function WithLines() As PageClient
        Dim client As New PageClient()
        client.SignIn("U001", "MH01", "OU01", "CN01")
        client.PostBack("btSearch", New Dictionary(Of String, String) From {{"txtPatientID", "MH000011"}})
        ' Select reads the pending requests of the patient just searched, so it has to follow the
        ' search.
        client.PostBack("btSelect")
        Return client
    End Function

    ''' <summary>Validates (the blood count billed two days ago asks to go on) and continues the save; gives hdbmcslno.</summary>
    Private Shared Function Save(client As PageClient) As String
        ' The validate step only asks for confirmation. The bill is saved by the continue post,
        ' whose message carries a six-digit bill number.
        Assert.Contains("ConfirmSave('Complete Blood Count was billed on", client.PostBack("btValidate"))
        Assert.Matches("ShowError\('Information','Bill LB/\d{6} saved'\)", client.PostBack("btnContinueSave"))
        ' The serial read back here is what the tests use to reopen the bill by URL.
        Return client.Fields("hdbmcslno")
    End Function

    Private Shared Function Cancel(client As PageClient) As String
        ' Returns the page so callers can assert the message. Cancelling makes the request pending
        ' again for the next test.
        Return client.PostBack("btDeleteBill", New Dictionary(Of String, String) From {{"txtCancelRemarks", "Entered twice"}})
    End Function

    <Fact>
    Public Sub ValidateShowsAFailureAndSavesABillThatPasses()
        Using client As New PageClient()
            client.SignIn("U001", "MH01", "OU01", "CN01")
            ' A client with no patient searched fails on the first check.
            Assert.Contains("ShowError('Warning','Enter the patient ID')", client.PostBack("btValidate"))
        End Using
        Using client = WithLines()
            client.Fields("hidRefDoctor") = ""
            Assert.Contains("ShowError('Warning','Select the referral doctor')", client.PostBack("btValidate"))
            client.Fields("hidRefDoctor") = "D004"
            ' Switching the bill type to "R" makes a customer required.
            client.PostBack("ddlBill", New Dictionary(Of String, String) From {{"ddlBill", "R"}})
            Assert.Contains("ShowError('Warning','Select the customer')", client.PostBack("btValidate"))
            client.Fields("hidCustCode") = "CU03" ' typed in the customer box
            Save(client)
            ' After the save, the customer code typed in is filled out with the customer's name.
            Assert.Equal({"CU03", "City Corporate Ltd"}, {client.Fields("hidCustCode"), client.Fields("txtCustomer")})
            Cancel(client)
        End Using
    End Sub

    <Fact>
    Public Sub SavedBillOpensByItsNumber()
        Using client = WithLines()
            client.Fields("RptProcedReq$ctl01$hfProcDoCode") = "D002" ' the package doctors' Apply
            ' An empty line doctor makes that line take the bill's doctor when it is saved.
            client.Fields("RptProcedReq$ctl02$hfProcDoCode") = ""
            Dim bmcslno = Save(client)
            Dim billNo = Regex.Match(client.Html, "id=""lblBillNo"">([^<]+)<").Groups(1).Value
            ' Printing is enabled once the bill has been saved.
            Assert.DoesNotMatch("id=""btnPrint""[^>]*disabled", client.Html)
            Dim html = client.GetPage("billing.aspx?bmcslno=" & bmcslno)
            Assert.Contains("id=""lblBillNo"">" & billNo & "<", html)
            Assert.Contains("id=""lblNet"">800.00<", html)
            ' The reopened bill lists its two procedures in line order.
            Assert.Equal({"PD001", "PD003"}, Regex.Matches(html, "hidProcdreCode""[^>]*value=""([^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
            Assert.Equal({"D002", "D001"}, {client.Fields("RptProcedReq$ctl01$hfProcDoCode"), client.Fields("RptProcedReq$ctl02$hfProcDoCode")}) ' the line's own doctor, else the bill's
            ' Saved again, a bill keeps what was paid by card on it; the cash is the rest.
            client.PostBack("btValidate", New Dictionary(Of String, String) From {{"hfbmncard", "300.00"}})
            client.GetPage("billing.aspx?bmcslno=" & bmcslno)
            ' The card amount kept on the bill is 300.00, so the cash is the 800.00 net less
            ' 300.00, which is 500.00.
            Assert.Equal({"300.00", "500.00"}, {client.Fields("hfbmncard"), client.Fields("hfbmncash")})
            Cancel(client)
        End Using
    End Sub

    <Fact>
    Public Sub HeldBillLoadsBackAndGoesOnceBilled()
        Using client = WithLines()
            client.PostBack("ddlBill", New Dictionary(Of String, String) From {{"ddlBill", "R"}})
            client.Fields("hidCustCode") = "CU03" ' typed in the customer box
            client.PostBack("btAmount", New Dictionary(Of String, String) From {{"hfindex", "1"}, {"RptProcedReq$ctl01$lblDiscPercentage", "10"}})
            client.PostBack("btGetTax", New Dictionary(Of String, String) From {{"hfindex", "2"}, {"RptProcedReq$ctl02$lblTax", "TX01"}})
            ' Hold first runs the page's HoldBill script, and the hold is stored only by the
            ' second post with its remarks.
            Assert.Contains("HoldBill();", client.PostBack("btnHold"))
            Assert.Contains("ShowError('Information','Bill held')", client.PostBack("btnHoldSave", New Dictionary(Of String, String) From {{"txtRemarks", "Patient went for cash"}}))
            ' Once the bill is held, the grid holds no bill lines.
            Assert.DoesNotContain("hidProcdreCode", client.Html)
            client.GetPage("billing.aspx")
            client.PostBack("btSearch", New Dictionary(Of String, String) From {{"txtPatientID", "MH000011"}})
            ' The hold list comes back as JSON, and this hold's serial is picked out by its
            ' remarks.
            Dim holdSlno = Regex.Match(client.PostBack("btnHoldDetails"), """HOLD_SLNO"":(\d+),[^}]*""HDC_REMARKS"":""Patient went for cash""").Groups(1).Value
            Assert.NotEqual("", holdSlno)
            client.PostBack("btnHoldDetails", New Dictionary(Of String, String) From {{"hdnHoldSlno", holdSlno}})
            ' As held: a Credit bill of CU03 with 10% off the blood count and the X-ray taxed under TX01.
            Assert.Equal({"R", "CU03", "10.00", "270.00", "TX01", "90.00"}, {client.Fields("ddlBill"), client.Fields("hidCustCode"), client.Fields("RptProcedReq$ctl01$lblDiscPercentage"),
                         client.Fields("RptProcedReq$ctl01$hidNtAmt"), client.Fields("RptProcedReq$ctl02$hidTaxCode"), client.Fields("RptProcedReq$ctl02$hidtaxamt")})
            ' 770.00 is the 800.00 total less the 30.00 taken off the 300.00 blood count, and
            ' 90.00 is TX01's amount on the X-ray.
            Assert.Matches("id=""lblNet"">770.00<[\s\S]*id=""lblTax"">90.00<", client.Html)
            Save(client)
            ' Billing a held bill removes its entry from the hold list.
            Assert.DoesNotContain("""HOLD_SLNO"":" & holdSlno & ",", client.PostBack("btnHoldDetails"))
            Cancel(client)
        End Using
    End Sub

    <Fact>
    Public Sub CancelledBillShowsCancelled()
        Using client = WithLines()
            Dim bmcslno = Save(client)
            Using clerk As New PageClient()
                clerk.SignIn("U002", "MH01", "OU01", "CN01")
                ' The clerk opens the same bill in a separate session; U002 lacks the right to
                ' cancel.
                clerk.GetPage("billing.aspx?bmcslno=" & bmcslno)
                Assert.Contains("ShowError('Warning','You have no right to cancel a bill')", Cancel(clerk))
            End Using
            ' Without cancel remarks, the cancellation is refused even for the user who holds the
            ' right.
            Assert.Contains("ShowError('Warning','Enter the reason for cancellation')", client.PostBack("btDeleteBill"))
            Assert.Contains("ShowError('Information','Bill cancelled')", Cancel(client))
            ' Opened again by its serial, the bill is labelled as cancelled.
            Assert.Matches("id=""lblCancel""[^>]*>Cancelled<", client.GetPage("billing.aspx?bmcslno=" & bmcslno))
        End Using
    End Sub

    <Fact>
    Public Sub LockIsReleased()
        Using cashier = WithLines(), clerk As New PageClient()
            Dim url = "billing.aspx?bmcslno=" & Save(cashier)
            clerk.SignIn("U002", "MH01", "OU01", "CN01")
            ' The saved bill stays locked by the cashier, so another user opening it is warned.
            Assert.Contains("ShowError('Warning','Bill is locked by cashier')", clerk.GetPage(url))
            ' Only the user holding the lock may release it.
            Assert.Contains("ShowError('Warning','The bill has no lock of yours')", clerk.PostBack("btnReleaseLock"))
            Assert.Contains("ShowError('Information','Lock released')", cashier.PostBack("btnReleaseLock"))
            Assert.DoesNotContain("Bill is locked by", clerk.GetPage(url))
            ' The clerk, which opened the bill last, releases its lock before the cashier cancels
            ' the bill.
            clerk.PostBack("btnReleaseLock")
            Cancel(cashier)
        End Using
    End Sub
End Class
