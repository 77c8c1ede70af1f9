using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using sollaDor.My;

namespace sollaDor
{
    public partial class frmWait
    {
        /// <summary>
        /// Fifteen ticks is the lifetime budget; at the 2000 ms interval set in Load, the helper
        /// runs about 30 seconds before closing.
        /// </summary>
        public frmWait()
        {
            Load += frmWait_Load;
            iLoopCount = 0;
            bFound = false;
            iLoopCountAllowed = 15;
            bTopPositionSet = false;
            InitializeComponent();
        }

        private int iLoopCount;
        private bool bFound;
        private int iLoopCountAllowed;
        private bool bTopPositionSet;

        [DllImport("user32.dll", EntryPoint = "SetForegroundWindow", CharSet = CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
        public static extern int SetForegroundWindow(IntPtr hWnd);

        [DllImport("user32.dll", EntryPoint = "FindWindow", CharSet = CharSet.Auto, SetLastError = true)]
        public static extern int FindWindow([MarshalAs(UnmanagedType.VBByRefStr)] ref string lpClassName, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpWindowName);

        [DllImport("user32.dll", EntryPoint = "SetActiveWindow", CharSet = CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
        public static extern int SetActiveWindow(IntPtr hWnd);

        [DllImport("user32.dll", EntryPoint = "SetWindowTextA", CharSet = CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
        public static extern int SetWindowTextA(IntPtr hWnd, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpString);

        [DllImport("user32", EntryPoint = "SetWindowPos", CharSet = CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
        public static extern bool SetWindowPos(IntPtr hWnd, IntPtr hWndInsertAfter, int X, int Y, int cx, int cy, uint uFlags);

        private void oTimer_Tick(object sender, EventArgs e)
        {
            try
            {
                iLoopCount += 1;
                My.MyProject.Application.DoEvents();
                int lngHWnd = 0;
                // Once renamed, the dialog no longer carries its original title, so later ticks
                // must search by the new title or they would never find it again.
                if (bTopPositionSet == false)
                {
                    string strClassToFind = null;
                    string strWindowToFind = "Enter Parameter Values";
                    lngHWnd = FindWindow(ref strClassToFind, ref strWindowToFind);
                }
                else
                {
                    string strClassToFind = null;
                    string strWindowToFind = "Report Runner - Enter Parameter Values";
                    lngHWnd = FindWindow(ref strClassToFind, ref strWindowToFind);
                }

                // FindWindow returns 0 when no window matches.
                if (lngHWnd > 0)
                {
                    {
                        bFound = true;
                        string strNewWindowTitle = "Report Runner - Enter Parameter Values";
                        SetWindowTextA((IntPtr)lngHWnd, ref strNewWindowTitle);
                        SetForegroundWindow((IntPtr)lngHWnd);
                        SetActiveWindow((IntPtr)lngHWnd);
                        // Only the first match calls SetWindowPos. Later ticks still reapply the
                        // title and focus.
                        if (bTopPositionSet == false)
                        {
                            SetWindowPos((IntPtr)lngHWnd, IntPtr.Zero, 0, 0, 0, 0, 0x0003); // HWND_TOP, SWP_NOSIZE | SWP_NOMOVE
                            bTopPositionSet = true;
                            bFound = false;
                        }

                        // A found window does not end the loop early. The title and focus are
                        // reasserted every tick until the budget runs out.
                        if (iLoopCount >= iLoopCountAllowed)
                        {
                            oTimer.Stop();
                            Close();
                        }
                    }
                }
                else if (iLoopCount >= iLoopCountAllowed)
                {
                    oTimer.Stop();
                    Close();
                }
            }
            catch (Exception ex)
            {
                // Any failure while polling closes the form instead of surfacing an error.
                ProjectData.SetProjectError(ex);
                Exception exc = ex;
                Close();
                ProjectData.ClearProjectError();
            }
        }

        private void frmWait_Load(object sender, EventArgs e)
        {
            // Hidden on load and also placed at -1000,-1000 by the designer, so nothing shows
            // while it polls.
            Visible = false;
            string sCommandArgs = "";
            if (Environment.CommandLine.Length > 0)
            {
                sCommandArgs = Environment.CommandLine.ToString();
                // Quotes are stripped first so a quoted executable path cannot join the
                // instruction.
                sCommandArgs = jnReplaceCharacters(sCommandArgs, @"""", @"");
                sCommandArgs = Strings.Trim(sCommandArgs);
                // Environment.CommandLine includes the executable path, so the instruction is the
                // second part after splitting on "rrutil_" (case-insensitive). For example,
                // app.exe rrutil_find_parameter_window splits into "app.exe " and
                // "find_parameter_window", and the prefix is put back in lowercase.
                sCommandArgs = "rrutil_" + jnGetDelimitedWordCaseIgnoreCase(sCommandArgs, 2, "rrutil_");
            }

            // The comparison is case-sensitive and exact, so extra arguments after the instruction
            // fall to the message branch.
            if (Operators.CompareString(sCommandArgs, "rrutil_find_parameter_window", false) == 0)
            {
                // waiting long enough to wait for them to leave the window open (short enough that it doesn't override someone else)
                oTimer.Interval = 2000;
                oTimer.Start();
            }
            else
            {
                Interaction.MsgBox("This is a special Report Runner utility application, and it will perform tasks based on special command line instructions (that we send from our software). If you have additional questions, please contact Support.", MsgBoxStyle.Information, "Report Runner Utilities");
                Close();
            }
        }

        private string jnGetDelimitedWordCaseIgnoreCase(string strStringIn, int lngIndex, string chrDelimit)
        {
            string jnGetDelimitedWordCaseIgnoreCaseRet;
            // If the delimiter is absent, any index above 1 gives an empty string.
            if (jnIsStringFoundInAnotherString(strStringIn, chrDelimit) == false & lngIndex > 1)
            {
                jnGetDelimitedWordCaseIgnoreCaseRet = "";
            }
            else
            {
                lngIndex -= 1;
                string[] straryVariousParts = System.Text.RegularExpressions.Regex.Split(strStringIn, chrDelimit, System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                if (straryVariousParts.Length >= lngIndex & Operators.CompareString(strStringIn.Trim(), "", false) != 0)
                {
                    jnGetDelimitedWordCaseIgnoreCaseRet = straryVariousParts[lngIndex].ToString();
                }
                else
                {
                    jnGetDelimitedWordCaseIgnoreCaseRet = "";
                }
            }

            return jnGetDelimitedWordCaseIgnoreCaseRet;
        }

        private bool jnIsStringFoundInAnotherString(string strStringToSearchWithin, string strStringToSearchFor)
        {
            bool jnIsStringFoundInAnotherStringRet = false;
            if (Strings.InStr(strStringToSearchWithin, strStringToSearchFor, Microsoft.VisualBasic.Constants.vbTextCompare) > 0)
            {
                jnIsStringFoundInAnotherStringRet = true;
            }
            else
            {
                jnIsStringFoundInAnotherStringRet = false;
            }

            return jnIsStringFoundInAnotherStringRet;
        }

        private string jnReplaceCharacters(string strStringIn, string strCharactersToFind, string strCharactersToReplaceWith)
        {
            string jnReplaceCharactersRet = "";
            // Empty input returns an empty string without calling Replace.
            if (Operators.CompareString(strStringIn, "", false) != 0)
            {
                // Text comparison with a count of -1 replaces every match regardless of case.
                jnReplaceCharactersRet = Strings.Replace(strStringIn, strCharactersToFind, strCharactersToReplaceWith, 1, -1, Constants.vbTextCompare);
            }

            return jnReplaceCharactersRet;
        }
    }
}
