// Stand-in for the back-end's SOAP 1.1 web services (BlackBoxCore, BlackBox, Recording, Reporting and
// DataExchangeImportExport .asmx, namespace http://tempuri.org/, document/literal wrapped): a table of
// web method -> handler on the same store as the REST side (customers, farms, fields, jobs) and its own
// records otherwise. Replies are written as the proxies in SolriNo read them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml.Linq;
using Ionic.Zip;
using Newtonsoft.Json.Linq;

namespace BlackBoxServer;

public partial class BlackBoxServer
{
    private static readonly XNamespace Tns = "http://tempuri.org/";
    private static readonly XNamespace SoapNs = "http://schemas.xmlsoap.org/soap/envelope/";
    private static readonly XNamespace Xsi = "http://www.w3.org/2001/XMLSchema-instance";
    private static readonly XNamespace Xsd = "http://www.w3.org/2001/XMLSchema";
    private static readonly object Void = new object();
    private static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    private class SoapCall
    {
        public XElement Req;
        public string Service;
        public BlackBoxServer Server;
        public readonly Dictionary<string, object> Out = new Dictionary<string, object>();
        private JObject user;

        public string this[string name] => Req.Element(Tns + name)?.Value;
        /// <summary>
        /// A value that is missing or cannot be parsed gives 0 here. B gives false and T gives
        /// DateTime.MinValue in the same case. XmlSerializer, as ASP.NET web services use it,
        /// rejects a malformed number, boolean or date with a fault. It still gives the default
        /// value when the element is simply absent.
        /// </summary>
        public double D(string n) => double.TryParse(this[n], NumberStyles.Float, Inv, out var v) ? v : 0;
        public long L(string n) => long.TryParse(this[n], NumberStyles.Integer, Inv, out var v) ? v : 0;
        public bool B(string n) => this[n] == "true" || this[n] == "1";
        public DateTime T(string n) => DateTime.TryParse(this[n], Inv, DateTimeStyles.RoundtripKind, out var v) ? v : DateTime.MinValue;
        public byte[] Bytes(string n) => Convert.FromBase64String(this[n] ?? "");
        public string[] Arr(string n) => Req.Element(Tns + n)?.Elements().Select(e => e.Value).ToArray() ?? new string[0];
        /// <summary>A complex parameter as name -> text of its child elements.</summary>
        public JObject Obj(string n) => new JObject(Req.Element(Tns + n)?.Elements().GroupBy(e => e.Name.LocalName)
            .Select(g => new JProperty(g.Key, g.First().HasElements ? (JToken) g.First().ToString() : g.First().Value)) ?? new JProperty[0]);

        /// <summary>The user the UserGuid names (a fault when none).</summary>
        public JObject U => user ?? (user = Server.Rows("users").FirstOrDefault(u => Eq((string) u["guid"], this["UserGuid"]))
                                              ?? throw new SoapFault("Unknown or missing UserGuid"));
        public long Company => (long) U["companyId"];
        public long Team => (long) U["teamIds"][0];
    }

    private class SoapFault : Exception
    {
        public SoapFault(string message) : base(message) { }
    }

    private readonly Dictionary<string, Func<SoapCall, object>> soap = new Dictionary<string, Func<SoapCall, object>>(StringComparer.Ordinal);

    private void S(string name, Func<SoapCall, object> handler)
    {
        foreach (var n in name.Split(' ')) soap[n] = handler;
    }

    private void Soap(HttpListenerContext c)
    {
        var service = Path.GetFileNameWithoutExtension(c.Request.Url.AbsolutePath);
        string method = "?";
        XElement reply;
        try
        {
            // Only POST is answered here; any GET gets a fault. ASP.NET .asmx services also answer
            // GET, for example with the WSDL when ?wsdl is asked and with a help page otherwise.
            if (c.Request.HttpMethod != "POST") throw new SoapFault("Only SOAP 1.1 POST requests are served");
            var doc = XDocument.Parse(Encoding.UTF8.GetString(ReadBody(c)));
            var req = doc.Root?.Element(SoapNs + "Body")?.Elements().FirstOrDefault() ?? throw new SoapFault("No SOAP body");
            method = req.Name.LocalName;
            // The web method is picked from the local name of the first element in the SOAP Body,
            // and neither the SOAPAction header nor the element's namespace is checked. ASP.NET
            // web services route by the SOAPAction header by default.
            if (!soap.TryGetValue(service + ":" + method, out var handler) && !soap.TryGetValue(method, out handler))
                throw new SoapFault("Unknown web method " + service + "." + method);
            var call = new SoapCall { Req = req, Service = service, Server = this };
            if (req.Element(Tns + "UserGuid") != null) _ = call.U;
            var result = handler(call);
            Save();
            var response = new XElement(Tns + method + "Response");
            if (result != Void) response.Add(E(method + "Result", result));
            foreach (var o in call.Out) response.Add(E(o.Key, o.Value));
            reply = Envelope(response);
            c.Response.StatusCode = 200;
        }
        catch (Exception e)
        {
            // Every fault is written with faultcode soap:Client, whether the request was bad or a
            // handler threw, such as a missing record or an unknown user. ASP.NET web services
            // report an exception thrown inside the web method as soap:Server. The HTTP 500 status
            // matches SOAP 1.1 for faults.
            reply = Envelope(new XElement(SoapNs + "Fault", new XElement("faultcode", "soap:Client"),
                new XElement("faultstring", e.Message), new XElement("detail")));
            c.Response.StatusCode = 500;
        }
        var bytes = Encoding.UTF8.GetBytes("<?xml version=\"1.0\" encoding=\"utf-8\"?>" + reply.ToString(SaveOptions.DisableFormatting));
        c.Response.ContentType = "text/xml; charset=utf-8";
        c.Response.ContentLength64 = bytes.Length;
        c.Response.OutputStream.Write(bytes, 0, bytes.Length);
    }

    private static XElement Envelope(XElement body) => new XElement(SoapNs + "Envelope",
        new XAttribute(XNamespace.Xmlns + "soap", SoapNs), new XAttribute(XNamespace.Xmlns + "xsi", Xsi),
        new XAttribute(XNamespace.Xmlns + "xsd", Xsd), new XElement(SoapNs + "Body", body));

    /// <summary>An element for a value as XmlSerializer writes it; null leaves the element out.</summary>
    private static XElement E(string name, object v)
    {
        if (v is JValue jv) v = jv.Value;
        if (v == null || (v is JToken t && t.Type == JTokenType.Null)) return null;
        switch (v)
        {
            case XElement x: return new XElement(Tns + name, x.Nodes());
            case string s: return new XElement(Tns + name, s);
            case bool b: return new XElement(Tns + name, b ? "true" : "false");
            // Dates are written with whole seconds and no zone, so 2021-03-04 10:05:06.5 local
            // time goes out as 2021-03-04T10:05:06. XmlSerializer writes fractional seconds
            // whenever they are non-zero. It also adds an offset for Local values, or Z for Utc
            // values.
            case DateTime d: return new XElement(Tns + name, d.ToString("yyyy-MM-ddTHH:mm:ss", Inv));
            case byte[] bytes: return new XElement(Tns + name, Convert.ToBase64String(bytes));
            case string[] list: return new XElement(Tns + name, list.Select(i => new XElement(Tns + "string", i)));
            case DateTime[] dates: return new XElement(Tns + name, dates.Select(i => E("dateTime", i)));
            case IEnumerable<XElement> items: return new XElement(Tns + name, items.Where(i => i != null));
            case IFormattable f: return new XElement(Tns + name, f.ToString(null, Inv));
            case Typed typed: return new XElement(Tns + name, new XAttribute(Xsi + "type", typed.Type), typed.Value);
            default: return new XElement(Tns + name, v.ToString());
        }
    }

    /// <summary>A value sent in an element declared Object (xsi:type given).</summary>
    private class Typed
    {
        public string Type;
        public string Value;
    }

    private static IEnumerable<XElement> Fields(string names, Func<string, object> get) =>
        names.Split(' ').Select(n => E(n, get(n))).Where(e => e != null).ToList();

    private static IEnumerable<XElement> Fields(string names, JObject rec) => Fields(names, n => rec?[n]);

    /// <summary>A nested object, left out (Nothing) when it has no values.</summary>
    private static IEnumerable<XElement> Part(IEnumerable<XElement> fields) => fields.Any() ? fields : null;

    /// <summary>A WebServiceResponse: err, then data.</summary>
    private static IEnumerable<XElement> Resp(object data, string err = "SUCCESS") =>
        new[] { E("err", err), E("data", data) }.Where(e => e != null).ToList();

    private static IEnumerable<XElement> Many(string type, IEnumerable<IEnumerable<XElement>> items) =>
        items.Select(i => new XElement(Tns + type, i)).ToList();

    private static string Csv(IEnumerable<object> values) => string.Join(",", values.Select(v => Convert.ToString(v is JValue j ? j.Value : v, Inv)));

    // ---- shared records, reached by guid ----

    /// <summary>A record by its guid, or by its id written as a guid: REST records carry no guid, so the older model (CustomerStore.IdGuid) names them so.</summary>
    private JObject ByGuid(string table, string guid) =>
        Rows(table).FirstOrDefault(r => Eq((string) r["guid"], guid) || Eq(RefGuid((long) r["id"], 0), guid));

    private JObject Need(string table, string guid) => ByGuid(table, guid) ?? throw new SoapFault("No " + table + " with guid " + guid);

    private IEnumerable<JObject> Customers(SoapCall s) => Rows("customers").Where(c => s.U["teamIds"].Any(t => (long) t == (long) c["teamId"]));
    private IEnumerable<JObject> FarmsOf(JObject customer) => Rows("farms").Where(f => (long) f["customerId"] == (long) customer["id"]);
    private IEnumerable<JObject> FieldsOf(JObject farm) => Rows("fields").Where(f => (long) f["farmId"] == (long) farm["id"]);
    private IEnumerable<JObject> JobsOf(JObject field) => Rows("jobs").Where(j => (long?) j["fieldId"] == (long) field["id"]);
    private IEnumerable<JObject> Own(SoapCall s, string table) => Rows(table).Where(r => (long?) r["companyId"] == s.Company);
    private JObject Mine(SoapCall s, string table, string guid) => Own(s, table).FirstOrDefault(r => Eq((string) r["guid"], guid));

    private JObject NewCustomer(SoapCall s, string name, string externalId = null) =>
        Add("customers", new JObject
        {
            ["name"] = name, ["teamId"] = s.Team, ["syncStatus"] = "NOT_SYNCED",
            ["externalLink"] = externalId == null ? null : new JObject { ["referenceId"] = externalId, ["source"] = "SOAP" }
        });

    private JObject NewFarm(JObject customer, string name, string externalId = null) =>
        Add("farms", new JObject
        {
            ["name"] = name, ["teamId"] = customer["teamId"], ["customerId"] = customer["id"], ["syncStatus"] = "NOT_SYNCED",
            ["externalLink"] = externalId == null ? null : new JObject { ["referenceId"] = externalId, ["source"] = "SOAP" }
        });

