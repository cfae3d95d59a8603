Imports System.Text.RegularExpressions

''' <summary>Job 8: the bill lines' own actions, the linked patient and the patient bill search, through the running site.</summary>
Public Class BillLineTests

    ''' <summary>
    ''' Collects the text of every net label in page order. The pattern needs the id to be the last
    ''' attribute before '&gt;'.
    ''' </summary>
    Private Shared Function Nets(html As String) As String()
        Return Regex.Matches(html, "_lblnetItem_\d+"">([^<]*)<").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    Private Shared Function Label(html As String, id As String) As String
        ' Gives an empty string when the id is absent, because a failed match's group value is
        ' empty.
        Return Regex.Match(html, "id=""" & id & """[^>]*>([^<]*)<").Groups(1).Value
    End Function

    ''' <summary>
    ''' The returned client stays signed in with the patient searched, and the caller disposes it.
    ''' </summary>
    Private Shared Function Searched(patient As String) As PageClient
        Dim client As New PageClient()
        client.SignIn("U001", "MH01", "OU01", "CN01")
        client.PostBack("btSearch", New Dictionary(Of String, String) From {{"txtPatientID", patient}})
        Return client
    End Function

    <Fact>
    Public Sub LinesArePricedSplitRemovedAndCleared()
        Using client = Searched("MH000001")
            Dim html = client.PostBack("btSelect")
            ' Only the dressing's rate may be edited (its procedure allows it, the user has the right).
            Assert.Equal({True, True, True, False}, Regex.Matches(html, "<input name=""RptProcedReq\$ctl0\d\$lblRate""[^>]*>").Cast(Of Match).Select(Function(m) m.Value.Contains("disabled")).ToArray())
            html = client.PostBack("btAmount", New Dictionary(Of String, String) From {{"hfindex", "3"}, {"RptProcedReq$ctl03$lblDiscPercentage", "10"}})
            Assert.Equal({"300.00", "300.00", "450.00", "200.00"}, Nets(html))
            Assert.Equal({"1300.00", "50.00", "1250.00"}, {Label(html, "lblGross"), Label(html, "lblDiscount"), Label(html, "lblNet")})
            html = client.PostBack("btSplitQty", New Dictionary(Of String, String) From {{"hfindex", "3"}, {"RptProcedReq$ctl03$lblunits", "2"}})
            Assert.Equal({"300.00", "300.00", "450.00", "450.00", "200.00"}, Nets(html))
            Assert.Equal("1700.00", Label(html, "lblNet"))
            ' The deleted line is hidden in the page rather than removed. The net drops by its 300
            ' to 1400, all of it for the patient to pay.
            html = client.PostBack("btDeleteBillDetl", New Dictionary(Of String, String) From {{"hfindex", "1"}})
            Assert.Matches("data-slno=""1"" style=""display:none;""", html)
            Assert.Equal({"1400.00", "1400.00"}, {Label(html, "lblNet"), Label(html, "lblPatientPay")})
            html = client.PostBack("btClearGrid")
            ' Clearing the grid removes every line and sets the totals back to zero.
            Assert.Empty(Nets(html))
            Assert.Equal({"0.00", "0.00"}, {Label(html, "lblGross"), Label(html, "lblNet")})
        End Using
    End Sub

    <Fact>
    Public Sub TaxTypedInALineGoesToTheLinesOfItsProcedure()
        Using client = Searched("MH000001")
            client.PostBack("btSelect")
            Dim tax = Function(id As String) New Dictionary(Of String, String) From {{"hfindex", "1"}, {"RptProcedReq$ctl01$lblTax", id}}
            ' An unknown tax code is refused with a warning, and the lines are left untouched.
            Assert.Contains("ShowError('Warning','No such tax')", client.PostBack("btGetTax", tax("TX99")))
            Dim html = client.PostBack("btGetTax", tax("TX02"))
            Assert.Equal({"GST 5%", "GST 5%", "", ""}, PendingProcedureTests.Values(html, "lblTax"))
            Assert.Equal({"TX02", "TX02", "", ""}, PendingProcedureTests.Values(html, "hidTaxCode"))
            Assert.Equal({"15.00", "15.00", "0.00", "0.00"}, PendingProcedureTests.Values(html, "hidtaxamt"))
            ' 5% of 22.00 is 1.10, already even in paise.
            client.PostBack("btSplitQty", New Dictionary(Of String, String) From {{"hfindex", "4"}, {"RptProcedReq$ctl04$lblunits", "0.11"}})
            html = client.PostBack("btGetTax", New Dictionary(Of String, String) From {{"hfindex", "4"}, {"RptProcedReq$ctl04$lblTax", "TX02"}})
            Assert.Equal("1.10", PendingProcedureTests.Values(html, "hidtaxamt")(3))
        End Using
    End Sub

    <Fact>
    Public Sub InsuranceCheckOfALineFollowsTheScheme()
        Using client = Searched("MH000003")
            client.PostBack("btSelect")
            ' The requests' net amounts (950.00) and each credit line's credit part (528.70) count against the limit.
            Assert.Equal("1478.70", client.Fields("hfcreditlimiamt"))
            ' Dropping the checkbox from the posted fields posts it as unticked, and the server
            ' ticks it again because the scheme covers the line.
            client.Fields.Remove("RptProcedReq$ctl01$chkInsured")
            Dim html = client.PostBack("btCheckInsurance", New Dictionary(Of String, String) From {{"hfindex", "1"}})
            Assert.Matches("id=""RptProcedReq_ctl01_chkInsured_0""[^>]*checked", html)
            ' The patient pays the net less the credit part: 822.00 − 528.70 = 293.30.
            Assert.Equal({"822.00", "528.70", "293.30"}, {Label(html, "lblNet"), Label(html, "lblCreditAmount"), Label(html, "lblPatientPay")})
        End Using
    End Sub

    <Fact>
    Public Sub LinkedPatientBecomesTheBillsPatient()
        Using client = Searched("MH000009")
            ' Ticking the first linked patient makes that patient, with its name, the patient of
            ' the bill.
            client.PostBack("btlinked", New Dictionary(Of String, String) From {{"rptlinkedpatient$ctl01$chkcheck", "on"}})
            Assert.Equal({"MH000008", "Baby of Anitha"}, {client.Fields("txtPatientID"), client.Fields("txtPatientName")})
        End Using
    End Sub

    <Fact>
    Public Sub BillChosenInTheBillSearchOpens()
        Using client = Searched("MH000012")
            Assert.Equal("LB/000071", client.Fields("rptPtBillSearch$ctl01$lblProcedurelist"))
            Dim chosen As New Dictionary(Of String, String) From {{"rptPtBillSearch$ctl01$txtApprovalCode", "AUTH-7"}, {"txtreason", ""}}
            ' An approval code with no reason is refused.
            Assert.Contains("Enter the reason and the authority", client.PostBack("btOK", chosen))
            chosen("txtreason") = "Wrong rate"
            Dim html = client.PostBack("btOK", chosen)
            ' Once a reason is given, the chosen bill opens with its number and serial 71, and
            ' with its single 650.00 line.
            Assert.Equal({"LB/000071", "71"}, {Label(html, "lblBillNo"), client.Fields("hdbmcslno")})
            Assert.Equal({"650.00"}, Nets(html))
        End Using
    End Sub
End Class
