// Stand-in for Microsoft.Office.Interop.Outlook (the Outlook COM host): the members Welvovik calls.
// A mail item is sent through System.Net.Mail with the SMTP settings of the
// program's configuration (system.net/mailSettings of the .config file); the one account of the
// session is the sender address found there.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Net.Configuration;
using System.Net.Mail;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Outlook
{
    public enum OlItemType { olMailItem = 0, olAppointmentItem = 1, olContactItem = 2, olTaskItem = 3 }

    [ComVisible(true), ProgId("Outlook.Application")]
    public class Application
    {
        public object CreateItem(OlItemType ItemType)
        {
            // Only mail items can be created here. Outlook also creates appointments, contacts and
            // tasks.
            if (ItemType != OlItemType.olMailItem) throw new COMException("Tipo di elemento non disponibile.");
            return new MailItem();
        }
        public NameSpace Session { get; } = new NameSpace();
        public void Quit() { }
    }

    [ComVisible(true), ProgId("Outlook.Application.16")]
    public class ApplicationClass : Application { }

    public class NameSpace
    {
        public Accounts Accounts
        {
            get
            {
                var smtp = System.Configuration.ConfigurationManager.GetSection("system.net/mailSettings/smtp") as SmtpSection;
                var lista = new List<Account>();
                if (!string.IsNullOrEmpty(smtp?.From)) lista.Add(new Account(smtp.From));
                return new Accounts(lista);
            }
        }
    }

    public class Accounts : IEnumerable
    {
        private readonly List<Account> lista;
        internal Accounts(List<Account> l) { lista = l; }
        public int Count => lista.Count;
        public IEnumerator GetEnumerator() => lista.GetEnumerator();
    }

    public class Account
    {
        internal Account(string indirizzo) { SmtpAddress = indirizzo; DisplayName = indirizzo; }
        public string SmtpAddress { get; }
        public string DisplayName { get; }
    }

    public class _MailItem
    {
        public string To { get; set; }
        public string CC { get; set; }
        public string BCC { get; set; }
        public string Subject { get; set; }
        public string Body { get; set; }
        public string HTMLBody { get; set; } = "";
        public Attachments Attachments { get; } = new Attachments();
        public Account SendUsingAccount { get; set; }

        /// <summary>
        /// The message goes out at once and synchronously through SmtpClient, with no Sent Items
        /// copy, whereas Outlook queues it in the Outbox and sends it later.
        /// </summary>
        public void Send()
        {
            using (var msg = new MailMessage())
            {
                if (SendUsingAccount != null) msg.From = new MailAddress(SendUsingAccount.SmtpAddress);
                Indirizzi(To, msg.To); Indirizzi(CC, msg.CC); Indirizzi(BCC, msg.Bcc);
                msg.Subject = Subject ?? "";
                msg.IsBodyHtml = !string.IsNullOrEmpty(HTMLBody);
                msg.Body = msg.IsBodyHtml ? HTMLBody : Body ?? "";
                foreach (Attachment a in Attachments)
                {
                    var allegato = new System.Net.Mail.Attachment(a.PathName);
                    if (!string.IsNullOrEmpty(a.DisplayName)) allegato.Name = System.IO.Path.GetFileName(a.DisplayName);
                    msg.Attachments.Add(allegato);
                }
                using (var smtp = new SmtpClient()) smtp.Send(msg);
            }
        }

        private static void Indirizzi(string elenco, MailAddressCollection dove)
        {
            foreach (var s in (elenco ?? "").Split(';', ',').Select(x => x.Trim()).Where(x => x.Length > 0)) dove.Add(s);
        }
    }

    public class MailItem : _MailItem { }

    public class Attachments : IEnumerable
    {
        private readonly List<Attachment> lista = new List<Attachment>();
        public int Count => lista.Count;
        public Attachment Add(object Source, object Type = null, object Position = null, object DisplayName = null)
        {
            var a = new Attachment(Convert.ToString(Source), DisplayName as string);
            lista.Add(a);
            return a;
        }
        public IEnumerator GetEnumerator() => lista.GetEnumerator();
    }

    public class Attachment
    {
        internal Attachment(string percorso, string nome) { PathName = percorso; DisplayName = nome; }
        public string PathName { get; }
        public string DisplayName { get; set; }
        public string FileName => System.IO.Path.GetFileName(PathName);
    }
}