    private JObject NewField(JObject farm, string name, string externalId = null) =>
        Add("fields", new JObject
        {
            ["name"] = name, ["teamId"] = farm["teamId"], ["farmId"] = farm["id"], ["syncStatus"] = "NOT_SYNCED",
            ["externalLink"] = externalId == null ? null : new JObject { ["referenceId"] = externalId, ["source"] = "SOAP" }
        });

    /// <summary>A job on a field, as the BBCore AddJob... methods file it (file name, type, layer).</summary>
    private JObject NewJob(SoapCall s, string fieldGuid, string fileName, string jobType, string layer, double size)
    {
        var field = Need("fields", fieldGuid);
        return Add("jobs", new JObject
        {
            ["name"] = Path.GetFileNameWithoutExtension(fileName), ["fileName"] = fileName, ["fieldId"] = field["id"], ["teamId"] = field["teamId"],
            ["jobType"] = "OTHER", ["description"] = jobType, ["layerName"] = layer, ["size"] = size, ["status"] = "COMPLETED",
            ["startDate"] = DateTime.Now, ["creationDate"] = DateTime.Now, ["createdBy"] = s.U["email"]
        });
    }

    private string JobFile(JObject job) => (string) job?["fileName"] ?? (string) job?["name"] ?? "";

    // ---- folders: the server's own (per company), each device's, the inbox and master records ----

    private string Folder(SoapCall s, string folder) => "folder:" + s.Company + ":" + (folder ?? "").Trim('\\', '/').ToLowerInvariant();
    private string DeviceFolder(string device, string folder) => "device:" + (device ?? "").ToLowerInvariant() + ":" + folder.ToLowerInvariant();

    private string[] Listing(string owner) => FilesOf(owner, "").Select(f => (string) f["fileName"]).OrderBy(n => n).ToArray();

    private bool Put(string owner, string name, byte[] data)
    {
        StoreFile(owner, "", Path.GetFileName(name), data);
        return true;
    }

    private byte[] Take(SoapCall s, string owner, string name)
    {
        var file = FileOf(owner, "", Path.GetFileName(name ?? ""));
        s.Out["ErrNo"] = (short) (file == null ? 1 : 0);
        s.Out["Message"] = file == null ? "File not found" : "";
        return file == null ? null : ReadFile(file);
    }

    /// <summary>A stored file as the zip the helpers unpack (a stored zip goes as it is).</summary>
    private static byte[] Zipped(string name, byte[] data)
    {
        if (data == null || (data.Length > 1 && data[0] == (byte) 'P' && data[1] == (byte) 'K')) return data;
        using (var zip = new ZipFile())
        using (var ms = new MemoryStream())
        {
            zip.AddEntry(Path.GetFileName(name), data);
            zip.Save(ms);
            return ms.ToArray();
        }
    }

    private bool Move(string fromOwner, string toOwner, string name)
    {
        var file = FileOf(fromOwner, "", Path.GetFileName(name ?? ""));
        if (file == null) return false;
        var data = ReadFile(file);
        DeleteFile(file);
        return Put(toOwner, (string) file["fileName"], data);
    }

    /// <summary>Writes a stored file to a path on this machine (the helpers' download-to-file calls).</summary>
    private void WriteLocal(string owner, string shortName, string fullName)
    {
        var file = FileOf(owner, "", Path.GetFileName(shortName ?? "")) ?? throw new SoapFault("File not found: " + shortName);
        var dir = Path.GetDirectoryName(fullName.Replace('\\', Path.DirectorySeparatorChar));
        if (!string.IsNullOrEmpty(dir)) Directory.CreateDirectory(dir);
        File.WriteAllBytes(fullName.Replace('\\', Path.DirectorySeparatorChar), ReadFile(file));
    }

    /// <summary>
    /// Files the inbox: zips go to the master-record zip folder, text records to the master-record
    /// text folder and anything else (completed job XML) to the company's "completed" folder and to
    /// the completed folder of each of its devices named in the file.
    /// </summary>
    private int ProcessInbox(SoapCall s)
    {
        var inbox = "inbox:" + s.U["guid"];
        var files = FilesOf(inbox, "").ToList();
        foreach (var f in files)
        {
            var name = (string) f["fileName"];
            var ext = Path.GetExtension(name).ToLowerInvariant();
            if (ext == ".zip") Move(inbox, "masterzip:" + s.U["guid"], name);
            else if (ext == ".txt") Move(inbox, "mastertxt:" + s.U["guid"], name);
            else
            {
                var data = ReadFile(f);
                var text = Encoding.UTF8.GetString(data);
                foreach (var d in Own(s, "devices").Where(d => text.IndexOf((string) d["guid"], StringComparison.OrdinalIgnoreCase) >= 0))
                    Put(DeviceFolder((string) d["guid"], "completed"), name, data);
                Move(inbox, Folder(s, "completed"), name);
            }
        }
        s.Out["ErrNo"] = (short) 0;
        s.Out["Message"] = files.Count + " file(s) processed";
        return files.Count;
    }

    private string Zip(SoapCall s, IEnumerable<(string name, byte[] data)> entries, string zipName)
    {
        using (var zip = new ZipFile())
        using (var ms = new MemoryStream())
        {
            foreach (var e in entries.GroupBy(e => e.name.ToLowerInvariant()).Select(g => g.First()))
                zip.AddEntry(e.name, e.data).Comment = Md5(e.data);
            zip.Save(ms);
            return FileUrl(StoreFile("downloads", s.U["guid"].ToString(), zipName, ms.ToArray()));
        }
    }

    // ---- pH / P-K-Mg summaries and sample results ----

    private JObject FieldOfJob(long jobId)
    {
        var job = Find("jobs", jobId) ?? Rows("sampleJobs").Select(j => (long?) j["id"] == jobId ? j : null).FirstOrDefault(j => j != null);
        return job == null ? null : job["fieldId"] != null ? Find("fields", (long) job["fieldId"]) : ByGuid("fields", (string) job["fieldGuid"]);
    }

    private string FieldBoundary(JObject field)
    {
        var map = Rows("maps").FirstOrDefault(m => (long) m["fieldId"] == (long) field["id"] && (string) m["mapType"] == "FIELD_BOUNDARY");
        var job = JobsOf(field).FirstOrDefault(j => (bool?) j["primaryBoundary"] == true) ?? JobsOf(field).FirstOrDefault(j => (string) j["description"] == "Boundary");
        return map != null ? FilesOf("maps", (string) map["id"]).Select(f => (string) f["fileName"]).FirstOrDefault() : job != null ? JobFile(job) : null;
    }

    private double FieldSize(JObject field) => (double?) Rows("fieldInfo").FirstOrDefault(i => (long) i["fkFieldId"] == (long) field["id"])?["Area"]
                                               ?? (double?) field["fieldArea"] ?? (double?) field["size"] ?? 0;

    private IEnumerable<JObject> Summaries(string table, JObject field) => Rows(table).Where(r => (long?) r["fieldId"] == (long) field["id"]).OrderBy(r => (DateTime?) r["SamplePlanDate"]);

    private IEnumerable<JObject> Samples(JObject field) => Rows("samples").Where(r => (long) r["fieldId"] == (long) field["id"]);

    private IEnumerable<XElement> NutrientMap(string name, JObject sum, string prefix)
    {
        return new[]
        {
            E("NutrientName", name),
            E("Nutrient", Part(Fields("Filename MinimumValue MaximumValue AverageValue", n => n == "Filename" ? sum?[prefix + "Filename"]
                : sum?[(n == "MinimumValue" ? "Min" : n == "MaximumValue" ? "Max" : "Av") + (prefix == "PH" ? "PH" : "Nutrient")]))),
            E("VRTProductName", sum?[prefix == "PH" ? "LimeProductName" : "ProductName"]),
            E("VRTYear1", Part(Fields("Filename TotalProduct", n => sum?[n == "Filename" ? (prefix == "PH" ? "LimeFilename" : "VRT1Filename") : (prefix == "PH" ? "TotalLime" : "TotalProduct1")]))),
            E("VRTYear2", Part(Fields("Filename TotalProduct", n => sum?[n == "Filename" ? (prefix == "PH" ? "Lime2Filename" : "VRT2Filename") : (prefix == "PH" ? "TotalLime2" : "TotalProduct2")])))
        }.Where(e => e != null).ToList();
    }

    private IEnumerable<XElement> ProductYears(JObject sum) =>
        Part(Fields("Year1FileName Year2FileName Year3FileName Year4FileName", n => sum?["VRT" + n[4] + "Filename"]));

    // ---- Recording records ----

    private const string CustomerView = "CustomerId CompanyName CompanyTelephone CompanyEmail CustomerGuid ExternalId Address1 Address2 City County Country Postcode ContactName ContactTelephone ContactMobile ContactEmail";
    private const string FarmView = "FarmId FarmName FarmGuid ExternalId AddressSameAsCustomer Address1 Address2 City County Country Postcode";
    private const string JobInfo = "JobListId JobInfoId AreaCovered JobStatus UserId PercentCovered Source CroppingFieldId OperatorName JobType JobSubType StartOfJob EndOfJob Vehicle Implement OperationCost WindSpeed WindDirection Temperature Humidity Notes WaterVolume SprayQuality HarvestComplete SubJobType GrowthStage SeedReference SeedVariety SeedRate SeedTotal HarvestYield HarvestTotal";
    private const string ProductView = "ProductId ProductName ProductStatus ProductCode ProductUnit Manufacturer ProductType NPercent PPercent KPercent MgPercent LimePercent SulphurPercent";
    private static readonly string[] JobTypes = { "PLANTING", "FERTILISER", "ORGANIC_FERTILISER", "SPRAYING", "HARVESTING", "OTHER" };
    private static readonly string[] SprayQualities = { "COURSE", "COURSE_MEDIUM", "MEDIUM", "MEDIUM_FINE", "FINE" };

    private IEnumerable<XElement> CustomerOut(JObject c) => Fields(CustomerView, n =>
        n == "CustomerId" ? c["id"] : n == "CompanyName" ? c["name"] : n == "CustomerGuid" ? c["guid"] : n == "ExternalId" ? c["externalLink"]?["referenceId"] : c[n]);

    private IEnumerable<XElement> FarmOut(JObject f) => Fields(FarmView, n =>
        n == "FarmId" ? f["id"] : n == "FarmName" ? f["name"] : n == "FarmGuid" ? f["guid"] : n == "ExternalId" ? f["externalLink"]?["referenceId"] : f[n]);

    private IEnumerable<XElement> FieldOut(JObject f) => Fields("FieldId FieldName FieldGuid ExternalId", n =>
        n == "FieldId" ? f["id"] : n == "FieldName" ? f["name"] : n == "FieldGuid" ? f["guid"] : f["externalLink"]?["referenceId"]);

    private IEnumerable<XElement> CropOut(JToken c) => Fields("pkCropId CropName Variety Colour fkCompanyId CropGuid", n =>
        n == "pkCropId" ? c["id"] : n == "CropName" ? c["cropName"] : n == "Colour" ? c["colour"] : n == "CropGuid" ? RefGuid((long) c["id"], 3) : n == "Variety" ? "" : null);

