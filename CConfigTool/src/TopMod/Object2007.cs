namespace TopMod.CodeMod.Object2007
{
    public static class SQLConterMod
    {
        public static string ScreenNmae;
        public static string DbNmae;
        public static string PassWord;
    }
}
