// Stand-in for SolriNo's back-end, which can't be had: the BlackBox REST API (Rest.cs), its SOAP web
// services (Soap.cs) and the land-parcel WFS the RPA import asks. A small HttpListener server; records
// live in memory and are saved to store.json in the data folder. Sign-in is a plain stand-in and the
// subscription (billing) part answers unpaid: only SetPaidSubscription, called in-process by a test,
// sets a paid one (kept in memory only, never saved).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace BlackBoxServer;

public static class Program
{
    public static void Main(string[] args)
    {
        var server = new BlackBoxServer(args.Length > 0 ? args[0] : null, args.Length > 1 ? args[1] : null);
        server.Start();
        Console.WriteLine("BlackBoxServer listening on " + server.Url + " (data: " + server.DataFolder + ")");
        Thread.Sleep(Timeout.Infinite);
    }
}

/// <summary>An error answered to a REST call as {message, throwable} with an HTTP status.</summary>
public class ApiError : Exception
{
    public int Status;
    public string Throwable;
    public ApiError(int status, string message, string throwable = null) : base(message)
    {
        Status = status;
        Throwable = throwable;
    }
}

public partial class BlackBoxServer
{
    private readonly object gate = new object();
    private readonly Dictionary<long, JObject> paid = new Dictionary<long, JObject>();
    private readonly HashSet<long> alririaAdmins = new HashSet<long>();
    private HttpListener listener;
    private Thread thread;
    private JObject db;
    private JObject refData;

    public string Url { get; private set; }
    public string DataFolder { get; private set; }
    public static string HomeFolder => Path.GetDirectoryName(typeof(BlackBoxServer).Assembly.Location);

    public BlackBoxServer(string url = null, string dataFolder = null)
    {
        Url = string.IsNullOrEmpty(url) ? "http://localhost:8080/" : (url.EndsWith("/") ? url : url + "/");
        DataFolder = dataFolder ?? Path.Combine(HomeFolder, "data");
        Directory.CreateDirectory(Path.Combine(DataFolder, "files"));
        refData = JObject.Parse(File.ReadAllText(Path.Combine(HomeFolder, "refdata.json")));
        var store = Path.Combine(DataFolder, "store.json");
        db = File.Exists(store) ? JObject.Parse(File.ReadAllText(store)) : new JObject { ["nextId"] = 1 };
        InitRest();
        InitSoap();
    }

    /// <summary>A server on a free port of this machine, for tests.</summary>
    public static BlackBoxServer StartOnFreePort(string dataFolder = null)
    {
        var probe = new TcpListener(IPAddress.Loopback, 0);
        probe.Start();
        int port = ((IPEndPoint) probe.LocalEndpoint).Port;
        probe.Stop();
        var server = new BlackBoxServer("http://localhost:" + port + "/", dataFolder);
        server.Start();
        return server;
    }

    public void Start()
    {
        listener = new HttpListener();
        listener.Prefixes.Add(Url);
        listener.Start();
        thread = new Thread(() =>
        {
            while (listener.IsListening)
            {
                HttpListenerContext context;
                try { context = listener.GetContext(); }
                catch (Exception) { break; }
                ThreadPool.QueueUserWorkItem(_ => Handle(context));
            }
        }) { IsBackground = true };
        thread.Start();
    }

    public void Stop()
    {
        listener?.Stop();
        listener?.Close();
    }

    /// <summary>
    /// Gives a company a paid subscription with these modules (ModuleDTO module types, by number
    /// or name). Test use only: nothing in the running server calls this.
    /// </summary>
    public void SetPaidSubscription(long companyId, params object[] modules)
    {
        lock (gate)
            paid[companyId] = new JObject
            {
                ["hasExpired"] = false, ["enterprise"] = true, ["farmArea"] = 100000.0, ["farms"] = 1000,
                ["modules"] = new JArray(modules.Select(m => new JObject { ["moduleType"] = JToken.FromObject(m) }))
            };
    }

    /// <summary>Ends a company's paid subscription (it answers expired again). Test use only.</summary>
    public void SetUnpaid(long companyId)
    {
        lock (gate) paid.Remove(companyId);
    }

    /// <summary>
    /// Gives a user the ALRIRIAADMIN role (kept in memory only). Test use only: nothing in the
    /// running server calls this.
    /// </summary>
    public void SetAlririaAdmin(long userId)
    {
        lock (gate) alririaAdmins.Add(userId);
    }

    /// <summary>
    /// Takes the GROUPADMIN role from a user, leaving a standard user. Test use only: nothing in the
    /// running server calls this.
    /// </summary>
    public void SetStandardUser(long userId)
    {
        lock (gate) Get("users", userId)["groupAdmin"] = false;
    }

