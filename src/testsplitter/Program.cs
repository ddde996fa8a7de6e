namespace testsplitter
{
    internal sealed class Program
    {
        public static void Main()
        {
            var instance = new Window1();
            instance.Show();
        }
    }
}
