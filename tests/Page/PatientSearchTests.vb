''' <summary>Job 3: a patient searched by number (the patient box's change clicks btSearch in UpdatePanel1).</summary>
Public Class PatientSearchTests
    Private Shared Function Search(client As PageClient, ptNo As String) As String
        ' Reloading first resets Fields to a fresh form, so a search never posts the previous
        ' patient's values.
        client.GetPage("billing.aspx")
        ' Posted as the partial update the patient box triggers; Fields then holds the header
        ' values from the delta's panel.
        Return client.AsyncPostBack("UpdatePanel1", "btSearch", New Dictionary(Of String, String) From {{"txtPatientID", ptNo}})
    End Function

    <Fact>
    Public Sub FillsTheHeaderOrWarns()
        Using client As New PageClient()
            client.SignIn("U001", "MH01", "OU01", "CN01")
            Dim delta = Search(client, "MH000001")
            ' These values come from Fields, which the delta's panel refilled, not from the delta
            ' text.
            Assert.Equal("Rahul Sharma", client.Fields("txtPatientName"))
            Assert.Equal("12 MG Road", client.Fields("txtAddress1"))
            Assert.Equal("M", client.Fields("cmbGender"))
            Assert.Equal("Anil Kumar", client.Fields("txtDoctor"))
            Assert.Equal("Ravi Menon", client.Fields("txtRefDoctor"))
            Assert.Contains("id=""lblBillMode"">OP<", delta)
            Assert.DoesNotContain("ShowError(", delta)

            Assert.Contains("ShowError('Warning','No such patient.')", Search(client, "MH999999"))
            Assert.Contains("ShowError('Warning','Patient expired.')", Search(client, "MH000006"))
            Assert.Contains("ShowError('Warning','Patient blocked. ", Search(client, "MH000005"))
            delta = Search(client, "MH000004")
            ' Note the two spaces after Rs. in the due text.
            Assert.Contains("due of Rs.  1500.00", delta)
            Assert.Contains("PatientDue('N')", delta)
            Assert.Contains("id=""lblAvailableDiscount"">250<", delta)
            ' The next patient, with no available discount, does not show the previous one's.
            Assert.DoesNotContain("lblAvailableDiscount", client.AsyncPostBack("UpdatePanel1", "btSearch", New Dictionary(Of String, String) From {{"txtPatientID", "MH000001"}}))
            ' A complimentary bill's type is mandatory, so its box stays open.
            delta = Search(client, "MH000008")
            ' M is the complimentary bill type's value in ddlBill.
            Assert.Equal("M", client.Fields("ddlBill"))
            ' The customer box must be marked Mandatory and must not carry disabled.
            Assert.Matches("<input name=""txtCustomer""[^>]*class=""Mandatory""[^>]*/>", delta)
            Assert.DoesNotMatch("<input name=""txtCustomer""[^>]*disabled", delta)
        End Using
    End Sub
End Class