    private JToken CropByGuid(string guid) => refData["crops"].FirstOrDefault(c => Eq(RefGuid((long) c["id"], 3), guid));

    private IEnumerable<XElement> CroppingOut(JObject cf) => new[]
    {
        E("croppingField", Fields("pkCroppingFieldId fkFieldId fkCropId CropSize CroppingFieldGuid fkCropSeason WholeField PlannedDate ActualDate Suffix", cf)),
        E("crop", CropOut(CropByGuid((string) cf["CropGuid"]) ?? new JObject()))
    };

    private IEnumerable<XElement> JobInfoOut(JObject j) => JobInfo.Split(' ').Select(n => E(n, j[n]))
        .Concat(new[] { E("Products", Many("JobProductDTO", (j["Products"] as JArray ?? new JArray()).Select(p => Fields("JobProductId ProductId Name Rate Price Total Reason", (JObject) p)))) })
        .Where(e => e != null).ToList();

    private JObject JobInfoIn(SoapCall s, JObject info, JObject into)
    {
        foreach (var p in info.Properties().Where(p => p.Name != "Products" && p.Name != "JobTypeId" && p.Name != "JobStatus" && p.Name != "Width" && p.Name != "SprayQuality"))
            into[p.Name] = p.Value;
        // Sent as the JobSprayQuality name, read back as its number.
        if (info["SprayQuality"] != null) into["SprayQuality"] = Math.Max(0, Array.IndexOf(SprayQualities, (string) info["SprayQuality"]));
        if (info["JobTypeId"] != null) into["JobType"] = JobTypes[Math.Max(0, Math.Min(5, (int) info["JobTypeId"] - 1))];
        if (info["JobStatus"] != null) into["JobStatus"] = (string) info["JobStatus"] == "1" || (string) info["JobStatus"] == "COMPLETED" ? "COMPLETED" : "PLANNED";
        if (info["Products"] != null)
            into["Products"] = new JArray(XElement.Parse((string) info["Products"]).Elements().Select(p =>
            {
                var product = new JObject(p.Elements().Select(e => new JProperty(e.Name.LocalName, e.Value)));
                product["JobProductId"] = NextId();
                product["Name"] = Find("products", (long?) product["ProductId"] ?? 0)?["ProductName"];
                return product;
            }));
        into["UserId"] = s.U["id"];
        into["Source"] = into["Source"] ?? "USER_ENTERED";
        return into;
    }

    /// <summary>The guid of a soil type (kind 1), soil texture (kind 2) or crop (kind 3) of the reference data, and back.</summary>
    private static string RefGuid(long id, int kind) => "00000000-0000-0000-000" + kind + "-" + id.ToString("D12", Inv);
    private static long RefId(string guid, int kind) =>
        (guid ?? "").StartsWith("00000000-0000-0000-000" + kind + "-", StringComparison.OrdinalIgnoreCase) && long.TryParse(guid.Substring(24), out var id) ? id : 0;

    private IEnumerable<XElement> FieldInfoOut(JObject i) => Fields("pkFieldInfoId fkFieldId fkSoilTypeId fkSoilTextureId FieldRef FieldLat FieldLng", i);

    private JObject FieldInfoIn(SoapCall s, JObject field, JObject rec)
    {
        rec["fkFieldId"] = field["id"];
        rec["fkSoilTypeId"] = RefId(s["SoilTypeGuid"], 1);
        rec["fkSoilTextureId"] = RefId(s["SoilTextureGuid"], 2);
        rec["FieldRef"] = s["FieldRef"];
        rec["Area"] = s.D("Area");
        rec["FieldLat"] = s.D("Latitude");
        rec["FieldLng"] = s.D("Longitude");
        return rec;
    }

