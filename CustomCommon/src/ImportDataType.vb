''' <summary>
''' Three import categories numbered implicitly 0 to 2, so reordering members changes their values.
''' </summary>
Public Enum ImportDataType
    物料信息
    客户信息
    供应商信息
End Enum
