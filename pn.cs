using System; using System.Diagnostics;
class T { static void Main() { foreach (var p in Process.GetProcesses()) { try { if (p.ProcessName.ToUpper().StartsWith("REPORT")) Console.WriteLine(p.Id + " " + p.ProcessName + " " + p.StartTime); } catch (Exception e) { Console.WriteLine("EX " + e.Message); } } } }