    private void InitSoap()
    {
        // sign-in and account
        S("Login", s => SignIn(s["Username"], s["Password"]) != null ? "True" : "False");
        S("LoginNew", s =>
        {
            var user = SignIn(s["Username"], s["Password"]);
            s.Out["Expired"] = user == null || (bool) Subscription((long) user["companyId"])["hasExpired"];
            s.Out["BadAPI"] = !Guid.TryParse(s["APIKey"], out _);
            return (string) user?["guid"] ?? "";
        });
        S("ChangePassword", s =>
        {
            var user = Rows("users").FirstOrDefault(u => Eq((string) u["email"], s["Username"]));
            if (user == null) return "Unknown user";
            if (string.IsNullOrEmpty(s["NewPassword"])) return "The new password cannot be blank";
            user["password"] = s["NewPassword"];
            return "OK";
        });
        S("GetCompanyIdFromUserGuid", s => s.Company);
        S("CheckModulesUnlocked", s => string.Join(",", Subscription(s.Company)["modules"].Select(m => (string) m["moduleType"])));
        S("GetMaxNumberOfFieldNoteLicenses", s => (int) Subscription(s.Company)["modules"].Count());
        S("AddLicensingLogWithExpired", s => { Add("logs", new JObject { ["site"] = s["WebSiteAddress"], ["data"] = s["OtherData"], ["date"] = DateTime.Now }); return true; });

        // customers, farms, fields (shared with REST)
        S("GetListOfCustomersFaster", s => string.Join("¬", Customers(s).Select(c => Csv(new object[] { c["guid"], c["name"], 0, 0, c["Country"] ?? "" }))));
        S("GetListOfFarmsFaster", s => string.Join("¬", FarmsOf(Need("customers", s["CustomerGUID"])).Select(f => Csv(new object[] { f["guid"], f["name"], 0, 0 }))));
        S("GetListOfFieldsFaster", s => string.Join("¬", FieldsOf(Need("farms", s["FarmGUID"])).Select(f => Csv(new object[] { f["guid"], f["name"], Out("fields", f)["boundaryCount"] }))));
        S("GetListOfCustomerFarmAndFieldsWithSync", s =>
        {
            var customers = Customers(s).ToList();
            var words = new List<object> { customers.Count };
            foreach (var c in customers)
            {
                var farms = FarmsOf(c).ToList();
                words.AddRange(new object[] { c["guid"], c["name"], 0, farms.Count });
                foreach (var f in farms)
                {
                    var fields = FieldsOf(f).ToList();
                    words.AddRange(new object[] { f["guid"], f["name"], 0, fields.Count });
                    foreach (var fl in fields) words.AddRange(new object[] { fl["guid"], fl["name"], Out("fields", fl)["boundaryCount"] });
                }
            }
            return customers.Count == 0 ? "" : Csv(words);
        });
        S("BlackBoxCore:AddCustomer", s =>
        {
            var c = NewCustomer(s, s["CompanyName"]);
            foreach (var n in "ContactName Telephone Mobile Email Address1 Address2 City County Country Postcode".Split(' ')) c[n] = s[n];
            return true;
        });
        S("AddFarm", s => (string) NewFarm(Need("customers", s["CustomerGuid"]), s["FarmName"])["guid"]);
        S("AddField", s => (string) NewField(Need("farms", s["FarmGuid"]), s["FieldName"])["guid"]);
        S("BlackBoxCore:EditCustomer", s => { Need("customers", s["CustomerGuid"])["name"] = s["CustomerName"]; return true; });
        S("BlackBoxCore:EditFarm", s => { Need("farms", s["FarmGuid"])["name"] = s["FarmName"]; return true; });
        S("EditField", s => { Need("fields", s["FieldGuid"])["name"] = s["FieldName"]; return true; });
        S("BlackBoxCore:DeleteCustomer", s => DropCustomer((long) Need("customers", s["CustomerGuid"])["id"]) > 0);
        S("DeleteFarm", s => DropFarm((long) Need("farms", s["FarmGuid"])["id"]) > 0);
        S("DeleteField", s => DropField((long) Need("fields", s["FieldGuid"])["id"]) > 0);
        S("SetCustomerSync SetFarmSync SetFieldSync", s =>
        {
            var table = s.Req.Name.LocalName == "SetCustomerSync" ? "customers" : s.Req.Name.LocalName == "SetFarmSync" ? "farms" : "fields";
            Need(table, s[table == "customers" ? "CustomerGuid" : table == "farms" ? "FarmGuid" : "FieldGuid"])["syncStatus"] = s.B("NewSyncStatus") ? "SYNC_TO_OPERATOR" : "NOT_SYNCED";
            return true;
        });
        S("ClearSyncFlagForAllCustomers", s =>
        {
            foreach (var c in Customers(s)) c["syncStatus"] = "NOT_SYNCED";
            return true;
        });
        S("GetFarmLatLngFromCustomerPostcode GetLatLngFromSearch", s => "0,0");

        // jobs filed through BBCore
        S("AddJobToDB AddBoundaryJobToDB", s => (long) NewJob(s, s["FieldGuid"], s["Filename"], s["JobType"] ?? "Boundary", s["LayerName"], s.D("BoundarySize"))["id"]);
        S("AddJobToDBReturnGUID AddBoundaryJobToDBReturnGUID AddJobToWT3DBReturnJobGUID AddBoundaryJobToWT3DBReturnJobGUID", s =>
            (string) NewJob(s, s["FieldGuid"], s["Filename"], s["JobType"] ?? "Boundary", s["LayerName"], s["FieldSize"] != null ? s.D("FieldSize") : s.D("BoundarySize"))["guid"]);
        S("AddJobToWT3DB AddBoundaryJobToWT3DB", s => { NewJob(s, s["FieldGuid"], s["Filename"], s["JobType"] ?? "Boundary", s["LayerName"], s.D("FieldSize")); return Void; });
        S("GetFilenameFromJobGUID", s => JobFile(ByGuid("jobs", s["JobGUID"])));
        S("GetFilenameFromJobId", s => JobFile(Find("jobs", s.L("JobId"))));
        S("GetListOfJobsForField", s => string.Join(";", JobsOf(Need("fields", s["FieldGuid"])).Select(j => Csv(new object[] { j["guid"], JobFile(j), j["description"], j["startDate"] }))));
        S("GetListOfFilesForField", s => string.Join(";", JobsOf(Need("fields", s["FieldGuid"])).Select(j => Csv(new object[] { j["guid"], JobFile(j) }))));
        S("GetListOfJobsForFieldAfterDate", s => string.Join(";", JobsOf(Need("fields", s["FieldGuid"]))
            .Where(j => (DateTime?) j["startDate"] >= s.T("FromDate") && (DateTime?) j["startDate"] <= s.T("ToDate")).Select(j => Csv(new object[] { j["guid"], JobFile(j) }))));
        S("GetNumOfJobsForField", s => JobsOf(Need("fields", s["FieldGuid"])).Count());
        S("GetNumOfJobsForFarm", s => FieldsOf(Need("farms", s["FarmGuid"])).Sum(f => JobsOf(f).Count()));
        S("GetNumOfJobsForCustomer", s => FarmsOf(Need("customers", s["CustomerGuid"])).SelectMany(FieldsOf).Sum(f => JobsOf(f).Count()));
        Func<SoapCall, IEnumerable<JObject>> jobsInRange = s => Customers(s).SelectMany(FarmsOf).SelectMany(FieldsOf).SelectMany(JobsOf)
            .Where(j => (DateTime?) j["startDate"] >= s.T("StartDate") && (DateTime?) j["startDate"] <= s.T("EndDate")).OrderBy(j => (DateTime?) j["startDate"]);
        Func<JObject, string> jobLine = j =>
        {
            var field = Find("fields", (long) j["fieldId"]);
            var farm = Find("farms", (long) field["farmId"]);
            return Csv(new object[] { j["guid"], JobFile(j), Find("customers", (long) farm["customerId"])["name"], farm["name"], field["name"], j["description"], j["startDate"] });
        };
        S("GetListOfJobsForThisDate GetListOfJobsForThisDateNew", s => string.Join(";", jobsInRange(s).Select(jobLine)));
        // field guid, customer guid, farm guid, customer, field, farm, title, time, duration (s), area, planned date, job guid
        Func<JObject, string> dayLine = j =>
        {
            var field = Find("fields", (long) j["fieldId"]);
            var farm = Find("farms", (long) field["farmId"]);
            var customer = Find("customers", (long) farm["customerId"]);
            var start = ((DateTime?) j["startDate"] ?? DateTime.MinValue).ToString("yyyy-MM-ddTHH:mm:ss", Inv);
            return Csv(new object[] { field["guid"], customer["guid"], farm["guid"], customer["name"], field["name"], farm["name"], j["layerName"] ?? j["name"], start, 0, j["size"] ?? 0, start, j["guid"] });
        };
        S("GetListOfJobsForDay", s => string.Join(";", jobsInRange(s).Skip((int) (Math.Max(1, s.L("ThisPage")) - 1) * (int) Math.Max(1, s.L("PageSize"))).Take((int) Math.Max(1, s.L("PageSize"))).Select(dayLine)));
        S("GetNumberOfJobsForDay", s => (long) jobsInRange(s).Count());
        S("GetListOfJobsForDayByZip", s =>
        {
            var url = Zip(s, jobsInRange(s).SelectMany(j => FilesOf("jobs", (string) j["id"])).Select(f => ((string) f["fileName"], ReadFile(f))), "jobs.zip");
            s.U["lastJobZip"] = url;
            return true;
        });
        S("GetJobZipFileUrl", s => (string) s.U["lastJobZip"] ?? "");
        S("ZipXMLFilesForDownload", s =>
        {
            var names = (s["ListOfFiles"] ?? "").Split(new[] { ',', ';', '|' }, StringSplitOptions.RemoveEmptyEntries);
            var files = Rows("files").Where(f => names.Any(n => Eq(n.Trim(), (string) f["fileName"]))).ToList();
            return files.Count == 0 ? "" : Zip(s, files.Select(f => ((string) f["fileName"], ReadFile(f))), "files.zip");
        });
        S("DeleteJob", s => { foreach (var g in s.Arr("JobGuidList")) if (ByGuid("jobs", g) is JObject j) DropItem("jobs", (long) j["id"]); return true; });
        S("DeleteJobByGuid", s => ByGuid("jobs", s["JobGuid"]) is JObject j && DropItem("jobs", (long) j["id"]) > 0);
        S("MoveSingleJobToNewField", s => { Need("jobs", s["JobGuid"])["fieldId"] = Need("fields", s["NewFieldGuid"])["id"]; return true; });
        S("MoveJobsToNewField", s =>
        {
            var to = Need("fields", s["NewFieldGuid"]);
            foreach (var j in JobsOf(Need("fields", s["OldFieldGuid"])).ToList()) j["fieldId"] = to["id"];
            return true;
        });
        S("MoveJobToField", s =>
        {
            var customer = Customers(s).FirstOrDefault(c => (string) c["name"] == s["CustomerName"]);
            var farm = customer == null ? null : FarmsOf(customer).FirstOrDefault(f => (string) f["name"] == s["FarmName"]);
            var field = farm == null ? null : FieldsOf(farm).FirstOrDefault(f => (string) f["name"] == s["FieldName"]);
            if (field == null || !(ByGuid("jobs", s["JobGuid"]) is JObject job)) return false;
            job["fieldId"] = field["id"];
            return true;
        });
        S("EditJobDetails EditJobDetailsNew", s =>
        {
            var job = Need("jobs", s["JobGuid"]);
            foreach (var n in "VehicleName OperatorName ImplementName Width OperationSubType FillColour".Split(' ')) if (s[n] != null) job[n] = s[n];
            if (s["LayerName"] != null) job["layerName"] = s["LayerName"];
            if (s["JobType"] != null) job["description"] = s["JobType"];
            return true;
        });
        S("GetBoundaryForField", s => FieldBoundary(Need("fields", s["FieldGuid"])) ?? "");
        S("GetListOfBoundariesForField", s => string.Join(";", JobsOf(Need("fields", s["FieldGuid"])).Where(j => (string) j["description"] == "Boundary")
            .Select(j => Csv(new object[] { j["guid"], JobFile(j), j["layerName"] ?? "", j["size"] ?? 0, (bool?) j["primaryBoundary"] == true }))));
        S("GetListOfBoundaryLayers", s => string.Join(";", JobsOf(Need("fields", s["FieldGuid"])).Where(j => (string) j["description"] == "Boundary")
            .Select(j => (string) j["layerName"] ?? "").Distinct()));
        S("SetBoundaryAsPrimary SetPrimaryBoundary", s =>
        {
            if (s["Username"] != null && SignIn(s["Username"], s["Password"]) == null) return "False";
            foreach (var j in JobsOf(Need("fields", s["FieldGuid"]))) j["primaryBoundary"] = Eq((string) j["guid"], s["BoundaryJobGuid"]);
            return "True";
        });
        S("AddBoundariesForFieldToWebTrack", s => Void);
        S("UpdateBoundaryPositionsWithNewFilename", s =>
        {
            var job = Rows("jobs").FirstOrDefault(j => Eq(JobFile(j), s["oldXMLFilename"]));
            if (job == null) return false;
            job["fileName"] = s["newXMLFilename"];
            job["positions"] = s["PositionString"];
            return true;
        });
        S("GetListOfDatesFromFieldId", s => string.Join(",", JobsOf(Need("fields", s["FieldGuid"])).Select(j => ((DateTime?) j["startDate"])?.ToString("dd/MM/yyyy")).Distinct()));
        S("GetListOfDatesForField", s => JobsOf(Need("fields", s["FieldGuid"])).Select(j => (DateTime?) j["startDate"]).Where(d => d != null).Select(d => d.Value.Date).Distinct().ToArray());

        // vehicles, implements, operators, job types (company lists)
        S("GetListOfVehicles", s => Csv(new object[] { Own(s, "vehicles").Count() }.Concat(Own(s, "vehicles").SelectMany(v => new[] { v["guid"], v["name"], v["reg"] }))));
        S("AddVehicle", s => (string) Add("vehicles", new JObject { ["companyId"] = s.Company, ["name"] = s["VehicleName"], ["reg"] = s["RegNumber"] })["guid"]);
        S("EditVehicle", s => { var v = Mine(s, "vehicles", s["VehicleGuid"]); if (v == null) return "False"; v["name"] = s["VehicleName"]; v["reg"] = s["RegNumber"]; return "True"; });
        S("GetListOfImplements", s => Csv(new object[] { Own(s, "implements").Count() }.Concat(Own(s, "implements").SelectMany(v => new[] { v["guid"], v["width"], v["switch"], v["name"] }))));
        S("AddImplement", s => (string) Add("implements", new JObject { ["companyId"] = s.Company, ["name"] = s["ImplementName"], ["width"] = s.D("ImplementWidth"), ["switch"] = s.L("ImplementSwitchType") })["guid"]);
        S("EditImplement", s =>
        {
            var v = Mine(s, "implements", s["ImplementGuid"]);
            if (v == null) return "False";
            v["name"] = s["ImplementName"]; v["width"] = s.D("ImplementWidth"); v["switch"] = s.L("ImplementSwitchType");
            return "True";
        });
        S("GetListOfOperators", s => Csv(new object[] { Own(s, "operators").Count() }.Concat(Own(s, "operators").SelectMany(v => new[] { v["guid"], v["name"] }))));
        S("AddOperator", s => (string) Add("operators", new JObject { ["companyId"] = s.Company, ["name"] = s["OperatorName"] })["guid"]);
        S("EditOperator", s => { var v = Mine(s, "operators", s["OperatorGuid"]); if (v == null) return "False"; v["name"] = s["OperatorName"]; return "True"; });
        S("DeleteVehicle DeleteImplement DeleteOperator", s =>
        {
            var table = s.Req.Name.LocalName.Substring(6).ToLowerInvariant() + "s";
            var v = Mine(s, table, s[s.Req.Name.LocalName.Substring(6) + "Guid"]);
            v?.Remove();
            return v == null ? "False" : "True";
        });
        Func<SoapCall, List<JObject>> jobTypes = s =>
        {
            if (!Own(s, "jobTypes").Any())
                foreach (var t in refData["jobTypes"]) Add("jobTypes", new JObject { ["companyId"] = s.Company, ["name"] = t });
            return Own(s, "jobTypes").ToList();
        };
        S("GetListOfJobTypes", s => Csv(new object[] { jobTypes(s).Count }.Concat(jobTypes(s).SelectMany(t => new[] { t["name"], t["id"] }))));
        S("AddJobType", s => { jobTypes(s); return (int) (long) Add("jobTypes", new JObject { ["companyId"] = s.Company, ["name"] = s["JobType"] })["id"]; });
        S("EditJobType", s => { var t = jobTypes(s).FirstOrDefault(j => (long) j["id"] == s.L("Id")); if (t == null) return "False"; t["name"] = s["JobType"]; return "True"; });
        S("DeleteJobType", s => { var t = jobTypes(s).FirstOrDefault(j => (long) j["id"] == s.L("Id")); t?.Remove(); return t == null ? "False" : "True"; });

        // devices, their folders and files, the inbox and master records
        S("AddDevice", s => (string) Add("devices", new JObject
        {
            ["companyId"] = s.Company, ["name"] = s["DeviceName"], ["type"] = s.L("DeviceType"), ["track"] = s.L("DeviceTrack"),
            ["model"] = s.L("DeviceModel"), ["lastUpdate"] = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss", Inv)
        })["guid"]);
        S("EditDevice", s =>
        {
            var d = Mine(s, "devices", s["DeviceGuid"]);
            if (d == null) return "False";
            d["name"] = s["DeviceName"]; d["type"] = s.L("DeviceTypeId"); d["track"] = s.L("DeviceTrack"); d["model"] = s.L("DeviceModel");
            return "True";
        });
        S("DeleteDevice", s =>
        {
            var d = Mine(s, "devices", s["DeviceGuid"]);
            if (d == null) return false;
            foreach (var f in Rows("files").Where(f => ((string) f["owner"]).StartsWith(DeviceFolder((string) d["guid"], ""))).ToList()) DeleteFile(f);
            d.Remove();
            return true;
        });
        S("GetListOfDevices", s => Csv(new object[] { Own(s, "devices").Count() }.Concat(Own(s, "devices").SelectMany(d => new[] { d["name"], d["type"], d["track"], d["model"], d["guid"] }))));
        S("GetDeviceInfo", s => Mine(s, "devices", s["DeviceGuid"]) is JObject d ? Csv(new[] { d["guid"], d["name"], d["type"], 0, 0, 0, d["lastUpdate"] }) + ";" : "ERROR");
        S("GetListOfDeviceTypes", s => string.Concat(refData["deviceTypes"].OrderBy(t => (long) t["id"]).Select(t => (string) t["name"] + ",")));
        S("GetListOfDeviceModels", s => string.Concat(refData["deviceModels"].OrderBy(t => (long) t["id"]).Select(t => (string) t["name"] + ",")));
        // id, guid, name, speed, heading, latitude, longitude, location, last update (dd/MM/yyyy HH:mm:ss), target, actual, implement down, 4 spare, position trail
        S("GetListOfDeviceLocations", s => string.Join(";", Own(s, "devices").Select(d => Csv(new[] { d["id"], d["guid"], d["name"], d["speed"] ?? 0, d["heading"] ?? 0,
            d["latitude"] ?? 0, d["longitude"] ?? 0, d["location"] ?? "", d["lastUpdate"], d["targetRate"] ?? 0, d["actualRate"] ?? 0, "False", 0, 0, 0, 0, d["trail"] ?? "" }))));
        foreach (var sub in new[] { "Planned", "BBA", "ShapeVRT", "Completed", "Archive" })
            S("GetListOfFilesFromDeviceFolder" + sub, s => Listing(DeviceFolder(s["DeviceGuid"], sub)));
        S("UploadFileToDeviceFolder", s =>
        {
            s.Out["ErrNo"] = (short) 0;
            s.Out["Message"] = "";
            return Put(DeviceFolder(s["DeviceGuid"], s["Folder"] ?? "planned"), s["Filename"], s.Bytes("Data"));
        });
        S("DownloadFileFromDeviceFolder", s =>
        {
            foreach (var sub in new[] { "planned", "bba", "shapevrt", "completed", "archive", "xmlvrt" })
                if (FileOf(DeviceFolder(s["DeviceGuid"], sub), "", s["Filename"]) != null) return Zipped(s["Filename"], Take(s, DeviceFolder(s["DeviceGuid"], sub), s["Filename"]));
            return Take(s, DeviceFolder(s["DeviceGuid"], "planned"), s["Filename"]);
        });
        S("DownloadDeviceFile", s =>
        {
            var owner = new[] { s["Folder"], "planned", "bba", "shapevrt", "completed", "archive" }.Where(f => f != null)
                .Select(f => DeviceFolder(s["DeviceGuid"], f)).FirstOrDefault(o => FileOf(o, "", s["ShortFilename"]) != null);
            WriteLocal(owner ?? DeviceFolder(s["DeviceGuid"], "planned"), s["ShortFilename"], s["FullFilename"]);
            return Void;
        });
        S("SyncJobWithDevice CopyJobToDeviceArchive", s =>
        {
            var job = Need("jobs", s["JobGuid"]);
            var sub = s.Req.Name.LocalName == "SyncJobWithDevice" ? "planned" : "archive";
            var files = FilesOf("jobs", (string) job["id"]).ToList();
            foreach (var f in files) Put(DeviceFolder(s["DeviceGuid"], sub), (string) f["fileName"], ReadFile(f));
            return files.Count > 0;
        });
        S("RemoveXMLVRTJobFromDevice", s => FileOf(DeviceFolder(s["DeviceGuid"], "planned"), "", s["JobFilename"]) is JObject f && Drop(f));
        S("RemoveBBAVRTJobFromDevice", s => FileOf(DeviceFolder(s["DeviceGuid"], "bba"), "", s["JobFilename"]) is JObject f && Drop(f));
        S("RemoveShapeVRTJobFromDevice", s => FileOf(DeviceFolder(s["DeviceGuid"], "shapevrt"), "", s["JobFilename"]) is JObject f && Drop(f));
        S("RemoveCompletedJobFromDevice", s => FileOf(DeviceFolder(s["DeviceGuid"], "completed"), "", s["Filename"]) is JObject f && Drop(f));
        S("ArchiveCompletedJobForDevice", s => Move(DeviceFolder(s["DeviceGuid"], "completed"), DeviceFolder(s["DeviceGuid"], "archive"), s["Filename"]));
        S("UnArchiveCompletedJobForDevice", s => Move(DeviceFolder(s["DeviceGuid"], "archive"), DeviceFolder(s["DeviceGuid"], "completed"), s["Filename"]));
        S("UploadFileToInbox", s =>
        {
            s.Out["ErrNo"] = (short) 0;
            s.Out["Message"] = "";
            return Put("inbox:" + s.U["guid"], s["Filename"], s.Bytes("Data"));
        });
        S("GetNoOfFilesInInbox", s => (long) Listing("inbox:" + s.U["guid"]).Length);
        S("ProcessInbox", s => new Typed { Type = "xsd:int", Value = ProcessInbox(s).ToString(Inv) });
        S("GetNoOfFilesInMasterRecordFolderZip", s => (long) Listing("masterzip:" + s.U["guid"]).Length);
        S("GetNoOfFilesInMasterRecordFolderTxt", s => (long) Listing("mastertxt:" + s.U["guid"]).Length);
        // master records waiting to be processed and those processed (kept for display)
        S("GetListOfMasterRecordFiles", s => string.Join("|", Listing("mastertxt:" + s.U["guid"]).Concat(Listing("masterdone:" + s.U["guid"])).Distinct().OrderBy(n => n)));
        S("GetMasterRecordFile", s => (FileOf("mastertxt:" + s.U["guid"], "", s["Filename"]) ?? FileOf("masterdone:" + s.U["guid"], "", s["Filename"])) is JObject f ? Encoding.UTF8.GetString(ReadFile(f)) : "");
        S("ProcessMasterRecordsZip", s =>
        {
            var names = new List<string>();
            foreach (var f in FilesOf("masterzip:" + s.U["guid"], "").ToList())
            {
                using (var zip = ZipFile.Read(new MemoryStream(ReadFile(f))))
                    foreach (var entry in zip.Entries.Where(e => !e.IsDirectory))
                    {
                        var ms = new MemoryStream();
                        entry.Extract(ms);
                        var name = Path.GetFileName(entry.FileName);
                        Put(name.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) ? "mastertxt:" + s.U["guid"] : "inbox:" + s.U["guid"], name, ms.ToArray());
                        names.Add(name);
                    }
                DeleteFile(f);
            }
            return string.Join(";", names);
        });
        S("ProcessMasterRecordsTxt", s =>
        {
            var f = FilesOf("mastertxt:" + s.U["guid"], "").FirstOrDefault();
            if (f == null) return "";
            Put("masterdone:" + s.U["guid"], (string) f["fileName"], ReadFile(f));
            Move("mastertxt:" + s.U["guid"], Folder(s, "completed"), (string) f["fileName"]);
            return (string) f["fileName"];
        });

