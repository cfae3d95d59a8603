Imports System.Text.RegularExpressions

''' <summary>Job 4: the pending list's own buttons on MH000012's requests 71 and 72, through the running site.</summary>
Public Class PendingListTests

    Private Shared Function Pending(html As String, field As String) As String()
        ' Reads hidden inputs whose id ends in field_N, in page order, e.g. a request serial such
        ' as 71.
        Return Regex.Matches(html, field & "_\d+"" type=""hidden"" value=""([^""]*)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    ''' <summary>Ticks only the given items and requests of the pending list.</summary>
    Private Shared Sub Tick(client As PageClient, ParamArray names() As String)
        ' ToList copies the matching keys first, so removing them does not alter the dictionary
        ' while it is being read.
        For Each key In client.Fields.Keys.Where(Function(k) k.EndsWith("$chkIndItem") Or k.EndsWith("$chkAllitem")).ToList()
            client.Fields.Remove(key)
        Next
        ' Each given name posts on like a ticked box, so after Tick only these boxes are posted.
        For Each name In names : client.Fields(name) = "on" : Next
    End Sub

    <Fact>
    Public Sub ItemsAreBilledRemovedAndRequestsCancelled()
        Using client As New PageClient()
            client.SignIn("U001", "MH01", "OU01", "CN01")
            Dim html = client.PostBack("btSearch", New Dictionary(Of String, String) From {{"txtPatientID", "MH000012"}})
            Assert.Equal({"71", "72"}, Pending(html, "hdnPrSlno"))
            Tick(client, "rptPendingHead$ctl01$rptPendingDetail$ctl02$chkIndItem")
            ' Selecting one ticked item bills just that item: a single line of 650.00.
            html = client.PostBack("btSelectItem")
            Assert.Equal({"650.00"}, Regex.Matches(html, "_lblnetItem_\d+"">([^<]*)<").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray())
            Tick(client, "rptPendingHead$ctl01$rptPendingDetail$ctl01$chkIndItem")
            ' Deleting the other ticked item leaves PD002 and PD003 pending.
            html = client.PostBack("btDeleteItem")
            Assert.Equal({"PD002", "PD003"}, Pending(html, "hdnPendingprocedure_PdCode"))
            ' chkAllitem ticks a whole request; deleting it leaves request 71 with only PD002.
            Tick(client, "rptPendingHead$ctl02$chkAllitem")
            html = client.PostBack("btDeleteRequest")
            Assert.Equal({"71"}, Pending(html, "hdnPrSlno"))
            Assert.Equal({"PD002"}, Pending(html, "hdnPendingprocedure_PdCode"))
        End Using
    End Sub
End Class
