' Exposes the inventory report queries of DReport to the business layer, and each method returns
' the DataTable that DReport builds. Parameters are forwarded untouched, so filter text, date
' strings and flags reach the data layer exactly as callers send them. Create gives a new Report
' whose methods share no state.
Imports DAL.INV
Imports CustomCommon
Imports System.Data

Namespace INV
    Public Class Report
        Public Shared Function Create() As Report
            Return New Report
        End Function
        '进销存
        Public Function getINVPADReportDtab(ByVal Filter As String) As DataTable
            ' Filter is required here and in every method of this class, with no empty-string
            ' default.
            Return DReport.Create.getINVPADReportDtab(Filter)
        End Function
        Public Function getINVPASReportDtab(ByVal Filter As String) As DataTable
            Return DReport.Create.getINVPASReportDtab(Filter)
        End Function
        ''' <summary>
        ''' The seven movement reports under the heading above share one shape, a single Filter in
        ''' and a table out, so adding another means adding a matching DReport method.
        ''' </summary>
        Public Function getINVTFDReportDtab(ByVal Filter As String) As DataTable
            Return DReport.Create.getINVTFDReportDtab(Filter)
        End Function
        Public Function getINVCSDReportDtab(ByVal Filter As String) As DataTable
            Return DReport.Create.getINVCSDReportDtab(Filter)
        End Function
        Public Function getINVPLDReportDtab(ByVal Filter As String) As DataTable
            Return DReport.Create.getINVPLDReportDtab(Filter)
        End Function
        Public Function getINVAJDReportDtab(ByVal Filter As String) As DataTable
            Return DReport.Create.getINVAJDReportDtab(Filter)
        End Function
        Public Function getINVAJSReportDtab(ByVal Filter As String) As DataTable
            Return DReport.Create.getINVAJSReportDtab(Filter)
        End Function
        '库存
        Public Function getDWHstockDtab(ByVal Filter As String) As DataTable
            ' This is the one stock query that takes only a filter.
            Return DReport.Create.getDWHstockDtab(Filter)
        End Function
        ''' <summary>
        ''' EndDate arrives as a Date, while DateType is a plain Integer. Neither is checked against
        ''' a range here, and PrintPrice is forwarded as is.
        ''' </summary>
        Public Function getStockAgingReportDtab(ByVal Filter As String, _
                                                ByVal EndDate As Date, _
                                                ByVal AreaStr As String, _
                                                ByVal DateType As Integer, _
                                                ByVal PrintPrice As Boolean) As DataTable
            Return DReport.Create.getStockAgingReportDtab(Filter, _
                                                          EndDate, _
                                                          AreaStr, _
                                                          DateType, _
                                                          PrintPrice)
        End Function
        ''' <summary>
        ''' The three flags keep their positions when passed on. Since all are Boolean, reordering
        ''' either signature without the other would silently swap their meaning.
        ''' </summary>
        Public Function getstocksubsidiaryReportDtab(ByVal Filter As String, _
                                                     ByVal PrintCostBool As Boolean, _
                                                     ByVal PrintZeroBool As Boolean, _
                                                     ByVal PrintJYBool As Boolean) As DataTable
            Return DReport.Create.getstocksubsidiaryReportDtab(Filter, _
                                                                PrintCostBool, _
                                                                PrintZeroBool, _
                                                                PrintJYBool)
        End Function

        '库存统计表
        Public Function getINVtabDtab(ByVal Filter As String, _
                                      ByVal PrintType As String, _
                                      ByVal StartDate As String, _
                                      ByVal EndDate As String, _
                                      ByVal PrintDetails As Boolean, _
                                      ByVal PrintPrice As Boolean, _
                                      ByVal SALBool As Boolean, _
                                      ByVal PrintZero As Boolean) As DataTable
            ' StartDate and EndDate are strings, not Dates, and are not parsed in this layer, so
            ' their format is whatever DReport accepts. The four Boolean switches follow in the
            ' same order.
            Return DReport.Create.getINVtabDtab(Filter, _
                                                PrintType, _
                                                StartDate, _
                                                EndDate, _
                                                PrintDetails, _
                                                PrintPrice, _
                                                SALBool, _
                                                PrintZero)
        End Function

        ''' <summary>
        ''' iMonth is an Integer and dDate a string, and both are passed along without checks
        ''' together with the Type text and the two flags.
        ''' </summary>
        Public Function getStockPrimnessReportDtab(ByVal Filter As String, _
                                                   ByVal bZero As Boolean, _
                                                   ByVal bCost As Boolean, _
                                                   ByVal Type As String, _
                                                   ByVal iMonth As Integer, _
                                                   ByVal dDate As String) As DataTable
            Return DReport.Create.getStockPrimnessReportDtab(Filter, _
                                                             bZero, _
                                                             bCost, _
                                                             Type, _
                                                             iMonth, _
                                                             dDate)
        End Function
        '自定义报表
        ''' <summary>
        ''' 自定义报表-库存统计分析表
        ''' </summary>
        ''' <param name="Filter">传入过滤条件</param>
        ''' <param name="bDetails">传入是否按明细显示</param>
        ''' <param name="bCost">传入是否按成本显示</param>
        Public Function getStockStatAnalysisReportDtab(ByVal Filter As String, ByVal bDetails As Boolean, ByVal bCost As Boolean) As DataTable
            ' bDetails and bCost are forwarded unread, so the effect of each lies entirely in
            ' DReport.
            Return DReport.Create.getStockStatAnalysisReportDtab(Filter, bDetails, bCost)
        End Function
        ''' <summary>
        ''' 商品库存明细表
        ''' </summary>
        ''' <param name="Filter">过滤条件</param>
        ''' <param name="StartDate">开始时间</param>
        ''' <param name="PrintPrice">是否打印金额</param>
        ''' <param name="PrintNull">是否打印无期初无发生数据</param>
        Public Function getStockMxReportDtab(ByVal Filter As String, ByVal StartDate As String, ByVal PrintPrice As Boolean, ByVal PrintNull As Boolean) As DataTable
            ' StartDate is again a string here, unlike the Date taken by getStockAgingReportDtab.
            Return DReport.Create.getStockMxReportDtab(Filter, StartDate, PrintPrice, PrintNull)
        End Function
    End Class
End Namespace