        // the company's server folders
        S("GetListOfFiles", s => Listing(Folder(s, s["Folder"])));
        S("BlackBoxCore:UploadFileToFolder", s =>
        {
            s.Out["ErrNo"] = (short) 0;
            s.Out["Message"] = "";
            return Put(Folder(s, s["Folder"]), s["Filename"], s.Bytes("Data"));
        });
        S("DownloadNonZipFileFromFolder", s => Take(s, Folder(s, s["Folder"]), s["Filename"]));
        S("DownloadFileFromFolder", s => Zipped(s["Filename"], Take(s, Folder(s, s["Folder"]), s["Filename"])));
        S("UploadFileToFolderNonZip DownloadZipFile", s => { WriteLocal(Folder(s, s["Folder"]), s["ShortFilename"], s["FullFilename"]); return Void; });
        S("DownloadDefsFile", s =>
        {
            var data = FileOf(Folder(s, ""), "", "pwxmldefs.xml") is JObject f ? ReadFile(f)
                : Encoding.UTF8.GetBytes("<?xml version=\"1.0\" encoding=\"utf-8\"?><PWXMLDefs>" + string.Concat(jobTypes(s).Select(t => "<JobType>" + System.Security.SecurityElement.Escape((string) t["name"]) + "</JobType>")) + "</PWXMLDefs>");
            s.Out["ErrNo"] = (short) 0;
            s.Out["Message"] = "";
            return data;
        });

        // logs and scout settings of devices
        S("RequestLogStatus", s => { if (Mine(s, "devices", s["DeviceGuid"]) is JObject d) d["logRequested"] = true; return Mine(s, "devices", s["DeviceGuid"]) != null; });
        // time received, a dash, then the file name (the key the program reads after the dash)
        S("GetListOfLogFiles", s => FilesOf(DeviceFolder(s["DeviceGuid"], "logs"), "").Select(f => ((DateTime) f["date"]).ToString("yyyyMMddHHmmss", Inv) + "-" + (string) f["fileName"]).OrderBy(n => n).ToArray());
        S("ReadLastLog", s => FilesOf(DeviceFolder(s["DeviceGuid"], "logs"), "").OrderBy(f => (DateTime) f["date"]).LastOrDefault() is JObject f ? Encoding.UTF8.GetString(ReadFile(f)) : "");
        S("ReadStealthLogFile", s => FileOf(DeviceFolder(s["DeviceGuid"], "logs"), "", s["Filename"]) is JObject f ? Encoding.UTF8.GetString(ReadFile(f)) : "");
        S("DeleteLogFile", s => FileOf(DeviceFolder(s["DeviceGuid"], "logs"), "", s["LogFilename"]) is JObject f && Drop(f) ? "OK" : "Log file not found");
        S("SaveScoutSettings", s =>
        {
            var rec = Rows("scoutSettings").FirstOrDefault(r => (string) r["device"] == s["DeviceGuid"]) ?? Add("scoutSettings", new JObject { ["device"] = s["DeviceGuid"] });
            rec["xml"] = s.Req.Element(Tns + "ScoutDeviceSettings")?.ToString();
            return "True";
        });
        S("ReadScoutSettings", s =>
        {
            var xml = (string) Rows("scoutSettings").FirstOrDefault(r => (string) r["device"] == s["DeviceGuid"])?["xml"];
            return xml == null ? null : XElement.Parse(xml);
        });
        S("GetListOfScoutFiles", s => string.Join("|", Listing(DeviceFolder(s["DeviceGuid"], "scout"))));
        S("GetScoutFile", s => FileOf(DeviceFolder(s["DeviceGuid"], "scout"), "", s["Filename"]) is JObject f ? Encoding.UTF8.GetString(ReadFile(f)) : "");
        S("ProcessDeviceCompletedScoutData", s => Mine(s, "devices", s["DeviceGuid"]) != null);
        S("ProcessAllScoutDevices", s => Own(s, "devices").Any());