    /// <summary>
    /// Turns a company's paid subscription into a standard (not Enterprise) plan with these limits
    /// of farms and working area (ha). Test use only, after SetPaidSubscription.
    /// </summary>
    public void SetPlanLimits(long companyId, int farms, double farmArea)
    {
        lock (gate)
        {
            paid[companyId]["enterprise"] = false;
            paid[companyId]["farms"] = farms;
            paid[companyId]["farmArea"] = farmArea;
        }
    }

    /// <summary>The company's plan (limits: farms, farmArea) with its use counted from the store.</summary>
    private JObject Subscription(long companyId)
    {
        var sub = paid.TryGetValue(companyId, out var plan) ? (JObject) plan.DeepClone() : new JObject
        {
            ["hasExpired"] = true, ["enterprise"] = false, ["modules"] = new JArray(), ["farmArea"] = 0.0, ["farms"] = 0
        };
        var groups = Rows("groups").Where(g => (long) g["companyId"] == companyId).Select(g => (long) g["id"]).ToList();
        var teams = Rows("teams").Where(t => groups.Contains((long) t["groupId"])).Select(t => (long) t["id"]).ToList();
        var farms = Rows("farms").Where(f => teams.Contains((long) f["teamId"])).Select(f => (long) f["id"]).ToList();
        sub["totalFarmsInAccount"] = farms.Count;
        sub["totalFieldAreaInAccount"] = Rows("fields").Where(f => farms.Contains((long) f["farmId"])).Sum(f => (double?) f["fieldWorkArea"] ?? 0.0);
        return sub;
    }

    private void Handle(HttpListenerContext c)
    {
        var path = c.Request.Url.AbsolutePath;
        try
        {
            lock (gate)
            {
                if (path.EndsWith(".asmx", StringComparison.OrdinalIgnoreCase)) Soap(c);
                else if (path.StartsWith("/files/")) ServeStoredFile(c, path.Substring(7));
                else if (path.EndsWith("/wfs", StringComparison.OrdinalIgnoreCase)) Wfs(c);
                else Rest(c);
            }
        }
        catch (HttpListenerException) { }
        catch (Exception e)
        {
            var error = e as ApiError ?? new ApiError(500, e.Message, e.GetType().Name);
            try { Send(c, error.Status, new JObject { ["message"] = error.Message, ["throwable"] = error.Throwable }); }
            catch (Exception) { }
        }
        finally
        {
            try { c.Response.Close(); } catch (Exception) { }
        }
    }

    // ---- store ----

    private JArray Table(string name) => (JArray) (db[name] ?? (db[name] = new JArray()));
    private IEnumerable<JObject> Rows(string name) => Table(name).Cast<JObject>();
    private long NextId() { long id = (long) db["nextId"]; db["nextId"] = id + 1; return id; }

    private JObject Find(string table, long id) => Rows(table).FirstOrDefault(r => (long?) r["id"] == id);

    private JObject Get(string table, long id)
    {
        return Find(table, id) ?? throw new ApiError(404, table + " " + id + " not found", "EntityNotFoundException");
    }

    private JObject Add(string table, JToken body, JObject extra = null)
    {
        var rec = body is JObject o ? (JObject) o.DeepClone() : new JObject();
        rec["id"] = NextId();
        rec["_version"] = 0;
        if (rec["guid"] == null) rec["guid"] = Guid.NewGuid().ToString();
        if (extra != null) rec.Merge(extra);
        Table(table).Add(rec);
        return rec;
    }

    private JObject Update(string table, long id, JToken body)
    {
        var rec = Get(table, id);
        if (body is JObject o)
            foreach (var p in o.Properties().Where(p => p.Name != "id" && p.Name != "_version"))
                rec[p.Name] = p.Value.DeepClone();
        rec["_version"] = (long) rec["_version"] + 1;
        return rec;
    }

    private long Delete(string table, long id)
    {
        Get(table, id).Remove();
        return id;
    }

    private void Save()
    {
        var file = Path.Combine(DataFolder, "store.json");
        File.WriteAllText(file + ".tmp", db.ToString(Formatting.None));
        if (File.Exists(file)) File.Delete(file);
        File.Move(file + ".tmp", file);
    }

    // ---- stored files (map/job data, device folders, inbox) ----

    private string FilePath(long id) => Path.Combine(DataFolder, "files", id.ToString());

