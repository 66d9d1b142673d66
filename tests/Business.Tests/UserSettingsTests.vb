Imports JalnoRen.Business
Imports NortaNix

' The log-in's last step: the user's settings from the user's row that the user validation reads.
Public Class UserSettingsTests

    <Fact>
    Public Sub TheUsersRowSetsTheVendorGroupThatRestrictsHisVendors()
        Dim ds As New DataSet
        With ds.Tables.Add("SuUser").Columns
            .Add(SU.Fields.UserKey.ToString, GetType(Integer))
            .Add(SU.Fields.VendorGroupKey.ToString, GetType(Integer))
        End With
        Dim user = ds.Tables(0).Rows.Add(7, 12)
        Dim f As New Functions
        f.UserSettings(ds)
        Assert.Equal(12, SystemSettings.VendorGroupKey)
        ' The next user to log in has no vendor group: he sees every vendor.
        user(SU.Fields.VendorGroupKey.ToString) = DBNull.Value
        f.UserSettings(ds)
        Assert.Equal(0, SystemSettings.VendorGroupKey)
    End Sub
End Class
