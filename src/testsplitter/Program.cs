/*
 * Entry point that builds the form with two split containers and shows it.
 */
namespace testsplitter
{
    internal sealed class Program
    {
        public static void Main()
        {
            new Window1().Show();
        }
    }
}
