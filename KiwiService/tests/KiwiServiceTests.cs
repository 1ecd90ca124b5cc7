using System;
using System.Net;
using Xunit;

namespace KiwiService.Tests
{
    /// <summary>Hosts the remediation service stand-in in the test process, on a port of its own.</summary>
    public class StubHost : IDisposable
    {
        public const string Endpoint = "http://127.0.0.1:8742/remediation/";
        private readonly HttpListener listener = RemediationServiceStub.Program.Start(Endpoint);
        public void Dispose() { listener.Stop(); }
    }

    public class KiwiServiceTests : IClassFixture<StubHost>
    {
        /// <summary>
        /// A relative path, so test.pfx is read from the test run's working directory; the wrong
        /// password passed in the ERROR| cases makes loading it throw before anything is posted.
        /// </summary>
        private const string Certificate = "test.pfx";
        private const string Password = "kiwi-test";
        private readonly KiwiService kiwi = new KiwiService();

        public KiwiServiceTests(StubHost stub) { }

        [Fact]
        public void SetCommitAttributeReachesTheCommitRequestOnly()
        {
            // The leading space and lower-case first letter show that names are trimmed and
            // matched ignoring case; success returns an empty string.
            Assert.Equal("", kiwi.SetCommitAttribute(" loadoutNumber", "LO-7"));
            Assert.Equal("", kiwi.SetCommitAttribute("ContainerTareWeight", "2150"));
            Assert.Equal("LO-7", kiwi.CommitLORequest.LoadoutNumber);
            Assert.Equal(2150m, kiwi.CommitLORequest.ContainerTareWeight);
            Assert.Null(kiwi.ValidateLORequest.LoadoutNumber);
            Assert.Equal("Invalid property Colour", kiwi.SetCommitAttribute("Colour", "green"));
        }

        [Fact]
        public void SetValidateAttributeReachesTheValidateRequestOnly()
        {
            Assert.Equal("", kiwi.SetValidateAttribute("TruckId", "TRUCK-3"));
            Assert.Equal("", kiwi.SetValidateAttribute("LOADOUTTEMPERATURE", "-1"));
            Assert.Equal("TRUCK-3", kiwi.ValidateLORequest.TruckId);
            Assert.Equal(-1m, kiwi.ValidateLORequest.LoadoutTemperature);
            Assert.Null(kiwi.CommitLORequest.TruckId);
            Assert.Equal("Invalid property Colour", kiwi.SetValidateAttribute("Colour", "green"));
        }

        [Fact]
        public void AddBatchReachesBothRequestsAndAnOutOfRangePosChangesNeither()
        {
            Assert.Equal("", kiwi.AddBatch(1, "B-1"));
            Assert.Equal("B-1", kiwi.CommitLORequest.Batches[1]);
            Assert.Equal("B-1", kiwi.ValidateLORequest.Batches[1]);
            // Batches has 20 slots, so outside is 20, one past the last index, and AddBatch must
            // reject it with a message and leave both arrays unchanged.
            int outside = kiwi.CommitLORequest.Batches.Length;
            Assert.NotEqual("", kiwi.AddBatch(outside, "B-X"));
            Assert.DoesNotContain("B-X", kiwi.CommitLORequest.Batches);
            Assert.DoesNotContain("B-X", kiwi.ValidateLORequest.Batches);
        }

        [Fact]
        public void ValidateLoadoutAnswersTrueOrTheServicesErrorsOrAnErrorWithNothingSent()
        {
            kiwi.SetValidateAttribute("LoadoutNumber", "LO-11");
            Assert.Equal("ERROR|At least one batch is required" + Environment.NewLine, kiwi.ValidateLoadout(StubHost.Endpoint, Certificate, Password, false));
            Assert.Contains("<LoadoutNumber>LO-11</LoadoutNumber>", kiwi.LastXmlSent);
            kiwi.AddBatch(0, "B-11");
            Assert.Equal("TRUE|LO-11", kiwi.ValidateLoadout(StubHost.Endpoint, Certificate, Password, false));
            Assert.Contains("<string>B-11</string>", kiwi.LastXmlSent);
            Assert.StartsWith("ERROR|", kiwi.ValidateLoadout(StubHost.Endpoint, Certificate, "wrong", false));
            // Emptied rather than left holding the previous note, since this call failed before
            // posting.
            Assert.Equal("", kiwi.LastXmlSent);
        }

        [Fact]
        public void CommitLoadoutAnswersTrueOrAnErrorWithNothingSent()
        {
            kiwi.SetCommitAttribute("LoadoutNumber", "LO-12");
            kiwi.AddBatch(0, "B-12");
            Assert.Equal("TRUE|LO-12", kiwi.CommitLoadout(StubHost.Endpoint, Certificate, Password, true));
            Assert.Contains("<LoadoutNumber>LO-12</LoadoutNumber>", kiwi.LastXmlSent);
            Assert.StartsWith("ERROR|", kiwi.CommitLoadout(StubHost.Endpoint, Certificate, "wrong", true));
            Assert.Equal("", kiwi.LastXmlSent);
        }
    }
}