        // lime and fertiliser products, crops
        S("AddLimeProduct", s => (int) (long) Add("limeProducts", new JObject
        {
            ["companyId"] = s.Company, ["name"] = s["ProductName"], ["perPoint"] = s.D("AmountOfProductPerPointChange"),
            ["targetpH"] = s.D("TargetpH"), ["rangeMethod"] = s.L("RangeMethod"), ["highestRate"] = s.D("HighestRate"), ["ranges"] = new JArray()
        })["id"]);
        S("EditLimeProduct", s =>
        {
            var p = Own(s, "limeProducts").FirstOrDefault(r => (long) r["id"] == s.L("LimeProductId"));
            if (p == null) return false;
            p["name"] = s["ProductName"]; p["perPoint"] = s.D("AmountOfProductPerPointChange"); p["targetpH"] = s.D("TargetpH");
            p["rangeMethod"] = s.L("RangeMethod"); p["highestRate"] = s.D("HighestRate"); p["customColours"] = s.B("CustomColours");
            p["ranges"] = new JArray((s.Req.Element(Tns + "RangeValues")?.Elements() ?? new XElement[0]).Select(r => new JObject
            {
                ["id"] = NextId(), ["rate"] = double.TryParse(r.Element(Tns + "Rate")?.Value, NumberStyles.Float, Inv, out var rate) ? rate : 0,
                ["from"] = double.TryParse(r.Element(Tns + "Lower")?.Value, NumberStyles.Float, Inv, out var lower) ? lower : 0,
                ["to"] = double.TryParse(r.Element(Tns + "Higher")?.Value, NumberStyles.Float, Inv, out var higher) ? higher : 0,
                ["colour"] = r.Element(Tns + "Colour")?.Value ?? ""
            }));
            return true;
        });
        S("DeleteLimeProduct", s => Own(s, "limeProducts").FirstOrDefault(r => (long) r["id"] == s.L("LimeProductId")) is JObject p && Delete("limeProducts", (long) p["id"]) > 0);
        S("AddLimeProductRangeItem", s =>
        {
            var p = Own(s, "limeProducts").FirstOrDefault(r => (long) r["id"] == s.L("LimeProductId"));
            ((JArray) p?["ranges"])?.Add(new JObject { ["id"] = NextId(), ["rate"] = s.D("Rate"), ["from"] = s.D("Lower"), ["to"] = s.D("Higher"), ["colour"] = s["Colour"] ?? "" });
            return p != null;
        });
        S("GetListOfLimeProducts", s => string.Join(";", Own(s, "limeProducts").Select(p => Csv(new[] { p["id"], p["name"], p["perPoint"], p["targetpH"], p["rangeMethod"], p["highestRate"] }))));
        S("GetListOfLimeProductRangeWithColours", s => string.Join(";", (Own(s, "limeProducts").FirstOrDefault(r => (long) r["id"] == s.L("LimeProductId"))?["ranges"] ?? new JArray())
            .Select(r => Csv(new[] { r["id"], r["rate"], r["from"], r["to"], r["colour"] }))));
        S("GetListOfFertProducts", s => string.Join(";", Rows("products").Where(p => (long?) p["companyId"] == s.Company && (string) p["ProductType"] == "FERTILISER")
            .Select(p => Csv(new object[] { p["ProductId"], p["ProductName"], p["PPercent"] ?? 0, p["NutrientCode"] ?? "P" }))));
        S("GetListOfOrganicProducts", s => string.Join(";", Rows("products").Where(p => (long?) p["companyId"] == s.Company && (string) p["ProductType"] == "ORGANIC")
            .Select(p => Csv(new object[] { p["ProductId"], p["ProductName"], p["NPercent"] ?? 0, p["PPercent"] ?? 0, p["KPercent"] ?? 0 }))));
        S("GetListOfCrops", s => string.Join(";", refData["crops"].Select(c => Csv(new[] { c["id"], c["cropName"], c["colour"] }))));
        S("GetCropsDetail", s => refData["crops"].FirstOrDefault(c => (long) c["id"] == s.L("CropId")) is JToken c ? Csv(new[] { c["id"], c["cropName"], c["colour"] }) : "");

        // soil sampling: sample jobs, results, pH and P/K/Mg summaries
        S("AddNewSamplingJobFeb2021", s =>
        {
            var field = Need("fields", s["FieldGuid"]);
            return (long) Add("sampleJobs", new JObject
            {
                ["fieldId"] = field["id"], ["fieldGuid"] = field["guid"], ["boundaryJob"] = s["BoundaryJobGuid"], ["planJob"] = s["SamplePlanJobGuid"],
                ["resultsJob"] = s["SampleResultsJobGuid"], ["zoneMapJob"] = s["ZoneMapJobGuid"], ["status"] = 1, ["date"] = DateTime.Now
            })["id"];
        });
        S("GetJobIdFromSoilSampleId", s => Find("sampleJobs", s.L("SoilSampleId")) is JObject j && ByGuid("jobs", (string) j["planJob"]) is JObject plan ? (long) plan["id"] : -1L);
        S("GetSoilSampleJobIdFromSampleJobId", s =>
        {
            var plan = Find("jobs", s.L("SampleJobId"));
            return Rows("sampleJobs").FirstOrDefault(j => plan != null && Eq((string) j["planJob"], (string) plan["guid"])) is JObject sj ? (long) sj["id"] : -1L;
        });
        S("GetListOfSoiLSamplePlansForpHMappingByStatusAndField", s =>
        {
            var field = ByGuid("fields", s["FieldGUID"]) ?? Rows("fields").FirstOrDefault(f => (string) f["name"] == s["FieldGUID"]);
            return string.Join(";", Rows("sampleJobs").Where(j => field != null && (long) j["fieldId"] == (long) field["id"] && (long) j["status"] == s.L("Status"))
                .Select(j => Csv(new object[] { j["id"], j["id"], ((DateTime) j["date"]).ToString("dd/MM/yyyy", Inv), ((DateTime) j["date"]).Year, j["status"] })));
        });
        S("SetSampleResultsForpH SetSampleResultsForPKMgpH", s =>
        {
            var field = Need("fields", s["FieldGuid"]);
            var rec = Rows("samples").FirstOrDefault(r => (long) r["sampleJobId"] == s.L("SoilSampleJobId") && (string) r["ref"] == s["SampleRef"])
                      ?? Add("samples", new JObject { ["sampleJobId"] = s.L("SoilSampleJobId"), ["fieldId"] = field["id"], ["ref"] = s["SampleRef"] });
            foreach (var n in new[] { "pHValue", "PValue", "KValue", "MgValue" }) if (s[n] != null) rec[n] = s.D(n);
            var point = Rows("samplePoints").FirstOrDefault(p => (long?) p["fieldId"] == (long) field["id"] && (string) p["ref"] == s["SampleRef"]);
            rec["latitude"] = point?["latitude"] ?? 0; rec["longitude"] = point?["longitude"] ?? 0;
            return true;
        });
        S("GetListOfSoiLSampleSampleResultsForpH", s => string.Join("", Rows("samples").Where(r => (long) r["sampleJobId"] == s.L("SoilSampleJobId"))
            .Select(r => Csv(new[] { r["longitude"], r["latitude"], r["ref"], r["pHValue"] ?? 0 }) + ";")));
        S("GetListOfSoiLSampleSampleResultsForPKMgpH", s => string.Join("", Rows("samples").Where(r => (long) r["sampleJobId"] == s.L("SoilSampleJobId"))
            .Select(r => Csv(new[] { r["longitude"], r["latitude"], r["ref"], r["PValue"] ?? 0, r["KValue"] ?? 0, r["MgValue"] ?? 0, r["pHValue"] ?? 0 }) + ";")));
        S("AddPHSummaryRecord AddPKMgSummaryRecord", s =>
        {
            var table = s.Req.Name.LocalName == "AddPHSummaryRecord" ? "phSummaries" : "pkSummaries";
            var rec = new JObject(s.Req.Elements().Where(e => e.Name.LocalName != "APIKey" && e.Name.LocalName != "UserGuid").Select(e => new JProperty(e.Name.LocalName, e.Value)));
            foreach (var n in rec.Properties().Select(p => p.Name).ToList())
                if (double.TryParse((string) rec[n], NumberStyles.Float, Inv, out var d) && !n.EndsWith("Filename") && !n.EndsWith("Name")) rec[n] = d;
            rec["SamplePlanDate"] = s.T("SamplePlanDate");
            if (rec["LimeFilename2"] != null) { rec["Lime2Filename"] = (string) rec["LimeFilename2"]; rec.Remove("LimeFilename2"); }
            rec["companyId"] = s.Company;
            rec["fieldId"] = FieldOfJob(s.L("SampleJobIndex"))?["id"];
            if (rec["fieldId"] == null) throw new SoapFault("No sample job " + s["SampleJobIndex"]);
            Add(table, rec);
            return true;
        });
        S("DeletepHSummaryRecord", s => Own(s, "phSummaries").FirstOrDefault(r => (long) r["id"] == s.L("SummaryId")) is JObject r && Delete("phSummaries", (long) r["id"]) > 0);
        Func<JObject, string> phLine = r => Csv(new[] { r["id"], Find("fields", (long) r["fieldId"])?["guid"], r["PHFilename"], r["LimeFilename"], r["FieldSize"],
            ((DateTime) r["SamplePlanDate"]).ToString("dd/MM/yyyy", Inv), r["LimeProductName"], r["TargetPh"], r["MinPH"], r["MaxPH"], r["AvPH"], r["TotalLime"] }) + ";";
        S("GetPHSummaryRecordsForThisUserAndField", s => string.Concat(Summaries("phSummaries", Need("fields", s["FieldGUID"])).Select(phLine)));
        S("GetPHSummaryRecordsForThisUserAndFarm", s => string.Concat(FieldsOf(Need("farms", s["FarmGUID"])).SelectMany(f => Summaries("phSummaries", f)).Select(phLine)));
        S("GetPKMgSummaryRecordsForThisUserAndFarm", s => string.Concat(FieldsOf(Need("farms", s["FarmGUID"])).SelectMany(f => Summaries("pkSummaries", f))
            .Select(r => Csv(new[] { r["id"], Find("fields", (long) r["fieldId"])?["guid"], r["NutrientName"], r["NutrientFilename"], r["VRT1Filename"], r["VRT2Filename"],
                r["VRT3Filename"], r["VRT4Filename"], r["FieldSize"], ((DateTime) r["SamplePlanDate"]).ToString("dd/MM/yyyy", Inv), r["ProductName"], r["MinNutrient"],
                r["MaxNutrient"], r["AvNutrient"], r["TotalProduct1"], r["TotalProduct2"], r["TotalProduct3"], r["TotalProduct4"], r["ZoneMapFilename"] }) + ";")));

        // BlackBox.asmx
        S("UploadAndroidTextJob", s =>
        {
            Put("mastertxt:" + s.U["guid"], s["Filename"], Encoding.UTF8.GetBytes(s["JobData"] ?? ""));
            return "True";
        });

