Namespace SQLHelper
End Namespace
