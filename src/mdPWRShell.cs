using System;
using System.Diagnostics;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace RDS_Shadow
{
    [StandardModule]
    internal sealed class mdPWRShell
    {
        internal static readonly string AddTask = "$taskAction = New-ScheduledTaskAction -Execute '" + EscapeQuotes(My.MyProject.Forms.Form1.appPath) + "' -Argument '--minimized' \r\n$taskAction\r\n$taskTrigger = New-ScheduledTaskTrigger -AtLogon -User '" + EscapeQuotes(My.MyProject.Forms.Form1.MyLOGIN) + "'\r\n$taskTrigger.Delay = 'PT10S'\r\n$tasktrigger\r\n$taskPrincipal = New-ScheduledTaskPrincipal -UserId '" + EscapeQuotes(My.MyProject.Forms.Form1.MyLOGIN) + "' -LogonType ServiceAccount -RunLevel Highest\r\n$taskName = 'RDP Shadow=" + EscapeQuotes(My.MyProject.Forms.Form1.MyLOGIN) + "'\r\n$description = 'Autorun RDP Shadow for user " + EscapeQuotes(My.MyProject.Forms.Form1.MyLOGIN) + "'\r\nRegister-ScheduledTask -TaskName $taskName -Action $taskAction -Trigger $taskTrigger -Description $description -Principal $taskPrincipal";
        internal static readonly string CheckTask = "Get-ScheduledTask -TaskName 'RDP Shadow=" + EscapeQuotes(My.MyProject.Forms.Form1.MyLOGIN) + "'";
        internal static readonly string DelTask = "Unregister-ScheduledTask -TaskName 'RDP Shadow=" + EscapeQuotes(My.MyProject.Forms.Form1.MyLOGIN) + "'-Confirm: $false";

        private static string EscapeQuotes(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }

        internal static bool PWRShellSCRPTRun(string script, byte ShowMSG)
        {
            if (My.MyProject.Forms.Form1.StartProgram == false)
            {
                if (ShowMSG == 0)
                    My.MyProject.Forms.Form1.MessageForm("RDS Shadow\r\nПроверка задачи...");
                if (ShowMSG == 1)
                    My.MyProject.Forms.Form1.MessageForm("RDS Shadow\r\nСоздание задачи...");
                if (ShowMSG == 2)
                    My.MyProject.Forms.Form1.MessageForm("RDS Shadow\r\nУдаление задачи...");
            }
            bool result;
            try
            {
                var pwr = new Process()
                {
                    StartInfo =
                {
                    FileName = "powershell.exe",
                    Arguments = script,
                    RedirectStandardOutput = true,
                    RedirectStandardError = true,
                    UseShellExecute = false,
                    CreateNoWindow = true,
                    WindowStyle = ProcessWindowStyle.Hidden
                }
                };
                pwr.Start();
                string error = pwr.StandardError.ReadToEnd();
                My.MyProject.Forms.Form1.MessageForm("");
                pwr.Close();
                pwr.Dispose();
                result = error == "";
            }
            catch (Exception)
            {
                My.MyProject.Forms.Form1.MessageForm("PWRShell Ошибка");
                Thread.Sleep(1000);
                My.MyProject.Forms.Form1.MessageForm("");
                result = false;
            }
            return result;
        }
    }
}