    /// <summary>Keeps the bytes as a stored file and returns its record (owner kind, owner id, name, md5).</summary>
    private JObject StoreFile(string owner, string ownerId, string fileName, byte[] data)
    {
        foreach (var old in Rows("files").Where(f => (string) f["owner"] == owner && (string) f["ownerId"] == ownerId
                                                     && Eq((string) f["fileName"], fileName)).ToList())
            DeleteFile(old);
        var rec = Add("files", null, new JObject
        {
            ["owner"] = owner, ["ownerId"] = ownerId, ["fileName"] = fileName, ["md5"] = Md5(data),
            ["size"] = data.Length, ["date"] = DateTime.Now
        });
        File.WriteAllBytes(FilePath((long) rec["id"]), data);
        return rec;
    }

    private IEnumerable<JObject> FilesOf(string owner, string ownerId) =>
        Rows("files").Where(f => (string) f["owner"] == owner && (string) f["ownerId"] == ownerId);

    private JObject FileOf(string owner, string ownerId, string name) =>
        FilesOf(owner, ownerId).FirstOrDefault(f => Eq((string) f["fileName"], name));

    private byte[] ReadFile(JObject file) => File.ReadAllBytes(FilePath((long) file["id"]));

    private void DeleteFile(JObject file)
    {
        File.Delete(FilePath((long) file["id"]));
        file.Remove();
    }

    private static bool Eq(string a, string b) => string.Equals(a, b, StringComparison.OrdinalIgnoreCase);

    private static string Md5(byte[] data)
    {
        using (var md5 = MD5.Create())
            return BitConverter.ToString(md5.ComputeHash(data)).Replace("-", "").ToLower();
    }

    /// <summary>GET /files/{id}/{name}: the URLs that SOAP results hand out.</summary>
    private void ServeStoredFile(HttpListenerContext c, string rest)
    {
        var file = long.TryParse(rest.Split('/')[0], out var id) ? Find("files", id) : null;
        if (file == null) throw new ApiError(404, "No such file", "FileNotFoundException");
        SendFile(c, (string) file["fileName"], ReadFile(file));
    }

    private string FileUrl(JObject file) => Url + "files/" + file["id"] + "/" + Uri.EscapeDataString((string) file["fileName"]);

    // ---- replies ----

    private static void Send(HttpListenerContext c, int status, JToken json)
    {
        SendText(c, status, json == null ? "" : json.ToString(Formatting.None), "application/json");
    }

    private static void SendText(HttpListenerContext c, int status, string text, string type)
    {
        var bytes = Encoding.UTF8.GetBytes(text);
        c.Response.StatusCode = status;
        c.Response.ContentType = type + "; charset=utf-8";
        c.Response.ContentLength64 = bytes.Length;
        c.Response.OutputStream.Write(bytes, 0, bytes.Length);
    }

    /// <summary>A download as FileUtils checks it: Content-Disposition and an MD5 Digest header, named as servers write them.</summary>
    private static void SendFile(HttpListenerContext c, string name, byte[] data)
    {
        c.Response.StatusCode = 200;
        c.Response.ContentType = "application/octet-stream";
        c.Response.AddHeader("Content-Disposition", "attachment; filename=\"" + name + "\"");
        c.Response.AddHeader("Digest", Md5(data));
        c.Response.ContentLength64 = data.Length;
        c.Response.OutputStream.Write(data, 0, data.Length);
    }

    private static byte[] ReadBody(HttpListenerContext c)
    {
        using (var ms = new MemoryStream())
        {
            c.Request.InputStream.CopyTo(ms);
            return ms.ToArray();
        }
    }

    // ---- WFS stand-in for the RPA land-parcel service ----

    /// <summary>
    /// GetFeature with cql_filter=SBI=n: the parcels for that SBI from rpa_parcels.json (a GeoJSON
    /// FeatureCollection whose features carry an SBI property), read from the data folder when a
    /// copy is there, else from the server's own folder.
    /// </summary>
    private void Wfs(HttpListenerContext c)
    {
        var filter = c.Request.QueryString["cql_filter"] ?? c.Request.QueryString["CQL_FILTER"] ?? "";
        var sbi = filter.Replace(" ", "").Replace("'", "");
        sbi = sbi.StartsWith("SBI=", StringComparison.OrdinalIgnoreCase) ? sbi.Substring(4) : "";
        var file = Path.Combine(DataFolder, "rpa_parcels.json");
        if (!File.Exists(file)) file = Path.Combine(HomeFolder, "rpa_parcels.json");
        var all = JObject.Parse(File.ReadAllText(file));
        var features = ((JArray) all["features"] ?? new JArray())
            .Where(f => Eq((string) f["properties"]?["SBI"], sbi));
        var result = new JObject
        {
            ["type"] = "FeatureCollection", ["features"] = new JArray(features),
            ["totalFeatures"] = features.Count(), ["numberReturned"] = features.Count()
        };
        SendText(c, 200, result.ToString(Formatting.None), "application/json");
    }
}
