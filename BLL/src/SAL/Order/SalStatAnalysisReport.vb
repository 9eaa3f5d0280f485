Imports System.Linq
Imports CustomCommon
Imports CustomCommon.Common


Namespace SAL.Order

    ''' <summary>
    ''' Summary order report. Report returns Nothing, so callers must check before using its
    ''' result.
    ''' </summary>
    Public Class SALSafetyReport
        ''' <summary>
        ''' 实例.
        ''' </summary>
        Public Shared Function Create() As SALSafetyReport

            Return New SALSafetyReport
        End Function

        ''' <summary>
        ''' 获取汇总订单统计报表数据
        ''' </summary>
        ''' <param name="Filter"></param>
        ''' <returns></returns>
        Public Function Report(ByVal Filter As String) As DataTable

            Return Nothing
        End Function

    End Class

    Public Class SalStatAnalysisReport


        ''' <summary>
        ''' 实例.
        ''' </summary>
        Public Shared Function Create() As SalStatAnalysisReport

            Return New SalStatAnalysisReport
        End Function
        ''' <summary>
        ''' 获得订单统计分析报表数据
        ''' </summary>
        ''' <param name="BuyerCode"></param>
        ''' <param name="Dep"></param>
        ''' <param name="DateStr"></param>
        ''' <param name="Filter"></param>
        ''' <returns></returns>
        Public Function getReportDtab(ByVal BuyerCode As String, ByVal Dep As String, ByVal DateStr As String, ByVal Filter As String) As DataTable

            ' Returns Nothing for any BuyerCode, Dep, DateStr and Filter. Callers binding it to a
            ' grid must handle Nothing.
            Return Nothing
        End Function
    End Class

    Public Class SalTaxisReport

        ''' <summary>
        ''' 实例.
        ''' </summary>
        Public Shared Function Create() As SalTaxisReport
            Return New SalTaxisReport
        End Function

        ''' <summary>
        ''' 获取订单统计排序数据
        ''' </summary>
        ''' <returns></returns>
        Public Function getReportDtab(ByVal Level As ObjectCollection(Of Model.KeyValue), ByVal BuyerCode As String, ByVal Dep As String, _
                                      ByVal DateStr As String, ByVal Filter As String, ByVal PHType As String, ByVal PM As String, _
                                      Optional ByVal PjCodeBool As Boolean = False) As DataTable

            ' Level, PHType, PM and PjCodeBool do not change the outcome. The result is always
            ' Nothing.
            Return Nothing

        End Function
    End Class
End Namespace
