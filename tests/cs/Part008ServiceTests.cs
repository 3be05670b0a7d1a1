/*
 * Calls the web methods of the hosted service through the generated SOAP client and checks where
 * each call stops. Most are expected to end in a server fault raised at the ticket or parity
 * check. Verify without its header and OverwriteCheckIn give client faults. GetEncodedPropertyID
 * returns an id that decodes back to the record key. Each call gets a fresh client with random
 * ticket and parity headers.
 */
using System;
using System.Text;
using System.Web.Services.Protocols;
using System.Xml;
using Pelvera.SPListM.Updating.SPListMListManagement;
using Xunit;

/// <summary>
/// Part 008's web methods, called over SOAP through 009's client class on the hosted service
/// (SharePoint stand-in data: stubs/SharePoint/SharePointStore.xml). The service's string table
/// (Resources.EmbeddedText) has no blob, so every method that checks the ticket or a parity stops
/// at that check with a server fault: the NullReferenceException of the table's read, which
/// names the reader (the ticket signature TextAt2222Len12, the service parity TextAt3258Len222).
/// </summary>
public class Part008ServiceTests : IClassFixture<Part008Host>
{
    /// <summary>
    /// A fixed list id passed to GetBdcFilters and GetLobRecordByID.
    /// </summary>
    private static readonly Guid OrdersList = new Guid("c4b3a291-8f7e-4d6c-b5a4-93827160f5e4");
    private readonly Part008Host host;

    /// <summary>
    /// xUnit makes one Part008Host for the whole class and passes it to every test instance.
    /// </summary>
    public Part008ServiceTests(Part008Host host)
    {
        this.host = host;
    }

    private SPMetadataUpdaterService Client()
    {
        // Both the updater and fetcher headers are filled, each with a random ticket and a base64
        // parity. These well-formed values are enough for a call to reach the checks.
        SPMetadataUpdaterService client = new SPMetadataUpdaterService();
        client.Url = host.ServiceUrl;
        client.SPMetadataUpdaterHeaderValue = new SPMetadataUpdaterHeader();
        client.SPMetadataUpdaterHeaderValue.ServiceTicket = Guid.NewGuid().ToString();
        client.SPMetadataUpdaterHeaderValue.RequestParity = Convert.ToBase64String(Encoding.UTF8.GetBytes("request"));
        client.SPMetadataFetcherHeaderValue = new SPMetadataFetcherHeader();
        client.SPMetadataFetcherHeaderValue.ServiceTicket = Guid.NewGuid().ToString();
        client.SPMetadataFetcherHeaderValue.FetchRequestParity = Convert.ToBase64String(Encoding.UTF8.GetBytes("fetch"));
        return client;
    }

    /// <summary>
    /// The fault code shows the error came from the server. The message naming
    /// NullReferenceException and the reading member shows which check the call reached.
    /// </summary>
    private static void AssertStopsAtStringTable(string reader, Action call)
    {
        SoapException fault = Assert.ThrowsAny<SoapException>(call);
        Assert.Equal(SoapException.ServerFaultCode, fault.Code);
        Assert.Contains("NullReferenceException", fault.Message);
        Assert.Contains("EmbeddedText." + reader, fault.Message);
    }

    [Fact]
    public void VerifyStopsAtTheServiceParityCheck()
    {
        // The parity is decoded (ParityDecoder); comparing it with the hidden one reads the string table.
        SPMetadataUpdaterService client = Client();
        // Verify reads a third header, the service header, which Client leaves unset.
        client.SPServiceHeaderValue = new SPServiceHeader();
        client.SPServiceHeaderValue.ServiceParity = Convert.ToBase64String(Encoding.UTF8.GetBytes("service"));
        AssertStopsAtStringTable("TextAt3258Len222", () => client.Verify());
    }

    [Fact]
    public void VerifyWithoutHeaderIsAClientFault()
    {
        // Without the service header, Verify fails with a client fault instead of reaching the
        // parity check.
        SoapException fault = Assert.ThrowsAny<SoapException>(() => Client().Verify());
        Assert.Equal(SoapException.ClientFaultCode, fault.Code);
    }

