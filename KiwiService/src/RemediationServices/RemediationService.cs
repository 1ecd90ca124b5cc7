using System;
using System.IO;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Xml;
using System.Xml.Serialization;
using Radfords.FreshCool.Services.ZespriServices.RemediationServices.Models;

namespace Radfords.FreshCool.Services.ZespriServices.RemediationServices
{
    /// <summary>
    /// Client of the remediation service. Each call posts the loadout note as XML to the endpoint,
    /// with the client certificate attached, and the headers Operation (Validate or Commit) and
    /// ProductionUsage. The service answers in plain text, one error message a line, or nothing
    /// when it accepts the note. A transport failure or an HTTP error status throws.
    /// </summary>
    public class RemediationService
    {
        private readonly string endpointAddress;
        private readonly X509Certificate2 clientCertificate;

        public RemediationService(string endpointAddress, string clientCertificateFilePath, string clientCertificatePassword)
        {
            this.endpointAddress = endpointAddress;
            clientCertificate = new X509Certificate2(clientCertificateFilePath, clientCertificatePassword);
        }

        public ElnServiceResult ValidateElectronicLoadoutNote(ElectronicLoadoutNoteRequest request, bool productionUsage)
        {
            return Send(request, "Validate", productionUsage);
        }

        public ElnServiceResult CommitElectronicLoadoutNote(ElectronicLoadoutNoteRequest request, bool productionUsage)
        {
            return Send(request, "Commit", productionUsage);
        }

        private ElnServiceResult Send(ElectronicLoadoutNoteRequest request, string operation, bool productionUsage)
        {
            MemoryStream body = new MemoryStream();
            using (XmlWriter writer = XmlWriter.Create(body, new XmlWriterSettings { Encoding = new UTF8Encoding(false), Indent = true }))
            {
                new XmlSerializer(typeof(ElectronicLoadoutNoteRequest)).Serialize(writer, request);
            }
            ElnServiceResult result = new ElnServiceResult { SerializedObjectThatWasSentToZespri = Encoding.UTF8.GetString(body.ToArray()) };

            HttpWebRequest http = (HttpWebRequest)WebRequest.Create(endpointAddress);
            http.Method = "POST";
            http.ContentType = "application/xml; charset=utf-8";
            http.Headers["Operation"] = operation;
            http.Headers["ProductionUsage"] = productionUsage.ToString();
            http.ClientCertificates.Add(clientCertificate);
            using (Stream stream = http.GetRequestStream())
            {
                body.WriteTo(stream);
            }
            using (WebResponse response = http.GetResponse())
            using (StreamReader reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
            {
                foreach (string line in reader.ReadToEnd().Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
                {
                    result.Errors.Add(line);
                }
            }
            return result;
        }
    }
}
