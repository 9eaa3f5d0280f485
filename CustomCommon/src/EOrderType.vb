''' <summary>
''' Document-type codes with explicit, non-sequential values that stay fixed if members are
''' reordered. Several cost entries append 2 to another code, as 23 becomes 232, and 到款核销 is the
''' only member set to 1.
''' </summary>
Public Enum EOrderType
    销货单 = 23
    销货成本 = 232
    销退单 = 24
    销退成本 = 242
    库存交易单 = 11
    成本开账或调整单 = 17
    报废单 = 18
    领料单 = 54
    退料单 = 56
    生产入库单 = 58
    委外进费用 = 59
    委外退费用 = 5010
    委外进成本 = 592
    委外退成本 = 50102
    ''' <summary>
    ''' 销售发票
    ''' </summary>
    销售发票 = 61
    销货成本销售发票 = 612
    其他应收单 = 6011
    收款单 = 63
    ''' <summary>
    ''' 到款核销
    ''' </summary>
    到款核销 = 1
    应收账款调汇单 = 6017
    坏账准备单 = 6015
    坏账处理单 = 6016
    进货单 = 34
    退货单 = 35
    暂估成本核算单 = 7017
    采购发票 = 71
    其他应付单 = 7011
    付款单 = 73
    应付账款调汇单 = 7015
End Enum
