''' <summary>
''' The business layer's example: adds two customers, each given the next free code, validates one
''' by name and lists them through BLL.CDM.Buyer.BuyerInfo, printing what comes back, then deletes
''' them again. The connection string is ERP in App.config, or ERP_CONNECTION.
''' </summary>
Module Program
    Sub Main()
        Dim Buyers As BLL.CDM.Buyer.BuyerInfo = BLL.CDM.Buyer.BuyerInfo.Create()
        Dim Added As New List(Of Model.CDM.Buyer.BuyerInfo)
        Dim ReErr As String = ""
        For Each Name As String In {"Example buyer A", "Example buyer B"}
            Dim Info As New Model.CDM.Buyer.BuyerInfo With {.BuyerName = Name}
            Console.WriteLine("insert {0}: {1}, code {2} {3}", Name, Buyers.insert(Info, ReErr), Info.BuyerCode, ReErr)
            Added.Add(Info)
        Next
        Dim Found As Model.CDM.Buyer.BuyerInfo = Buyers.ValidateData("Example buyer B")
        Console.WriteLine("validate Example buyer B: {0}", If(Found Is Nothing, "not found", Found.BuyerCode & " " & Found.BuyerName))
        Dim Filter As String = " and BuyerCode in ('" & String.Join("','", Added.Select(Function(b) b.BuyerCode)) & "')"
        For Each Info As Model.CDM.Buyer.BuyerInfo In Buyers.getBuyerInfoCollection(Filter)
            Console.WriteLine("list: {0} {1}", Info.BuyerCode, Info.BuyerName)
        Next
        For Each Info As Model.CDM.Buyer.BuyerInfo In Added
            Console.WriteLine("delete {0}: {1} {2}", Info.BuyerCode, Buyers.delete(Info.BuyerCode, ReErr), ReErr)
        Next
    End Sub
End Module
