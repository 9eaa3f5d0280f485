Imports DbHelperSQL
Imports Model.INV.BaseSetting
Namespace INV.BaseSetting
    ''' <summary>
    ''' The units of an item (INVSU): one cUnit holds iRate of the item's base unit INVMA.cUnit.
    ''' </summary>
    Public Class DINVSU
        Public Shared Function Create() As DINVSU
            Return New DINVSU
        End Function

        Public Function getInfo(ByVal cGoodsCode As String, ByVal Filter As String) As INVSUInfo()
            Return Load(Of INVSUInfo, ObjectCollection(Of INVSUInfo))("select * from INVSU where cGoodsCode=@p0" & Cond(Filter) & " order by iRate, cUnit", cGoodsCode).ToArray()
        End Function
        ''' <summary>Deletes the item's units that Filter names (all of them for "").</summary>
        Public Function Delete(ByVal cGoodsCode As String, ByVal Filter As String, ByRef ReErr As String) As Boolean
            Return Run(ReErr, "没有可删除的单位！", New DbOperation("delete from INVSU where cGoodsCode=@p0" & Cond(Filter), cGoodsCode))
        End Function
        Public Function Insert(ByVal mdl As INVSUInfo, ByRef ReErr As String) As Boolean
            Return Insert({mdl}, ReErr)
        End Function
        ''' <summary>All the units in one transaction.</summary>
        Public Function Insert(ByVal mdl() As INVSUInfo, ByRef ReErr As String) As Boolean
            Dim List As New DbOperationList
            List.AddRange(mdl.Select(Function(m) DbHelper.InsertOperation("INVSU", m)))
            Return DbHelper.ExecuteList(List, ReErr)
        End Function
        Public Function Update(ByVal mdl As INVSUInfo, ByRef ReErr As String) As Boolean
            Return Run(ReErr, "单位 " & mdl.cUnit & " 不存在！", DbHelper.UpdateOperation("INVSU", mdl, "cGoodsCode", "cUnit"))
        End Function
        ''' <summary>
        ''' Makes NewUnit, one of the item's units, its base unit: every rate is divided by NewUnit's,
        ''' and the old base unit is kept as a unit. False when the item lacks NewUnit.
        ''' </summary>
        Public Function UpdateUnit(ByVal GoodsCode As String, ByVal NewUnit As String) As Boolean
            Dim Rate As Object = DbHelper.ExecuteScalar("select INVSU_Rate(@p0,@p1)", GoodsCode, NewUnit)
            If Rate Is Nothing OrElse CDec(Rate) = 0 Then Return False
            Dim List As New DbOperationList
            List.Add("insert into INVSU (cGoodsCode, cUnit, iRate) select cMA06, cUnit, 1 from INVMA where cMA06=@p0 and cUnit is not null on conflict do nothing", GoodsCode)
            List.Add("update INVSU set iRate=iRate/@p1 where cGoodsCode=@p0", GoodsCode, CDec(Rate))
            List.Add("update INVMA set cUnit=@p1 where cMA06=@p0", GoodsCode, NewUnit)
            Return DbHelper.ExecuteList(List, "")
        End Function
        ''' <summary>
        ''' True when none of the units in Info is in use, so they may be deleted; a unit is in use as
        ''' the item's base or packing unit or on a document line (INVMA_OrderLine). ReErr names those in use.
        ''' </summary>
        Public Function ReUnitToOrderUseByDelBool(ByVal cGoodsCode As String, ByVal Info() As INVSUInfo, ByRef ReErr As String) As Boolean
            Dim Used = DbHelper.Query("select u from unnest(@p1::text[]) u where exists(select 1 from INVMA where cMA06=@p0 and u in (cUnit, cBzUnit))" &
                                      " or exists(select 1 from INVMA_OrderLine where cGoodsCode=@p0 and cUnit=u)", cGoodsCode,
                                      Info.Select(Function(i) i.cUnit).ToArray()).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray()
            If Used.Length > 0 Then ReErr = "以下单位已使用，不能删除：" & String.Join(",", Used)
            Return Used.Length = 0
        End Function
    End Class
End Namespace
