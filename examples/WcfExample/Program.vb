Imports System.Configuration
Imports System.ServiceModel
Imports SolviLix.WcfSBLL
Imports Model.ARP.GatherAccount

''' <summary>
''' Calls the ERP's WCF contracts over BasicHttpBinding, each at the address its setting names.
''' The stand-in service (stubs/WcfService) is hosted in this process at those addresses.
''' </summary>
Module Program
    Sub Main()
        Dim AccountAddress As String = ConfigurationManager.AppSettings("AccountManagerAddress")
        Dim SALAddress As String = ConfigurationManager.AppSettings("SALManagerAddress")
        ' The host must be open before the channels below are called. The Finally block closes it
        ' even when a call throws.
        Dim Host As ServiceHost = WcfService.StandInService.Open(AccountAddress, SALAddress)
        Try
            ' Each channel uses a default BasicHttpBinding, which is the same binding the host
            ' gives its endpoints, so both sides must be changed together.
            Dim Accounts As IAccountManager = New ChannelFactory(Of IAccountManager)(New BasicHttpBinding(), AccountAddress).CreateChannel()
            Dim SAL As ISALManager = New ChannelFactory(Of ISALManager)(New BasicHttpBinding(), SALAddress).CreateChannel()

            Dim Code As String = Accounts.getAccountNewOrderCode("SK", Today)
            Console.WriteLine("getAccountNewOrderCode: " & Code)
            Dim ReErr As String = ""
            Dim Done As Boolean = Accounts.insertAccount(New GatherAccountInfo With {.OrderSort = "SK", .OrderCode = Code, .OrderDate = Today, .BuyerCode = "B001"}, ReErr)
            Console.WriteLine("insertAccount: " & Done & " " & ReErr)

            Dim NewCode As String = ""
            ' The order code passed is XS-, then the current month as yyyyMM, then -0001. NewCode
            ' and ReErr come back ByRef, and True asks for the new receipt to be checked as well.
            Done = SAL.BuildGetAccount("XS", "XS-" & Today.ToString("yyyyMM") & "-0001", NewCode, True, ReErr)
            Console.WriteLine("ISALManager.BuildGetAccount: " & Done & " " & NewCode & " " & ReErr)

            ' Lists the receipts of sort SK, including the one inserted above and the one that
            ' BuildGetAccount made.
            For Each Info As GatherAccountInfo In Accounts.getAccountInfoCollection(" and OrderSort='SK'")
                Console.WriteLine("getAccountInfoCollection: " & Info.OrderSort & " " & Info.OrderCode & " " & Info.OrderDate.ToString("yyyy-MM-dd") & " " & Info.BuyerCode & " checked=" & Info.CheckBool)
            Next
        Finally
            Host.Close()
        End Try
    End Sub
End Module
