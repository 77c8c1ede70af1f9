/*
 * Starts the program by handing its command-line arguments to the shared MyApplication.
 */
using System;

namespace sollaDor
{
    internal static class Program
    {
        [STAThread]
        private static void Main(string[] args)
        {
            My.MyProject.Application.Run(args);
        }
    }
}
