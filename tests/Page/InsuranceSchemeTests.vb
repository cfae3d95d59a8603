Imports System.Text.RegularExpressions

''' <summary>
''' Job 7, insurance and scheme, and its handlers (btnInsSelect, btnScheme, btSchemeDetails,
''' btCreditlimit), through the running site. MH000003's bill holds its pending blood count
''' (PD001) and lipid profile (PD002) under insurance 1 and scheme SC01; its insurance 3 has scheme
''' SC02, which covers only the blood count, and customer CU04 with a credit limit of 200.
''' </summary>
Public Class InsuranceSchemeTests
    ''' <summary>Signs in, searches the patient and selects its pending procedures into bill lines.</summary>
    Private Shared Function OpenBill(ptNo As String) As PageClient
        Dim client As New PageClient()
        client.SignIn("U001", "MH01", "OU01", "CN01")
        client.PostBack("btSearch", New Dictionary(Of String, String) From {{"txtPatientID", ptNo}})
        client.PostBack("btSelect")
        Return client
    End Function

    ''' <summary>Fields name of bill lines 1 and 2.</summary>
    Private Shared Function Lines(client As PageClient, name As String) As String()
        Return {client.Fields("RptProcedReq$ctl01$" & name), client.Fields("RptProcedReq$ctl02$" & name)}
    End Function

    Private Shared Function Total(html As String, id As String) As String
        Return Regex.Match(html, "id=""" & id & """>([^<]*)<").Groups(1).Value
    End Function

    ''' <summary>Opens the insurance list and posts btnInsSelect with insurance 3 ticked instead of 1.</summary>
    Private Shared Function SelectInsurance3(client As PageClient) As String
        client.PostBack("btnInsurance")
        client.Fields.Remove("rptinsurancelist$ctl01$chkSelect")
        Return client.PostBack("btnInsSelect", New Dictionary(Of String, String) From {{"rptinsurancelist$ctl02$chkSelect", "on"}})
    End Function

    <Fact>
    Public Sub InsuranceListAndChangeOfSchemeRecheckTheLines()
        Using client = OpenBill("MH000003")
            Assert.Equal({"280.00", "600.00"}, Lines(client, "hidrte")) ' SC01's rates
            Assert.Contains("$('#btnInsurance').css('visibility','visible')", client.Html) ' a credit bill at the diagnostic centre shows it
            Dim html = client.PostBack("btnInsurance")
            Assert.Contains("Insurance();", html)
            Assert.Contains("<label id=""lbltpa"">Sample TPA Services</label>", html)
            Assert.Equal("3", client.Fields("rptinsurancelist$ctl02$hdninsslno1"))
            Assert.True(client.Fields.ContainsKey("rptinsurancelist$ctl01$chkSelect")) ' the bill's insurance is ticked

            html = client.PostBack("btnChangeScheme", New Dictionary(Of String, String) From {{"hfSchemeCode", "SC02"}})
            Assert.Equal({"290.00", "650.00"}, Lines(client, "hidrte"))
            Assert.Equal({"Y", "N"}, Lines(client, "hidInsur"))
            Assert.Equal("650.00", Total(html, "lblNonInsured"))
        End Using
    End Sub

    <Fact>
    Public Sub InsuranceTickedInTheListBecomesTheBills()
        Using client = OpenBill("MH000003")
            Dim html = SelectInsurance3(client)
            Assert.Equal({"3", "3", "SC02", "CU04", "Sample TPA Services"},
                         {client.Fields("hidinsslno"), client.Fields("hfinsslno"), client.Fields("hfSchemeCode"), client.Fields("hidCustCode"), client.Fields("txtCustomer")})
            Assert.Contains("value=""Basic Cover Scheme""", html)
            Assert.False(client.Fields.ContainsKey("rptinsurancelist$ctl01$chkSelect"))
            Assert.True(client.Fields.ContainsKey("rptinsurancelist$ctl02$chkSelect"))
            Assert.Equal({"290.00", "650.00"}, Lines(client, "hidrte"))
            Assert.Equal({"72.50", "0.00"}, Lines(client, "hidCoPAmt")) ' insurance 3's OP co-payment of 25%
            Assert.Equal("217.50", Total(html, "lblCreditAmount"))
            Assert.Contains("Credit limit 200.00, available 200.00", html)
        End Using
    End Sub

    <Fact>
    Public Sub CreditLimitCheckedAgainstTheBill()
        Using client = OpenBill("MH000003")
            Assert.DoesNotContain("ShowError(", client.PostBack("", New Dictionary(Of String, String) From {{"btCreditlimit", "Credit Limit"}}))
            SelectInsurance3(client)
            Dim html = client.PostBack("", New Dictionary(Of String, String) From {{"btCreditlimit", "Credit Limit"}})
            Assert.Contains("ShowError('Warning','Credit limit of Sample TPA Services exceeded: 217.50 of 200.00 available.')", html)
            Assert.Contains("Credit limit 200.00, available 200.00", html)
        End Using
    End Sub

    <Fact>
    Public Sub SchemeNamedIsAppliedToEveryLine()
        Using client = OpenBill("MH000001") ' cash patient without a scheme
            Assert.Equal({"300.00", "300.00"}, Lines(client, "hidrte"))
            Dim html = client.PostBack("btnScheme", New Dictionary(Of String, String) From {{"txtScheme", "corporate health scheme"}})
            Assert.Equal({"SC01", "Corporate Health Scheme"}, {client.Fields("hfSchemeCode"), client.Fields("txtScheme")})
            Assert.Equal({"0.00", "1204.00"}, {Total(html, "lblCreditAmount"), Total(html, "lblPatientPay")}) ' a cash bill is the patient's to pay
            Assert.Equal({"252.00", "252.00"}, Lines(client, "hidNtAmt")) ' 280 less SC01's 10% on both blood count lines
            Assert.Equal({"Y", "Y"}, Lines(client, "hidInsur"))
            Assert.Contains("ShowError('Warning','No such scheme.')", client.PostBack("btnScheme", New Dictionary(Of String, String) From {{"txtScheme", "No Such"}}))
            client.PostBack("btnScheme", New Dictionary(Of String, String) From {{"txtScheme", ""}})
            Assert.Equal({"", "300.00"}, {client.Fields("hfSchemeCode"), Lines(client, "hidNtAmt")(0)})
        End Using
    End Sub

    <Fact>
    Public Sub SchemeDetailsShowCoverCopaymentAndDeduction()
        Using client = OpenBill("MH000003")
            Dim html = client.PostBack("btSchemeDetails")
            Assert.Contains("ShowError('Corporate Health Scheme',", html)
            ' SC01 bills the blood count at 280 less 10% (252) and the lipid profile at 600 less 5% (570); insurance 1
            ' deducts 100 a line and takes its laboratory co-payment of 15% of the rest.
            Assert.Contains("\u003ctd\u003eYes\u003c/td\u003e\u003ctd\u003e15.00\u003c/td\u003e\u003ctd\u003e22.80\u003c/td\u003e\u003ctd\u003e100.00\u003c/td\u003e", html)
            Assert.Contains("Covered 528.70, co-payment 93.30, deduction 200.00", html)
        End Using
        Using client = OpenBill("MH000001")
            Assert.Contains("ShowError('Warning','The bill has no scheme.')", client.PostBack("btSchemeDetails"))
        End Using
    End Sub
End Class
