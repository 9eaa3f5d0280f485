Imports System.ServiceModel
Imports SolviLix.WcfSBLL
Imports Model.ARP.GatherAccount

Public Class WcfTests
    Public Sub New()
        TestDb.Init()
    End Sub

    <Fact>
    Public Sub AccountCallReachesTheBusinessLayerAndReErrComesBack()
        Dim Address As String = "http://127.0.0.1:8732/ERP/AccountManager"
        ' Open hosts the service at both addresses and returns the host, which the test closes.
        Dim Host As ServiceHost = WcfService.StandInService.Open(Address, "http://127.0.0.1:8732/ERP/SALManager")
        Try
            ' The client binding must match the host's, which is BasicHttpBinding here.
            Dim Accounts As IAccountManager = New ChannelFactory(Of IAccountManager)(New BasicHttpBinding(), Address).CreateChannel()
            Dim Code As String = Accounts.getAccountNewOrderCode("TW", #12/5/2026#)
            ' The code from the service equals a direct business-layer call, so the call passes
            ' through.
            Assert.Equal(BLL.ARP.GatherAccount.GatherAccountInfo.Create().getNewOrderCode("TW", #12/5/2026#), Code)
            Dim Info As New GatherAccountInfo With {.OrderSort = "TW", .OrderCode = Code, .BuyerCode = "B1"}
            ' ReErr is preset so the test can show that a successful insert leaves it untouched.
            ' After the failure, its new value does travel back over the channel.
            Dim ReErr As String = "sent"
            Assert.True(Accounts.insertAccount(Info, ReErr))
            Assert.Equal("sent", ReErr)
            Assert.False(Accounts.insertAccount(Info, ReErr))
            ' A duplicate insert fails, and the message names the order sort and code.
            Assert.Equal("单据 TW-" & Code & " 已存在！", ReErr)
            Assert.Equal("B1", Accounts.getAccountInfoCollection(" and OrderCode='" & Code & "'").Single().BuyerCode)
        Finally
            ' Closing the host in Finally releases the port even when an assertion fails.
            Host.Close()
        End Try
    End Sub
End Class