        // Recording.asmx
        S("Recording:AddCustomerUsingExternalId", s =>
        {
            var old = Customers(s).FirstOrDefault(c => (string) c["externalLink"]?["referenceId"] == s["ExternalId"] && s["ExternalId"] != null);
            return Resp(CustomerOut(old ?? NewCustomer(s, s["CustomerName"], s["ExternalId"])), old == null ? "SUCCESS" : "RECORD_ALREADY_EXISTS");
        });
        S("Recording:AddFarmUsingExternalId", s =>
        {
            var customer = Need("customers", s["CustomerGuid"]);
            var old = FarmsOf(customer).FirstOrDefault(f => (string) f["externalLink"]?["referenceId"] == s["ExternalId"] && s["ExternalId"] != null);
            return Resp(FarmOut(old ?? NewFarm(customer, s["FarmName"], s["ExternalId"])), old == null ? "SUCCESS" : "RECORD_ALREADY_EXISTS");
        });
        S("Recording:AddFieldUsingExternalId", s =>
        {
            var farm = Need("farms", s["FarmGuid"]);
            var old = FieldsOf(farm).FirstOrDefault(f => (string) f["externalLink"]?["referenceId"] == s["ExternalId"] && s["ExternalId"] != null);
            return Resp(FieldOut(old ?? NewField(farm, s["FieldName"], s["ExternalId"])), old == null ? "SUCCESS" : "RECORD_ALREADY_EXISTS");
        });
        S("Recording:GetCustomerByGUID", s => ByGuid("customers", s["CustomerGuid"]) is JObject c ? Resp(CustomerOut(c)) : Resp(null, "NOT_FOUND"));
        S("Recording:GetFarmByGUID", s => ByGuid("farms", s["FarmGuid"]) is JObject f ? Resp(FarmOut(f)) : Resp(null, "NOT_FOUND"));
        S("Recording:GetFieldByGUID", s => ByGuid("fields", s["FieldGuid"]) is JObject f ? Resp(FieldOut(f)) : Resp(null, "NOT_FOUND"));
        S("Recording:EditCustomer", s =>
        {
            var dto = s.Obj("Customer");
            var c = Customers(s).FirstOrDefault(r => (long) r["id"] == (long?) dto["CustomerId"]);
            if (c == null) return Resp(null, "NOT_FOUND");
            foreach (var p in dto.Properties().Where(p => p.Name != "CustomerId")) c[p.Name == "CompanyName" ? "name" : p.Name] = p.Value;
            return Resp(CustomerOut(c));
        });
        S("Recording:EditFarm", s =>
        {
            var dto = s.Obj("Farm");
            var f = Find("farms", (long?) dto["FarmId"] ?? 0);
            if (f == null) return Resp(null, "NOT_FOUND");
            foreach (var p in dto.Properties().Where(p => p.Name != "FarmId")) f[p.Name == "FarmName" ? "name" : p.Name] = p.Name == "AddressSameAsCustomer" ? (JToken) ((string) p.Value == "true") : p.Value;
            return Resp(FarmOut(f));
        });
        S("Recording:GetFarmGuidUsingExternalId", s => Customers(s).SelectMany(FarmsOf).FirstOrDefault(f => (string) f["externalLink"]?["referenceId"] == s["ExternalId"]) is JObject f
            ? Resp(Fields("CustomerGuid FarmGuid", n => n == "FarmGuid" ? f["guid"] : Find("customers", (long) f["customerId"])["guid"])) : Resp(null, "NOT_FOUND"));
        S("Recording:GetFieldGuidUsingExternalId", s => Customers(s).SelectMany(FarmsOf).SelectMany(FieldsOf).FirstOrDefault(f => (string) f["externalLink"]?["referenceId"] == s["ExternalId"]) is JObject f
            ? Resp(Fields("CustomerGuid FarmGuid FieldGuid", n =>
            {
                var farm = Find("farms", (long) f["farmId"]);
                return n == "FieldGuid" ? f["guid"] : n == "FarmGuid" ? farm["guid"] : Find("customers", (long) farm["customerId"])["guid"];
            })) : Resp(null, "NOT_FOUND"));
        S("Recording:AddFieldInfoForField", s =>
        {
            var field = Need("fields", s["FieldGuid"]);
            var old = Rows("fieldInfo").FirstOrDefault(i => (long) i["fkFieldId"] == (long) field["id"]);
            if (old != null) return Resp(FieldInfoOut(old), "RECORD_ALREADY_EXISTS");
            var rec = Add("fieldInfo", FieldInfoIn(s, field, new JObject()));
            rec["pkFieldInfoId"] = rec["id"];
            return Resp(FieldInfoOut(rec));
        });
        S("Recording:EditFieldInfo", s =>
        {
            var field = ByGuid("fields", s["FieldGuid"]);
            var rec = field == null ? null : Rows("fieldInfo").FirstOrDefault(i => (long) i["fkFieldId"] == (long) field["id"]);
            return rec == null ? Resp(null, "NOT_FOUND") : Resp(FieldInfoOut(FieldInfoIn(s, field, rec)));
        });
        S("Recording:GetFieldInfoByFieldGUID", s => ByGuid("fields", s["FieldGuid"]) is JObject f && Rows("fieldInfo").FirstOrDefault(i => (long) i["fkFieldId"] == (long) f["id"]) is JObject i
            ? Resp(FieldInfoOut(i)) : Resp(null, "NOT_FOUND"));
        S("Recording:GetFieldSizeByGuid", s => ByGuid("fields", s["FieldGuid"]) is JObject f
            ? Resp(Fields("HanddrawnSize GPSSize", n => n == "HanddrawnSize" ? f["fieldArea"] ?? 0.0 : f["fieldWorkArea"] ?? 0.0)) : Resp(null, "NOT_FOUND"));
        S("Recording:EditFieldSizeByGuid", s =>
        {
            if (!(ByGuid("fields", s["FieldGuid"]) is JObject f)) return Resp(null, "NOT_FOUND");
            var size = s.Obj("FieldSize");
            f["fieldArea"] = double.Parse((string) size["HanddrawnSize"] ?? "0", Inv);
            f["fieldWorkArea"] = double.Parse((string) size["GPSSize"] ?? "0", Inv);
            return Resp(Fields("HanddrawnSize GPSSize", n => n == "HanddrawnSize" ? f["fieldArea"] : f["fieldWorkArea"]));
        });
        S("Recording:GetSoilTypes", s => Resp(Many("SoilType_RecordDef", refData["soilTypes"].Select(t => Fields("pkSoilTypeId SoilType SoilTypeGUID",
            n => n == "pkSoilTypeId" ? t["id"] : n == "SoilType" ? t["name"] : RefGuid((long) t["id"], 1))))));
        S("Recording:GetSoilTextures", s => Resp(Many("SoilTexture_RecordDef", refData["soilTextures"].Select(t => Fields("pkSoilTextureId SoilTexture SoilTextureGuid",
            n => n == "pkSoilTextureId" ? t["id"] : n == "SoilTexture" ? t["name"] : RefGuid((long) t["id"], 2))))));
        S("Recording:GetCropListByUserGUID", s => Resp(Many("Crop_RecordDef", refData["crops"].Select(CropOut))));
        S("Recording:AddCropSeasonForCompany", s =>
        {
            var rec = Add("cropSeasons", new JObject { ["companyId"] = s.Company, ["fkCompanyId"] = s.Company, ["Name"] = s["Name"], ["FromDate"] = s.T("FromDate"), ["ToDate"] = s.T("ToDate") });
            rec["pkCropSeasonId"] = rec["id"];
            rec["CropSeasonGUID"] = rec["guid"];
            return Resp(Fields("pkCropSeasonId fkCompanyId fkFarmId Name FromDate ToDate CropSeasonGUID", rec));
        });
        S("Recording:GetCropSeasonByUserGUID", s => Resp(Many("CropSeason_RecordDef", Own(s, "cropSeasons").Select(r => Fields("pkCropSeasonId fkCompanyId fkFarmId Name FromDate ToDate CropSeasonGUID", r)))));
        S("Recording:DeleteCropSeasonByCropSeasonGUID", s =>
        {
            var rec = Mine(s, "cropSeasons", s["CropSeasonGuid"]);
            if (rec == null) return Resp(null, "NOT_FOUND");
            rec.Remove();
            return Resp(Fields("pkCropSeasonId fkCompanyId fkFarmId Name FromDate ToDate CropSeasonGUID", rec));
        });
        S("Recording:AddCroppingField Recording:EditCroppingField", s =>
        {
            var add = s.Req.Name.LocalName == "AddCroppingField";
            var rec = add ? new JObject() : Rows("croppingFields").FirstOrDefault(r => (string) r["CroppingFieldGuid"] == s["CroppingFieldGuid"]);
            if (rec == null) return Resp(null, "NOT_FOUND");
            var crop = CropByGuid(s["CropGuid"]);
            rec["fkCropId"] = crop?["id"] ?? 0; rec["CropGuid"] = s["CropGuid"]; rec["CropSize"] = s.D("CropSize");
            rec["PlannedDate"] = s.T("PlannedDate"); rec["ActualDate"] = s.T("ActualDate"); rec["Suffix"] = s["Suffix"];
            if (add)
            {
                var field = Need("fields", s["FieldGuid"]);
                rec["fkFieldId"] = field["id"];
                rec["fieldGuid"] = field["guid"];
                rec["fkCropSeason"] = ByGuid("cropSeasons", s["CropSeasonGuid"])?["id"] ?? 0;
                rec["WholeField"] = s.B("WholeField") ? 1 : 0;
                rec = Add("croppingFields", rec);
                rec["pkCroppingFieldId"] = rec["id"];
                rec["CroppingFieldGuid"] = rec["guid"];
            }
            return Resp(CroppingOut(rec));
        });
        S("Recording:GetCroppingFieldListByUserGUID", s => Resp(Many("CroppingFieldWithCrop", Rows("croppingFields")
            .Where(r => (long) r["fkFieldId"] == (long?) ByGuid("fields", s["FieldGuid"])?["id"] && (s["CropSeasonGuid"] == null || (long) r["fkCropSeason"] == (long?) ByGuid("cropSeasons", s["CropSeasonGuid"])?["id"]))
            .Select(CroppingOut))));
        S("Recording:GetCroppingFieldsForFarmMap", s => Resp(Many("FieldsForFarmMapDTO", FieldsOf(Need("farms", s["FarmGuid"])).Select(f => Fields("FieldGuid FieldName CroppingFields", n =>
            n == "FieldGuid" ? f["guid"] : n == "FieldName" ? f["name"] : (object) Many("CroppingFieldForFarmMapDTO", Rows("croppingFields")
                .Where(r => (long) r["fkFieldId"] == (long) f["id"] && (s.L("CropSeasonId") <= 0 || (long) r["fkCropSeason"] == s.L("CropSeasonId")))
                .Select(r => Fields("CroppingFieldGuid BoundaryFilename CropName CropColour", n2 => n2 == "CroppingFieldGuid" ? r["CroppingFieldGuid"]
                    : n2 == "BoundaryFilename" ? FieldBoundary(f) : CropByGuid((string) r["CropGuid"])?[n2 == "CropName" ? "cropName" : "colour"]))))))));
        S("Recording:AddJob", s =>
        {
            var cf = Rows("croppingFields").FirstOrDefault(r => (string) r["CroppingFieldGuid"] == s["CroppingFieldGuid"]);
            if (cf == null) return Resp(null, "NOT_FOUND");
            var rec = Add("recJobs", JobInfoIn(s, s.Obj("JobInfo"), new JObject { ["companyId"] = s.Company, ["CroppingFieldId"] = cf["id"] }));
            rec["JobListId"] = rec["id"];
            rec["JobInfoId"] = rec["id"];
            return Resp(JobInfoOut(rec));
        });
        S("Recording:EditJob", s =>
        {
            var info = s.Obj("JobInfo");
            var rec = Own(s, "recJobs").FirstOrDefault(r => (long) r["JobListId"] == (long?) info["JobListId"]);
            return rec == null ? Resp(null, "NOT_FOUND") : Resp(JobInfoOut(JobInfoIn(s, info, rec)));
        });
        S("Recording:DeleteJob", s =>
        {
            var rec = Own(s, "recJobs").FirstOrDefault(r => (long) r["JobListId"] == s.L("JobListId"));
            rec?.Remove();
            return rec == null ? Resp(null, "NOT_FOUND") : new[] { E("err", "SUCCESS"), E("id", rec["JobListId"]) };
        });
        S("Recording:GetJobByJobListId", s => Own(s, "recJobs").FirstOrDefault(r => (long) r["JobListId"] == s.L("JobListId")) is JObject j ? Resp(JobInfoOut(j)) : Resp(null, "NOT_FOUND"));
        S("Recording:GetJobListByUserGUID", s => Resp(Many("JobInfoDTO", Own(s, "recJobs").Where(j => (long) j["CroppingFieldId"] == (long?) Rows("croppingFields")
            .FirstOrDefault(r => (string) r["CroppingFieldGuid"] == s["CroppingFieldGuid"])?["id"]).Select(JobInfoOut))));
        S("Recording:GetJobByFarmListByUserGUID", s =>
        {
            var farm = Need("farms", s["FarmGuid"]);
            return Resp(Many("JobByFarmDTO", Own(s, "recJobs").Select(j => (j, cf: Find("croppingFields", (long) j["CroppingFieldId"])))
                .Where(x => x.cf != null && FieldsOf(farm).Any(f => (long) f["id"] == (long) x.cf["fkFieldId"]) && (s.L("CropSeasonId") <= 0 || (long) x.cf["fkCropSeason"] == s.L("CropSeasonId")))
                .Select(x => JobInfoOut(x.j).Concat(Fields("FieldId FieldName Suffix CropName", n => n == "FieldId" ? x.cf["fkFieldId"]
                    : n == "FieldName" ? Find("fields", (long) x.cf["fkFieldId"])?["name"] : n == "Suffix" ? x.cf["Suffix"] : CropByGuid((string) x.cf["CropGuid"])?["cropName"])))));
        });
        S("Recording:AddProduct", s =>
        {
            var rec = Add("products", s.Obj("Product"));
            rec["companyId"] = s.Company; rec["ProductId"] = rec["id"]; rec["ProductStatus"] = "ACTIVE";
            rec["SulphurPercent"] = rec["SulphurPerecent"];
            return Resp(Fields(ProductView, rec));
        });
        S("Recording:GetProductByProductId", s => Own(s, "products").FirstOrDefault(p => (long) p["id"] == s.L("ProductId")) is JObject p ? Resp(Fields(ProductView, p)) : Resp(null, "NOT_FOUND"));
        S("Recording:GetProductListByUserGUID", s => Resp(Many("ProductDTO", Own(s, "products").Select(p => Fields(ProductView, p)))));
        S("Recording:GetProductListByUserGUIDAndType", s => Resp(Many("ProductDTO", Own(s, "products").Where(p => (string) p["ProductType"] == s["ProductType"]).Select(p => Fields(ProductView, p)))));

