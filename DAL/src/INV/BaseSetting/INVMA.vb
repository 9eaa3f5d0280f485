Namespace INV.BaseSetting
    Public Interface IINVMA
        Function Delete(ParamArray Args As Object()) As Object
        Function Exist(ParamArray Args As Object()) As Object
        Function GetBzJs(ParamArray Args As Object()) As Object
        Function Insert(ParamArray Args As Object()) As Object
        Function InsertInData(ParamArray Args As Object()) As Object
        Function ReBatchGoodsBool(ParamArray Args As Object()) As Object
        Function ReBatchGoodsPayBool(ParamArray Args As Object()) As Object
        Function ReCheckExcessPayNum(ParamArray Args As Object()) As Object
        Function ReControlBool(ParamArray Args As Object()) As Object
        Function ReCreditPriceDtab(ParamArray Args As Object()) As Object
        Function ReExcessGetNum(ParamArray Args As Object()) As Object
        Function ReExcessPayNum(ParamArray Args As Object()) As Object
        Function ReInControlBool(ParamArray Args As Object()) As Object
        Function ReSinleDataBool(ParamArray Args As Object()) As Object
        Function ReStockNum(ParamArray Args As Object()) As Object
        Function ReadPic(ParamArray Args As Object()) As Object
        Function ReiUnitPrice(ParamArray Args As Object()) As Object
        Function Update(ParamArray Args As Object()) As Object
        Function UpdateMaState(ParamArray Args As Object()) As Object
        Function WritePic(ParamArray Args As Object()) As Object
        Function getAllINVMAInfoCollection(ParamArray Args As Object()) As Object
        Function getColData(ParamArray Args As Object()) As Object
        Function getColDtab(ParamArray Args As Object()) As Object
        Function getColDtabSingle(ParamArray Args As Object()) As Object
        Function getCriterionSalUnitPriceDtab(ParamArray Args As Object()) As Object
        Function getINVMADataCollection(ParamArray Args As Object()) As Object
        Function getINVMAInfoCollection(ParamArray Args As Object()) As Object
        Function getInventoryListReportDtab(ParamArray Args As Object()) As Object
        Function getReportDtab(ParamArray Args As Object()) As Object
        Function getReportDtab1(ParamArray Args As Object()) As Object
        Function getSafetyStockwReportDtab(ParamArray Args As Object()) As Object
    End Interface
    Public Class INVMA
        Implements IINVMA
        Public Shared Function Create() As INVMA
            Return New INVMA
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object Implements IINVMA.Delete
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function Exist(ParamArray Args As Object()) As Object Implements IINVMA.Exist
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function GetBzJs(ParamArray Args As Object()) As Object Implements IINVMA.GetBzJs
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object Implements IINVMA.Insert
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function InsertInData(ParamArray Args As Object()) As Object Implements IINVMA.InsertInData
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReBatchGoodsBool(ParamArray Args As Object()) As Object Implements IINVMA.ReBatchGoodsBool
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReBatchGoodsPayBool(ParamArray Args As Object()) As Object Implements IINVMA.ReBatchGoodsPayBool
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReCheckExcessPayNum(ParamArray Args As Object()) As Object Implements IINVMA.ReCheckExcessPayNum
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReControlBool(ParamArray Args As Object()) As Object Implements IINVMA.ReControlBool
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReCreditPriceDtab(ParamArray Args As Object()) As Object Implements IINVMA.ReCreditPriceDtab
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReExcessGetNum(ParamArray Args As Object()) As Object Implements IINVMA.ReExcessGetNum
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReExcessPayNum(ParamArray Args As Object()) As Object Implements IINVMA.ReExcessPayNum
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReInControlBool(ParamArray Args As Object()) As Object Implements IINVMA.ReInControlBool
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReSinleDataBool(ParamArray Args As Object()) As Object Implements IINVMA.ReSinleDataBool
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReStockNum(ParamArray Args As Object()) As Object Implements IINVMA.ReStockNum
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReadPic(ParamArray Args As Object()) As Object Implements IINVMA.ReadPic
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function ReiUnitPrice(ParamArray Args As Object()) As Object Implements IINVMA.ReiUnitPrice
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object Implements IINVMA.Update
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function UpdateMaState(ParamArray Args As Object()) As Object Implements IINVMA.UpdateMaState
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function WritePic(ParamArray Args As Object()) As Object Implements IINVMA.WritePic
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getAllINVMAInfoCollection(ParamArray Args As Object()) As Object Implements IINVMA.getAllINVMAInfoCollection
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getColData(ParamArray Args As Object()) As Object Implements IINVMA.getColData
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getColDtab(ParamArray Args As Object()) As Object Implements IINVMA.getColDtab
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getColDtabSingle(ParamArray Args As Object()) As Object Implements IINVMA.getColDtabSingle
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getCriterionSalUnitPriceDtab(ParamArray Args As Object()) As Object Implements IINVMA.getCriterionSalUnitPriceDtab
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getINVMADataCollection(ParamArray Args As Object()) As Object Implements IINVMA.getINVMADataCollection
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getINVMAInfoCollection(ParamArray Args As Object()) As Object Implements IINVMA.getINVMAInfoCollection
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getInventoryListReportDtab(ParamArray Args As Object()) As Object Implements IINVMA.getInventoryListReportDtab
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getReportDtab(ParamArray Args As Object()) As Object Implements IINVMA.getReportDtab
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getReportDtab1(ParamArray Args As Object()) As Object Implements IINVMA.getReportDtab1
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getSafetyStockwReportDtab(ParamArray Args As Object()) As Object Implements IINVMA.getSafetyStockwReportDtab
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
    End Class
End Namespace
