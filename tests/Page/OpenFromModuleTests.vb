''' <summary>Job 2: the page opened from another module by query string, through the running site.</summary>
Public Class OpenFromModuleTests
    Private Shared Function Mode(html As String) As String
        Return Text.RegularExpressions.Regex.Match(html, "id=""lblBillMode"">([^<]*)<").Groups(1).Value
    End Function

    <Fact>
    Public Sub OpensFromOpNursingCasualtyAndDischargeWithTheirCountersModesAndWarnings()
        Using client As New PageClient()
            ' OP console: counter from the query string, OP credit, the console's patient locked.
            client.SignIn("U001", "MH01", "OU01", "CN01")
            Dim html = client.GetPage("billing.aspx?from=op&ptno=MH000001&ptype=OP&OutletCode=OU01&CounterCode=CN02&opno=1&opcslno=1" &
                "&visitslno=1&editmode=N&doccode=D001&docname=Anil%20Kumar&visitdate=" & Date.Today.ToString("dd/MM/yyyy"))
            Assert.Equal("CN02", client.Fields("hfCounter"))
            Assert.Equal("OP", Mode(html))
            Assert.Equal("O", client.Fields("ddlBill"))
            Assert.Contains("disablecontrols();", html)
            Assert.DoesNotContain("ShowError(", html)

            ' Nursing station: an outlet without station parameters warns; the station's lab counter otherwise.
            html = client.GetPage("billing.aspx?module=NS&Pt_No=MH000002")
            Assert.Contains("ShowError('Warning','Set nursing station bill outlet.')", html)
            client.SignIn("U001", "MH01", "NS01", "CN02")
            html = client.GetPage("billing.aspx?module=NS&Pt_No=MH000002")
            Assert.Equal("CN01", client.Fields("hfCounter"))
            Assert.Equal("IP", Mode(html))
            Assert.Contains("id=""lblBedNumber"">101-A<", html)
            Assert.False(client.Fields.ContainsKey("ddlBill")) ' InPatient, locked
            Assert.DoesNotContain("ShowError(", html)
            html = client.GetPage("billing.aspx?Cmodule=NS&Pt_No=MH000001")
            Assert.Contains("ShowError('Warning','Patient not admitted')", html)

            ' Casualty: the session's bill outlet and counter; without an outlet it warns.
            client.SignIn("U001", "MH01", "OU02", "CN02")
            html = client.GetPage("billing.aspx?module=CA")
            Assert.Equal("CN02", client.Fields("hfCounter"))
            Assert.Equal("OU02", client.Fields("hfoucode"))
            Assert.DoesNotContain("ShowError(", html)
            client.SignIn("U001", "MH01", "", "")
            Assert.Contains("ShowError('Warning','Set casualty bill outlet.')", client.GetPage("billing.aspx?module=CA"))
            ' A sign-in that set no outlet or counter at all warns the same, for casualty and radiology.
            client.Http.PostAsync("signin.aspx", New Net.Http.FormUrlEncodedContent(New Dictionary(Of String, String) From {{"user", "U001"}, {"hospital", "MH01"}})).Wait()
            Assert.Contains("ShowError('Warning','Set casualty bill outlet.')", client.GetPage("billing.aspx?module=CA"))
            Assert.Contains("ShowError('Warning','Set radiology bill outlet.')", client.GetPage("billing.aspx?module=RD"))

            ' Discharge billing: counter and outlet from the query string, the discharged admission, IP.
            client.SignIn("U001", "MH01", "OU01", "CN01")
            html = client.GetPage("billing.aspx?from=disbill&cncode=CN02&oucode=OU02&ptno=MH000010&ptype=IP")
            Assert.Equal("CN02", client.Fields("hfCounter"))
            Assert.Equal("IP", Mode(html))
            Assert.Equal("IP000002", client.Fields("hdipno"))
            Assert.False(client.Fields.ContainsKey("ddlBill"))
            Assert.DoesNotContain("ShowError(", html)
        End Using
    End Sub

    <Fact>
    Public Sub LabourRoomBillsAtTheSessionCounter()
        Using client As New PageClient()
            client.SignIn("U001", "MH01", "OU01", "CN02")
            Dim html = client.GetPage("billing.aspx?module=LR")
            Assert.Equal("CN02", client.Fields("hfCounter"))
            Assert.Equal("IP", Mode(html))
        End Using
    End Sub
End Class
