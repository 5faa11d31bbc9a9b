Namespace Cylaza.Sysatro.CAS.Core
    Public Class CollectionBLL
        ''' <summary>A user's cash counter shifts, newest first: STDATE and UCC_STATUS.</summary>
        Public Function GetUserCashCloseBills(ByVal UserCode As String, ByVal BillNo As String) As DataTable
            Return GetTable("SELECT stdate, ucc_status FROM user_cash_counter WHERE usercode = @p0 ORDER BY ucc_slno DESC", UserCode)
        End Function
    End Class
End Namespace
