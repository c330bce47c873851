''' <summary>
''' Plain data holder; its string fields start as "" rather than Nothing, its flags as False, and
''' all but Response_Code share names with columns of the ntbl_okc_KKOdeme table.
''' </summary>
Public Class KrediKartOdemeBilgileri
    Public Batch_No As String = ""
    Public isReceipt As Boolean
    Public Receipt_Data As String = ""
    Public Response_Code As String = ""
    Public txn_No As String = ""
    Public Pan As String = ""
    Public Bank_ID As String = ""
    Public Discount_Applied As Boolean
    Public isOnline As Boolean
    Public Swipe_Mode As String = ""
    Public BankRef_No As String = ""
    Public Instalment As String = ""
    Public Sequence_Number As String = ""
    Public Bank_Error As String = ""
End Class
