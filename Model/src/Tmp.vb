Namespace ADM.Worktable
End Namespace