        // Reporting.asmx and DataExchangeImportExport.asmx: per-field records from the summaries
        Func<SoapCall, IEnumerable<JObject>> fieldsAsked = s => s.Arr("FieldGuids").Select(g => ByGuid("fields", g)).Where(f => f != null);
        S("Reporting:GetFieldsByFarmGuid", s => Resp(Many("FieldDTO", FieldsOf(Need("farms", s["FarmGuid"])).Select(f => Fields("Guid FieldName", n => n == "Guid" ? f["guid"] : f["name"])))));
        S("Reporting:GetFarmphReportRecords", s => Resp(Many("FarmpHReportDTO", fieldsAsked(s).Select(f =>
        {
            var sum = Summaries("phSummaries", f).LastOrDefault();
            return Fields("FieldGuid FieldName FieldSize FieldBoundaryFilename", n => n == "FieldGuid" ? f["guid"] : n == "FieldName" ? f["name"] : n == "FieldSize" ? FieldSize(f) : (object) FieldBoundary(f))
                .Concat(new[] { E("pH", NutrientMap("pH", sum, "PH")), E("SampleDate", ((DateTime?) sum?["SamplePlanDate"])?.ToString("dd/MM/yyyy", Inv)),
                    E("Samples", Many("FarmpHReportSamplesDTO", Samples(f).Select(r => Fields("Longitude Latitude SampleRef pHResult", n => r[n == "SampleRef" ? "ref" : n == "pHResult" ? "pHValue" : n.ToLowerInvariant()])))) });
        }))));
        S("Reporting:GetFarmpHMapReportRecords", s => Resp(Many("FarmpHMapReportDTO", fieldsAsked(s).Select(f =>
        {
            var sum = Summaries("phSummaries", f).LastOrDefault();
            return Fields("FieldGuid FieldName pHMapFilename Lime1Filename Lime2Filename TotalLime1 TotalLime2", n => n == "FieldGuid" ? f["guid"] : n == "FieldName" ? f["name"]
                : sum?[n == "pHMapFilename" ? "PHFilename" : n == "Lime1Filename" ? "LimeFilename" : n == "Lime2Filename" ? "Lime2Filename" : n == "TotalLime1" ? "TotalLime" : "TotalLime2"]);
        }))));
        S("Reporting:GetFarmpHDetailReportRecords", s => Resp(Many("FarmpHDetailReportDTO", fieldsAsked(s).Select(f =>
        {
            var sum = Summaries("phSummaries", f).LastOrDefault();
            return Fields("FieldGuid FieldName FieldSize pHMapFilename MinpH MaxpH AveragepH SampleDate Lime1Filename Lime2Filename LimeProduct TotalLime1 TotalLime2", n =>
                n == "FieldGuid" ? f["guid"] : n == "FieldName" ? f["name"] : n == "FieldSize" ? FieldSize(f) : n == "SampleDate" ? ((DateTime?) sum?["SamplePlanDate"])?.ToString("dd/MM/yyyy", Inv)
                : sum?[n == "pHMapFilename" ? "PHFilename" : n == "MinpH" ? "MinPH" : n == "MaxpH" ? "MaxPH" : n == "AveragepH" ? "AvPH" : n == "Lime1Filename" ? "LimeFilename"
                    : n == "LimeProduct" ? "LimeProductName" : n == "TotalLime1" ? "TotalLime" : n == "TotalLime2" ? "TotalLime2" : n])
                .Concat(new[] { E("Samples", Many("FarmpHDetailSamplesDTO", Samples(f).Select(r => Fields("Longitude Latitude SampleRef pHResult", n => r[n == "SampleRef" ? "ref" : n == "pHResult" ? "pHValue" : n.ToLowerInvariant()])))) });
        }))));
        S("Reporting:GetFarmPKReportRecords", s => Resp(Many("FarmPKReportDTO", fieldsAsked(s).Select(f =>
        {
            var pk = Summaries("pkSummaries", f).ToList();
            var ph = Summaries("phSummaries", f).LastOrDefault();
            return Fields("FieldGuid FieldName FieldSize FieldBoundaryFilename", n => n == "FieldGuid" ? f["guid"] : n == "FieldName" ? f["name"] : n == "FieldSize" ? FieldSize(f) : (object) FieldBoundary(f))
                .Concat(new[] { "P", "K", "Mg" }.Select(e => E(e, NutrientMap(e, pk.LastOrDefault(r => Eq((string) r["NutrientName"], e)), "Nutrient"))))
                .Concat(new[] { E("pH", NutrientMap("pH", ph, "PH")), E("SampleDate", ((DateTime?) (pk.LastOrDefault() ?? ph)?["SamplePlanDate"])?.ToString("dd/MM/yyyy", Inv)),
                    E("Samples", Many("FarmPKReportSamplesDTO", Samples(f).Select(r => Fields("Longitude Latitude SampleRef PResult KResult MgResult pHResult", n =>
                        r[n == "SampleRef" ? "ref" : n == "Longitude" || n == "Latitude" ? n.ToLowerInvariant() : n.Replace("Result", "Value")])))) }).Where(e => e != null);
        }))));
        Func<JObject, string, object> exportField = (f, n) => n == "FieldGuid" ? f["guid"] : n == "FieldName" ? f["name"] : n == "FieldSize" ? FieldSize(f) : (object) FieldBoundary(f);
        Func<JObject, string, JObject> productSum = (f, product) => Summaries("pkSummaries", f).LastOrDefault(r => ((string) r["ProductName"] ?? "").IndexOf(product, StringComparison.OrdinalIgnoreCase) >= 0);
        S("DataExchangeImportExport:GetCSVExportRecords", s => Resp(Many("CSVExportDTO", fieldsAsked(s).Select(f =>
            Fields("FieldGuid FieldName FieldSize FieldBoundaryFilename SampleFilename", n => n == "SampleFilename" ? Summaries("phSummaries", f).LastOrDefault()?["PHFilename"] : exportField(f, n))))));
        S("DataExchangeImportExport:GetISOXMLExportRecords", s => Resp(Many("ISOXMLExportDTO", fieldsAsked(s).Select(f =>
            Fields("FieldGuid FieldName FieldSize FieldBoundaryFilename", n => exportField(f, n))
                .Concat(new[] { "TSP", "MOP", "CalMag" }.Select(p => E(p, ProductYears(productSum(f, p)))))
                .Concat(new[] { E("Lime", Part(Fields("Year1FileName Year2FileName", n => Summaries("phSummaries", f).LastOrDefault()?[n == "Year1FileName" ? "LimeFilename" : "Lime2Filename"]))) })))));
        S("DataExchangeImportExport:GetShapeExportRecords", s => Resp(Many("ShapeExportDTO", fieldsAsked(s).Select(f =>
            Fields("FieldGuid FieldName FieldSize FieldBoundaryFilename SampleFilename ZoneMapFilename", n => n == "SampleFilename" ? Summaries("phSummaries", f).LastOrDefault()?["PHFilename"]
                    : n == "ZoneMapFilename" ? Summaries("pkSummaries", f).LastOrDefault()?["ZoneMapFilename"] : exportField(f, n))
                .Concat(new[] { "TSP", "MOP", "CalMag" }.Select(p => E(p, ProductYears(productSum(f, p)))))
                .Concat(new[] { E("Lime", Part(Fields("Year1FileName Year2FileName", n => Summaries("phSummaries", f).LastOrDefault()?[n == "Year1FileName" ? "LimeFilename" : "Lime2Filename"]))) })))));
    }

    private bool Drop(JObject file)
    {
        DeleteFile(file);
        return true;
    }
}
