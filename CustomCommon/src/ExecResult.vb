' Serializable two-valued outcome; the default value 0 reads as Succeed.
Imports System.Runtime.Serialization
<DataContract()> Public Enum ExecResult
    <EnumMember()> Succeed = 0
    <EnumMember()> Fail = 1
End Enum
