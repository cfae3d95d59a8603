Imports System.Text.RegularExpressions

''' <summary>Job 4: MH000001's pending request listed, selected into bill lines (btSelect) and shown in detail (btDetailView).</summary>
Public Class PendingProcedureTests
    <Fact>
    Public Sub ListsSelectsIntoLinesAndShowsDetail()
        Using client As New PageClient()
            client.SignIn("U001", "MH01", "OU01", "CN01")
            Dim html = client.PostBack("btSearch", New Dictionary(Of String, String) From {{"txtPatientID", "MH000001"}})
            Assert.Contains("LoadProcedure();", html)
            Assert.Matches("id=""grdproced_ctl02_chkcheck_0""[^>]*checked", html)
            Assert.Equal({"PD001", "PD003", "PD004"}, Values(html, "hdnPendingprocedure_PdCode"))

            html = client.PostBack("btSelect")
            ' The blood count, asked twice, is split into one line of one unit each.
            Assert.Equal({"PD001", "PD001", "PD003", "PD004"}, Values(html, "hidProcdreCode"))
            Assert.Equal({"1.000", "1.000", "1.000", "1.000"}, Values(html, "lblunits"))
            Assert.Equal({"300.00", "300.00", "500.00", "200.00"}, Values(html, "lblRate"))
            Assert.Contains("id=""lblGross"">1300.00<", html)
            Assert.Contains("id=""lblNetAmt"">1300.00<", html)
            Assert.Contains("id=""lblPatientPayable"">1300.00<", html)
            ' The hospital counts the selected requests' net amounts against the credit limit, anew on each selection.
            Assert.Equal("1300.00", client.Fields("hfcreditlimiamt"))
            client.PostBack("btSelect")
            Assert.Equal("1300.00", client.Fields("hfcreditlimiamt"))

            html = client.PostBack("btDetailView")
            Assert.Contains("$('#divPendingList').dialog(", html)
            Assert.Equal({"1"}, Values(html, "hdnPrSlno"))
        End Using
    End Sub

    <Fact>
    Public Sub APartUnitOfALabRequestMakesALineForEachUnitBegun()
        Using client As New PageClient()
            client.SignIn("U001", "MH01", "OU01", "CN01")
            client.PostBack("btSearch", New Dictionary(Of String, String) From {{"txtPatientID", "MH000008"}})
            Assert.Equal({"PD001", "PD001"}, Values(client.PostBack("btSelect"), "hidProcdreCode"))
        End Using
    End Sub

    ''' <summary>The values of the page's inputs whose ID is name_N.</summary>
    Friend Shared Function Values(html As String, name As String) As String()
        Return Regex.Matches(html, "id=""[^""]*_" & name & "_\d+""[^>]*value=""([^""]*)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function
End Class