    [Fact]
    public void UpdateSystemMetadataStopsAtTheTicketCheck()
    {
        SPMetadataUpdateDetails details = new SPMetadataUpdateDetails();
        details.UpdateType = SPMetadataUpdateType.UpdateApprovalStatus;
        details.ApprovalStatusType = SPContentApprovalStatusType.Approved;
        // The path and approval details are well formed, so the fault can only come from the
        // ticket check.
        AssertStopsAtStringTable("TextAt2222Len12", () => Client().UpdateSystemMetadata("/Shared Documents/Plan.docx", details));
    }

    [Fact]
    public void UpdateListItemStopsAtTheTicketCheck()
    {
        XmlDocument update = new XmlDocument();
        update.LoadXml("<Fields><Field Name='Title'>Done</Field></Fields>");
        // The field update is sent as an XML element along with an item path.
        AssertStopsAtStringTable("TextAt2222Len12", () => Client().UpdateListItem("/Lists/Tasks/1_.000", false, update.DocumentElement));
    }

    [Fact]
    public void AddAttachmentStopsAtTheTicketCheck()
    {
        AssertStopsAtStringTable("TextAt2222Len12", () => Client().AddAttachment("/Lists/Tasks/1_.000", "minutes.txt", Encoding.UTF8.GetBytes("Agreed.")));
    }

    [Fact]
    public void RemoveAttachmentStopsAtTheTicketCheck()
    {
        AssertStopsAtStringTable("TextAt2222Len12", () => Client().RemoveAttachment("/Lists/Tasks/1_.000", "notes.txt"));
    }

    [Fact]
    public void UpdateListItemSystemMetadataStopsAtTheTicketCheck()
    {
        SPMetadataUpdateDetails details = new SPMetadataUpdateDetails();
        details.UpdateType = SPMetadataUpdateType.UpdateSystemDates;
        details.SystemDateUpdateType = SPSystemDateUpdateType.UpdateCreated;
        // The date is given in UTC so its value does not depend on the test machine's time zone.
        details.Created = new DateTime(2020, 1, 2, 3, 4, 5, DateTimeKind.Utc);
        AssertStopsAtStringTable("TextAt2222Len12", () => Client().UpdateListItemSystemMetadata("/Lists/Tasks/1_.000", details));
    }

    [Fact]
    public void GetADsPathStopsAtTheTicketCheck()
    {
        AssertStopsAtStringTable("TextAt2222Len12", () => Client().GetADsPath("jdoe"));
    }

    [Fact]
    public void GetGlobalAudiencesStopsAtTheTicketCheck()
    {
        AssertStopsAtStringTable("TextAt2222Len12", () => Client().GetGlobalAudiences());
    }

    [Fact]
    public void OverwriteCheckInStopsAtTheTicketCheck()
    {
        // The method wraps what it throws in a client fault of the message alone.
        SoapException fault = Assert.ThrowsAny<SoapException>(() => Client().OverwriteCheckIn("/Shared Documents/Budget.xlsx", "Imported"));
        // Only the fault code is checked here, not the reader named in the message.
        Assert.Equal(SoapException.ClientFaultCode, fault.Code);
    }

    [Fact]
    public void GetEncodedPropertyIDGivesTheIdOfTheRecord()
    {
        // This call completes with random headers. The encoded id it returns decodes, with the
        // server library's encoder, to a one-element array holding the given key.
        Assert.Equal(new object[] { "C107" }, Microsoft.Office.Server.ApplicationRegistry.Infrastructure.EntityInstanceIdEncoder.DecodeEntityInstanceId(Client().GetEncodedPropertyID("C107")));
    }

    [Fact]
    public void GetBdcFiltersStopsAtTheTicketCheck()
    {
        // The list URL is built on the hosted site's address.
        AssertStopsAtStringTable("TextAt2222Len12", () => Client().GetBdcFilters(host.SiteUrl + "/sales/Lists/Orders", OrdersList, "Customer"));
    }

    [Fact]
    public void GetLobRecordByIDStopsAtTheTicketCheck()
    {
        SPMetadataUpdaterService client = Client();
        // The record id comes from a real GetEncodedPropertyID call, so the id itself is valid and
        // the fault must come from the ticket check.
        AssertStopsAtStringTable("TextAt2222Len12", () => client.GetLobRecordByID(host.SiteUrl + "/sales", OrdersList, "Customer", client.GetEncodedPropertyID("C042")));
    }
}
