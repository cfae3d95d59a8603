Imports Cylaza.Mediware.CAS.Domain

''' <summary>Job 9: the columns of a saved bill that opening (LoadBilledDeatils) and cloning (LoadBillForClone) read beyond the lines.</summary>
<Collection("Database")>
Public Class SavedBillColumnsTests
    <Fact> Public Sub ASavedBillGivesItsBankAndEachLinesPackageFlag()
        Dim card As DataRow = New BillingBLL().BL_BilledDetails("2", "N").Rows(0)
        Assert.Equal({"State Bank", "Y", "PK01"}, {card("BMC_NAME"), card("PK"), card("Pkcode")})
        Dim cash As DataRow = New BillingBLL().BL_BilledDetails("1", "N").Rows(0)
        Assert.Equal({DBNull.Value, "N"}, {cash("BMC_NAME"), cash("PK")})
    End Sub
End Class
