/*
 * UnhandledExceptionHandler builds one text report with BuildReport and writes it to the trace
 * before anything else. It then shows a message box if asked and mails the same report through
 * SendReport. The message box and the mail each run in their own try block, so a failure in one
 * still lets the other step run and does not reach the caller. A mail failure leaves only a trace
 * line.
 */
using System;
using System.Configuration;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Mail;
using System.Text;
using System.Windows.Forms;

namespace NorteVo
{
    /// <summary>
    /// Reports an error: writes it to the trace log, shows it when asked, and mails it through the
    /// SMTP server given. The report goes to the appSettings key ErrorReportEmailAddress, or to the
    /// sending account when that key is unset. Reporting never throws.
    /// </summary>
    public static class ErrorHandler
    {
        public static void UnhandledExceptionHandler(Exception ex, string pInfo, bool pDebug = false, bool pShowMessage = false,
            string pUserID = "", string pAppName = "", string pAppVersion = "", string pCompanyName = "", string pAttachmentFileName = null,
            string smtpServer = null, int smtpServerPort = 25, bool smtpUseSSL = false, string smtpUserName = null, string smtpPassword = null)
        {
            // The report is built once and shared by the trace, the debug message box and the mail
            // body, so all three carry the same timestamped text.
            string report = BuildReport(ex, pInfo, pUserID, pAppName, pAppVersion, pCompanyName);
            Trace.WriteLine(report);

            if (pShowMessage)
            {
                try
                {
                    // With pDebug the whole report is shown; otherwise only the exception message,
                    // or pInfo when ex is null. For example, ex null and pInfo "Import failed"
                    // gives a box reading "Import failed".
                    MessageBox.Show(pDebug ? report : (ex == null ? pInfo : ex.Message), pAppName, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                catch (Exception)
                {
                }
            }

            // With no SMTP server given, nothing is mailed; otherwise the defaults of port 25 and
            // no SSL apply unless the caller passes others.
            if (!string.IsNullOrWhiteSpace(smtpServer))
            {
                try
                {
                    SendReport(report, pAppName, pAttachmentFileName, smtpServer, smtpServerPort, smtpUseSSL, smtpUserName, smtpPassword);
                }
                catch (Exception mailEx)
                {
                    Trace.WriteLine("Error report not mailed: " + mailEx.Message);
                }
            }
        }

        private static string BuildReport(Exception ex, string pInfo, string pUserID, string pAppName, string pAppVersion, string pCompanyName)
        {
            var sb = new StringBuilder();
            sb.AppendLine("Date: " + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"));
            sb.AppendLine("Application: " + pAppName + " " + pAppVersion);
            sb.AppendLine("Company: " + pCompanyName);
            sb.AppendLine("User: " + pUserID);
            sb.AppendLine("Machine: " + Environment.MachineName);
            sb.AppendLine("Info: " + pInfo);
            // Exception.ToString carries the type, message, stack trace and inner exceptions; a
            // null ex leaves the Error line empty.
            sb.AppendLine("Error: " + (ex == null ? "" : ex.ToString()));
            return sb.ToString();
        }

        private static void SendReport(string pReport, string pAppName, string pAttachmentFileName, string smtpServer, int smtpServerPort,
            bool smtpUseSSL, string smtpUserName, string smtpPassword)
        {
            string to = ConfigurationManager.AppSettings["ErrorReportEmailAddress"];
            if (string.IsNullOrWhiteSpace(to)) to = smtpUserName;
            // With neither the configured address nor an SMTP user name there is no recipient, so
            // the method returns without sending.
            if (string.IsNullOrWhiteSpace(to)) return;
            // The SMTP user name becomes the sender only if it contains '@'; otherwise the
            // recipient is used as the sender too, so a user name such as "relay01" gives from =
            // to.
            string from = string.IsNullOrWhiteSpace(smtpUserName) || !smtpUserName.Contains("@") ? to : smtpUserName;

            using (var message = new MailMessage(from, to, "Error report: " + pAppName, pReport))
            using (var client = new SmtpClient(smtpServer, smtpServerPort))
            {
                // The attachment is added only if the file exists, so a missing file does not stop
                // the mail.
                if (!string.IsNullOrEmpty(pAttachmentFileName) && File.Exists(pAttachmentFileName))
                    message.Attachments.Add(new Attachment(pAttachmentFileName));
                client.EnableSsl = smtpUseSSL;
                // The timeout is in milliseconds (15 seconds), which bounds how long an
                // unreachable server holds the caller before the outer catch traces the failure.
                client.Timeout = 15000;
                // Credentials are set only when a user name is given; otherwise no credentials are
                // set on the client.
                if (!string.IsNullOrEmpty(smtpUserName))
                    client.Credentials = new NetworkCredential(smtpUserName, smtpPassword);
                client.Send(message);
            }
        }
    }
}
