// STAND-IN for the remediation service, which can't be had here. It listens over plain HTTP on a
// loopback address, reads the loadout note XML that RemediationService posts, checks it (well-formed
// loadout note, a loadout number, at least one batch) and answers with one error message a line, or
// nothing. A commit it accepts is recorded by printing its loadout number.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml;
using System.Xml.Linq;

namespace RemediationServiceStub
{
    /// <summary>
    /// Start returns the running listener and answers requests one at a time on a background thread
    /// until the listener is stopped, and the exceptions thrown while it stops are swallowed.
    /// Because it serves plain HTTP, there is no TLS handshake, so the client certificate that
    /// RemediationService attaches is never presented or checked.
    /// </summary>
    public static class Program
    {
        public const string DefaultAddress = "http://127.0.0.1:8732/remediation/";

        public static HttpListener Start(string address)
        {
            HttpListener listener = new HttpListener();
            listener.Prefixes.Add(address.EndsWith("/") ? address : address + "/");
            listener.Start();
            new Thread(() =>
            {
                while (listener.IsListening)
                {
                    try { Answer(listener.GetContext()); }
                    catch (HttpListenerException) { }
                    catch (ObjectDisposedException) { }
                }
            }) { IsBackground = true }.Start();
            return listener;
        }

        public static void Main(string[] args)
        {
            string address = args.Length > 0 ? args[0] : DefaultAddress;
            Start(address);
            Console.WriteLine("Remediation service stand-in listening at " + address);
            Thread.Sleep(Timeout.Infinite);
        }

        private static void Answer(HttpListenerContext context)
        {
            string operation = context.Request.Headers["Operation"];
            string production = context.Request.Headers["ProductionUsage"];
            string body = new StreamReader(context.Request.InputStream, Encoding.UTF8).ReadToEnd();
            List<string> errors = new List<string>();
            string loadoutNumber = null;
            if (operation != "Validate" && operation != "Commit")
                errors.Add("Unknown operation " + operation);
            try
            {
                XElement note = XDocument.Parse(body).Root;
                if (note.Name.LocalName != "ElectronicLoadoutNoteRequest")
                    errors.Add("Not a loadout note: root element " + note.Name.LocalName);
                loadoutNumber = (string)note.Element("LoadoutNumber");
                if (string.IsNullOrWhiteSpace(loadoutNumber))
                    errors.Add("Loadout number is missing");
                XElement batches = note.Element("Batches");
                if (batches == null || !batches.Elements().Any(b => !string.IsNullOrWhiteSpace(b.Value)))
                    errors.Add("At least one batch is required");
            }
            catch (XmlException ex)
            {
                errors.Add("Loadout note is not well-formed XML: " + ex.Message);
            }
            if (operation == "Commit" && errors.Count == 0)
                Console.WriteLine("Committed loadout " + loadoutNumber + " (productionUsage " + production + ")");

            byte[] answer = Encoding.UTF8.GetBytes(string.Join("\n", errors));
            context.Response.ContentType = "text/plain; charset=utf-8";
            context.Response.ContentLength64 = answer.Length;
            context.Response.OutputStream.Write(answer, 0, answer.Length);
            context.Response.Close();
        }
    }
}
