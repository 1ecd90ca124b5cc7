using System.Collections.Generic;

namespace Radfords.FreshCool.Services.ZespriServices.RemediationServices
{
    /// <summary>
    /// What one validate or commit call sent, and the service's error messages (none on success).
    /// </summary>
    public class ElnServiceResult
    {
        public string SerializedObjectThatWasSentToZespri { get; set; }
        public List<string> Errors { get; } = new List<string>();
    }
}
