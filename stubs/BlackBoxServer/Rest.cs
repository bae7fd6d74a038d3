// Stand-in for the BlackBox REST API: the routes the REST client's Api classes send (see their paths),
// on the store of Server.cs. Records are kept as the JSON the client sends and reads (camelCase).
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using Ionic.Zip;
using Newtonsoft.Json.Linq;

namespace BlackBoxServer;

public partial class BlackBoxServer
{
    private class Ctx
    {
        public HttpListenerContext H;
        public Match M;
        public NameValueCollection Q;
        public JToken Body;
        public byte[] Raw;
        public long L(string name) => long.Parse(M.Groups[name].Value);
        public string P(string name) => Uri.UnescapeDataString(M.Groups[name].Value);
        public string[] Qs(string name) => Q.GetValues(name) ?? new string[0];
        public long[] Ql(string name) => Qs(name).SelectMany(v => v.Split(',')).Select(long.Parse).ToArray();
    }

    private class Route
    {
        public string Verb;
        public Regex Rx;
        public int Params;
        public Func<Ctx, object> Handler;
    }

    /// <summary>A reply already written (a file download).</summary>
    private static readonly object Written = new object();

    private readonly List<Route> routes = new List<Route>();
    private JObject me;

    private void R(string verb, string pattern, Func<Ctx, object> handler)
    {
        routes.Add(new Route
        {
            Verb = verb, Handler = handler, Params = Regex.Matches(pattern, "{").Count,
            Rx = new Regex("^" + Regex.Replace(pattern, @"\{(\w+)\}", "(?<$1>[^/]+)") + "$")
        });
    }

    private void Rest(HttpListenerContext c)
    {
        var path = c.Request.Url.AbsolutePath.TrimEnd('/');
        foreach (var route in routes.Where(r => r.Verb == c.Request.HttpMethod).OrderBy(r => r.Params))
        {
            var match = route.Rx.Match(path);
            if (!match.Success) continue;
            var ctx = new Ctx { H = c, M = match, Q = c.Request.QueryString, Raw = ReadBody(c) };
            if ((c.Request.ContentType ?? "").Contains("json") && ctx.Raw.Length > 0)
                ctx.Body = JToken.Parse(Encoding.UTF8.GetString(ctx.Raw));
            me = path == "/api/auth/login" ? null : SessionUser(c);
            // Signing out of a session that has already ended still succeeds.
            if (me == null && path != "/api/auth/login" && path != "/api/auth/logout")
                throw new ApiError(401, "You are not signed in", "UserLoggedOutException");
            var result = route.Handler(ctx);
            if (c.Request.HttpMethod != "GET") Save();
            if (result != Written) Send(c, 200, result == null ? null : result as JToken ?? JToken.FromObject(result));
            return;
        }
        throw new ApiError(404, "No route for " + c.Request.HttpMethod + " " + path, "NoHandlerFoundException");
    }

    // ---- sign-in ----

    private JObject SessionUser(HttpListenerContext c)
    {
        var token = c.Request.Cookies["SESSION"]?.Value;
        var session = token == null ? null : Rows("sessions").FirstOrDefault(s => (string) s["token"] == token);
        return session == null ? null : Find("users", (long) session["userId"]);
    }

    /// <summary>
    /// Any non-empty e-mail and password: the user (with company, group and team) is made on first use,
    /// the company's first user and so its group admin.
    /// </summary>
    private JObject SignIn(string email, string password)
    {
        if (string.IsNullOrWhiteSpace(email) || string.IsNullOrEmpty(password)) return null;
        var user = Rows("users").FirstOrDefault(u => Eq((string) u["email"], email.Trim()));
        if (user != null) return (string) user["password"] == password ? user : null;
        var name = email.Trim().Split('@')[0];
        var company = Add("companies", new JObject { ["name"] = name, ["mainAddress"] = new JObject() });
        var group = Add("groups", new JObject { ["name"] = name, ["companyId"] = company["id"] });
        var team = Add("teams", new JObject { ["name"] = name, ["groupId"] = group["id"] });
        user = Add("users", new JObject
        {
            ["email"] = email.Trim(), ["password"] = password, ["firstName"] = name, ["lastName"] = email.Trim().Split('@').Last().Split('.')[0],
            ["companyId"] = company["id"], ["groupId"] = group["id"], ["teamIds"] = new JArray(team["id"]), ["role"] = "ANYUSER", ["groupAdmin"] = true
        });
        Save();
        return user;
    }

    private JObject UserOut(JObject u, string objectType = "AppUserWithMoreDetail")
    {
        var company = Get("companies", (long) u["companyId"]);
        var group = Get("groups", (long) u["groupId"]);
        return new JObject
        {
            ["id"] = u["id"], ["firstName"] = u["firstName"], ["lastName"] = u["lastName"], ["email"] = u["email"],
            ["status"] = "ACTIVE", ["enabled"] = true, ["roles"] = new JArray(new[] { (string) u["role"], (bool?) u["groupAdmin"] == true ? "GROUPADMIN" : null,
                alririaAdmins.Contains((long) u["id"]) ? "ALRIRIAADMIN" : null }.Where(role => role != null).Select(role => new JObject { ["name"] = role })),
            ["teams"] = new JArray(u["teamIds"].Select(t => Find("teams", (long) t)).Where(t => t != null)
                .Select(t => new JObject { ["id"] = t["id"], ["name"] = t["name"] })),
            ["group"] = new JObject { ["id"] = group["id"], ["name"] = group["name"] },
            ["company"] = new JObject { ["id"] = company["id"], ["name"] = company["name"], ["mainAddress"] = company["mainAddress"] },
            ["otl"] = false, ["objectType"] = objectType
        };
    }

    /// <summary>Refuses a user without the ALRIRIAADMIN role.</summary>
    private void RequireAdmin()
    {
        if (!alririaAdmins.Contains((long) me["id"])) throw new ApiError(403, "Access is denied", "AccessDeniedException");
    }

    private static string ProjectionType(Ctx x, string fallback)
    {
        var p = x.Q["projection"];
        if (string.IsNullOrEmpty(p)) return fallback;
        p = p.Substring(p.LastIndexOf('.') + 1);
        return p.EndsWith("DTO") ? p.Substring(0, p.Length - 3) : p;
    }

    private IEnumerable<long> MyTeams() => me["teamIds"].Select(t => (long) t);

    // ---- shaping records as the DTOs read them ----

    private JObject Out(string table, JObject r)
    {
        if (r == null) return null;
        var o = (JObject) r.DeepClone();
        // A contact's telephone comes as NewPhoneNumberDTO; ContactDTO reads its number as text.
        if (o["contact"] is JObject contact && contact["telephone"] is JObject phone) contact["telephone"] = phone["number"];
        switch (table)
        {
            case "customers":
                o["team"] = new JObject { ["id"] = r["teamId"], ["name"] = Find("teams", (long) r["teamId"])?["name"] };
                o["hasFarms"] = Rows("farms").Any(f => (long) f["customerId"] == (long) r["id"]);
                o["fromShare"] = false;
                break;
            case "farms":
                o["fields"] = new JArray(Rows("fields").Where(f => (long) f["farmId"] == (long) r["id"]).Select(f => Out("fields", f)));
                o["boundaryCount"] = o["fields"].Sum(f => (int) f["boundaryCount"]);
                o["isUnlicensed"] = Unlicensed(r);
                break;
            case "fields":
                var sizes = new JArray();
                if (r["fieldArea"]?.Type == JTokenType.Float || r["fieldArea"]?.Type == JTokenType.Integer)
                    sizes.Add(new JObject { ["size"] = r["fieldArea"], ["sizeType"] = "FIELD" });
                if (r["fieldWorkArea"]?.Type == JTokenType.Float || r["fieldWorkArea"]?.Type == JTokenType.Integer)
                    sizes.Add(new JObject { ["size"] = r["fieldWorkArea"], ["sizeType"] = "WORKING" });
                o["fieldSizes"] = sizes;
                o["boundaryCount"] = Rows("maps").Count(m => (long) m["fieldId"] == (long) r["id"] && (string) m["mapType"] == "FIELD_BOUNDARY");
                o["soilType"] = r["soilTypeId"]?.Type == JTokenType.Integer ? refData["soilTypes"].FirstOrDefault(s => (long) s["id"] == (long) r["soilTypeId"]) : null;
                o["soilTexture"] = r["soilTextureId"]?.Type == JTokenType.Integer ? refData["soilTextures"].FirstOrDefault(s => (long) s["id"] == (long) r["soilTextureId"]) : null;
                o["isUnlicensed"] = Unlicensed(Get("farms", (long) r["farmId"]));
                break;
            case "maps":
            case "jobs":
                var map = table == "maps";
                o[map ? "mapFiles" : "jobFiles"] = new JArray(FilesOf(table, (string) r["id"]).Select(f => new JObject { ["id"] = f["id"], ["fileName"] = f["fileName"] }));
                o["fieldName"] = r["fieldId"]?.Type == JTokenType.Integer ? Find("fields", (long) r["fieldId"])?["name"] : null;
                o["objectType"] = map ? "Map" : "Job";
                var links = Rows("links").Where(l => (long) l[map ? "mapId" : "jobId"] == (long) r["id"]).ToList();
                o[map ? "associatedJobs" : "associatedMaps"] = new JArray(links.Select(l => new JObject
                {
                    ["id"] = l["id"],
                    [map ? "relatedJob" : "relatedMap"] = Find(map ? "jobs" : "maps", (long) l[map ? "jobId" : "mapId"])
                }).Where(l => l[map ? "relatedJob" : "relatedMap"].Type != JTokenType.Null));
                if (!map)
                    o["allocatedUsers"] = new JArray(Rows("allocations").Where(a => (long) a["jobId"] == (long) r["id"])
                        .Select(a => (a, u: Find("users", (long) a["userId"]))).Where(au => au.u != null)
                        .Select(au => { var user = UserOut(au.u, "AppUser"); user["associationDate"] = au.a["associationDate"]; return user; }));
                break;
        }
        return o;
    }

    private long CompanyOf(JObject farm) => (long) Get("groups", (long) Get("teams", (long) farm["teamId"])["groupId"])["companyId"];

    /// <summary>On a standard plan, the company's farms beyond the plan's farm count (the newest) are unlicensed.</summary>
    private bool Unlicensed(JObject farm)
    {
        var company = CompanyOf(farm);
        return paid.TryGetValue(company, out var plan) && !(bool) plan["enterprise"]
            && Rows("farms").Where(f => CompanyOf(f) == company).OrderBy(f => (long) f["id"]).Skip((int) plan["farms"]).Contains(farm);
    }

    private JArray Outs(string table, IEnumerable<JObject> rows) => new JArray(rows.Select(r => Out(table, r)));

    /// <summary>A Spring-style page: nameSearch, sort (property,direction), page and size as asked.</summary>
    private JObject Page(Ctx x, string table, IEnumerable<JObject> rows, Func<JObject, JObject> shape = null)
    {
        var search = x.Q["nameSearch"];
        if (!string.IsNullOrEmpty(search))
            rows = rows.Where(r => ((string) r["name"] ?? "").IndexOf(search, StringComparison.OrdinalIgnoreCase) >= 0);
        IOrderedEnumerable<JObject> sorted = null;
        foreach (var sort in x.Qs("sort"))
        {
            var parts = sort.Split(',');
            var desc = parts.Length > 1 && parts[1].Equals("desc", StringComparison.OrdinalIgnoreCase);
            Func<JObject, string> key = r => r[parts[0]] is JValue v && (v.Type == JTokenType.Integer || v.Type == JTokenType.Float)
                ? ((double) v).ToString("000000000000000.######") : ((string) r[parts[0]] ?? "").ToLowerInvariant();
            sorted = sorted == null ? (desc ? rows.OrderByDescending(key) : rows.OrderBy(key))
                : (desc ? sorted.ThenByDescending(key) : sorted.ThenBy(key));
        }
        var list = (sorted ?? rows).ToList();
        int size = int.TryParse(x.Q["size"], out var s) && s > 0 ? s : 20, page = int.TryParse(x.Q["page"], out var p) ? p : 0;
        var content = list.Skip(page * size).Take(size).Select(r => shape != null ? shape(r) : Out(table, r)).ToList();
        return new JObject
        {
            ["content"] = new JArray(content), ["numberOfElements"] = content.Count, ["totalElements"] = list.Count,
            ["totalPages"] = (list.Count + size - 1) / size, ["number"] = page, ["size"] = size
        };
    }

    // ---- deletes that take what hangs below ----

    private long DropCustomer(long id)
    {
        foreach (var f in Rows("farms").Where(f => (long) f["customerId"] == id).ToList()) DropFarm((long) f["id"]);
        return Delete("customers", id);
    }

    private long DropFarm(long id)
    {
        foreach (var f in Rows("fields").Where(f => (long) f["farmId"] == id).ToList()) DropField((long) f["id"]);
        return Delete("farms", id);
    }

    private long DropField(long id)
    {
        foreach (var m in Rows("maps").Where(m => (long) m["fieldId"] == id).ToList()) DropItem("maps", (long) m["id"]);
        foreach (var j in Rows("jobs").Where(j => (long?) j["fieldId"] == id).ToList()) DropItem("jobs", (long) j["id"]);
        foreach (var s in Rows("sampleResults").Where(s => (long?) s["fieldId"] == id).ToList()) s.Remove();
        return Delete("fields", id);
    }

    private long DropItem(string table, long id)
    {
        foreach (var f in FilesOf(table, id.ToString()).ToList()) DeleteFile(f);
        foreach (var l in Rows("links").Where(l => (long) l[table == "maps" ? "mapId" : "jobId"] == id).ToList()) l.Remove();
        foreach (var a in Rows("allocations").Where(a => table == "jobs" && (long) a["jobId"] == id).ToList()) a.Remove();
        return Delete(table, id);
    }

    private void Link(long mapId, long jobId)
    {
        if (!Rows("links").Any(l => (long) l["mapId"] == mapId && (long) l["jobId"] == jobId))
            Add("links", new JObject { ["mapId"] = mapId, ["jobId"] = jobId });
    }

    /// <summary>Map/job associations from NewAssociationDTO lists (associationType MAP/JOB, relatedId).</summary>
    private void Associate(string table, long id, JToken body)
    {
        foreach (var key in new[] { "associatedMaps", "associatedJobs" })
            foreach (var a in body?[key] as JArray ?? new JArray())
            {
                var related = (long) a["relatedId"];
                if (table == "maps") { if ((string) a["associationType"] != "MAP") Link(id, related); }
                else if ((string) a["associationType"] != "JOB") Link(related, id);
            }
    }

    // ---- files of maps and jobs ----

    private static List<(string name, string fileName, byte[] data)> Multipart(Ctx x)
    {
        var parts = new List<(string, string, byte[])>();
        var type = x.H.Request.ContentType ?? "";
        var b = Regex.Match(type, "boundary=\"?([^\";]+)\"?");
        if (!b.Success) return parts;
        var enc = Encoding.GetEncoding("ISO-8859-1");
        var text = enc.GetString(x.Raw);
        foreach (var chunk in text.Split(new[] { "--" + b.Groups[1].Value }, StringSplitOptions.None).Skip(1))
        {
            var end = chunk.IndexOf("\r\n\r\n", StringComparison.Ordinal);
            if (end < 0) continue;
            var head = chunk.Substring(0, end);
            var data = chunk.Substring(end + 4);
            if (data.EndsWith("\r\n")) data = data.Substring(0, data.Length - 2);
            var name = Regex.Match(head, "name=\"([^\"]*)\"").Groups[1].Value;
            var file = Regex.Match(head, "filename=\"([^\"]*)\"").Groups[1].Value;
            parts.Add((name, Encoding.UTF8.GetString(enc.GetBytes(file)), enc.GetBytes(data)));
        }
        return parts;
    }

    private object Upload(Ctx x, string table, long id)
    {
        var item = Get(table, id);
        var digest = x.H.Request.Headers["digest"];
        foreach (var part in Multipart(x).Where(p => p.name == "file"))
        {
            if (digest != null && !digest.Equals(Md5(part.data), StringComparison.OrdinalIgnoreCase))
                throw new ApiError(400, "The file failed its MD5 check", "FileInvalidException");
            StoreFile(table, id.ToString(), Path.GetFileName(part.fileName), part.data);
        }
        int expected = (int?) item["numFiles"] ?? 0;
        item["uploadCompleted"] = FilesOf(table, id.ToString()).Count() >= Math.Max(1, expected);
        return Out(table, item);
    }

    private object Download(Ctx x, string table, long id, long fileId)
    {
        Get(table, id);
        var file = FilesOf(table, id.ToString()).FirstOrDefault(f => (long) f["id"] == fileId)
                   ?? throw new ApiError(404, "File not found", "FileNotFoundException");
        SendFile(x.H, (string) file["fileName"], ReadFile(file));
        return Written;
    }

    /// <summary>A zip of the files of several maps/jobs, each entry's comment holding its MD5.</summary>
    private object DownloadZip(Ctx x, string table, long[] ids, string[] extensions)
    {
        var files = ids.SelectMany(id => FilesOf(table, id.ToString()))
            .Where(f => extensions.Length == 0 || extensions.Any(e => ((string) f["fileName"]).EndsWith(e.StartsWith(".") ? e : "." + e, StringComparison.OrdinalIgnoreCase)))
            .ToList();
        if (files.Count == 0) throw new ApiError(404, "No files to download", "FileNotFoundException");
        using (var zip = new ZipFile())
        using (var ms = new MemoryStream())
        {
            foreach (var f in files.GroupBy(f => ((string) f["fileName"]).ToLowerInvariant()).Select(g => g.First()))
                zip.AddEntry((string) f["fileName"], ReadFile(f)).Comment = (string) f["md5"];
            zip.Save(ms);
            SendFile(x.H, table + ".zip", ms.ToArray());
        }
        return Written;
    }

    // ---- group-scoped records and bands ----

    private JObject GroupSettings(long groupId)
    {
        return Rows("groupSettings").FirstOrDefault(s => (long) s["groupId"] == groupId)
               ?? Add("groupSettings", new JObject
               {
                   ["groupId"] = groupId, ["displayCustomerReferenceInTree"] = false,
                   ["highlightFieldsWithNoBoundaries"] = false, ["syncByDefault"] = false
               });
    }

    private JToken Bands(long groupId, string kind) =>
        Rows("bands").FirstOrDefault(b => (long) b["groupId"] == groupId && (string) b["kind"] == kind)?["values"] ?? refData[kind + "Bands"];

    private JToken SetBands(long groupId, string kind, JToken values)
    {
        var rec = Rows("bands").FirstOrDefault(b => (long) b["groupId"] == groupId && (string) b["kind"] == kind)
                  ?? Add("bands", new JObject { ["groupId"] = groupId, ["kind"] = kind });
        rec["values"] = values;
        // An empty list resets the group's bands: the defaults are answered now and on later reads.
        if (values?.HasValues != true) rec.Remove();
        return Bands(groupId, kind);
    }

    private JToken TestItem(long id) => refData["testItems"].FirstOrDefault(t => (long) t["id"] == id);

    private JObject InputOut(JObject r)
    {
        var o = (JObject) r.DeepClone();
        var type = (string) r["inputType"];
        o["objectType"] = type == "LIME" ? "LimeInputProduct" : type == "ORGANIC" ? "OrganicInputProduct" : "FertiliserInputProduct";
        return o;
    }

    private JObject TemplateOut(JObject r)
    {
        var o = (JObject) r.DeepClone();
        o["testItems"] = new JArray((r["testItemIds"] ?? new JArray()).Select(t => TestItem((long) t)).Where(t => t != null));
        return o;
    }

    private JObject VrtOut(JObject r)
    {
        var o = (JObject) r.DeepClone();
        o["limeInputName"] = r["limeInputId"]?.Type == JTokenType.Integer ? Find("inputs", (long) r["limeInputId"])?["name"] : null;
        // The client leaves zero values out; the back-end's bands hold them as 0.
        foreach (JObject band in o["vrtBands"] as JArray ?? new JArray())
        {
            if (band["rate"] == null) band["rate"] = 0;
            if (band["phValue"] == null) band["phValue"] = 0.0;
        }
        return o;
    }

    // ---- sample results and report summaries ----

    private JObject SampleIn(JToken body, JObject extra)
    {
        var rec = (JObject) body.DeepClone();
        rec["resultTestItems"] = ResultItems(body["resultTestItems"]);
        rec["wholeFieldSample"] = ((JArray) rec["resultTestItems"]).All(i => ((JArray) i["resultPoints"]).Count <= 1);
        rec.Merge(extra);
        return rec;
    }

    private JArray ResultItems(JToken items, JArray old = null)
    {
        return new JArray((items ?? new JArray()).Select(i =>
        {
            var prior = old?.FirstOrDefault(o => i["id"] != null && (long?) o["id"] == (long?) i["id"]);
            return new JObject
            {
                ["id"] = prior?["id"] ?? NextId(), ["derivedFromAverage"] = i["derivedFromAverage"] ?? false,
                ["testItem"] = i["testItemId"] != null ? TestItem((long) i["testItemId"]) : prior?["testItem"],
                ["resultPoints"] = new JArray((i["resultPoints"] ?? new JArray()).Select(p => new JObject
                {
                    ["id"] = p["id"] ?? NextId(), ["pointReference"] = p["pointReference"], ["pointValue"] = p["pointValue"],
                    ["latitude"] = p["location"]?["latitude"] ?? p["latitude"], ["longitude"] = p["location"]?["longitude"] ?? p["longitude"]
                }))
            };
        }));
    }

    private (JObject sample, JObject item) ResultTestItem(long id)
    {
        foreach (var s in Rows("sampleResults"))
            foreach (JObject i in s["resultTestItems"])
                if ((long) i["id"] == id) return (s, i);
        throw new ApiError(404, "Result test item " + id + " not found", "EntityNotFoundException");
    }

    private JObject Ref(string table, JToken id) => id?.Type == JTokenType.Integer ? Find(table, (long) id) : null;

    private JObject SummaryOut(JObject r)
    {
        var (sample, item) = ResultTestItem((long) r["resultTestItemId"]);
        var o = (JObject) r.DeepClone();
        o["field"] = Out("fields", Find("fields", (long) sample["fieldId"]));
        o["resultTestItem"] = item;
        o["sampleResultCreationDate"] = sample["creationDate"];
        o["year"] = sample["creationDate"]?.Type == JTokenType.Date ? ((DateTime) sample["creationDate"]).Year : DateTime.Now.Year;
        // A summary saved without VRT summaries answers an empty list, as the back-end's does.
        if (!(o["vrtSummary"] is JArray)) o["vrtSummary"] = new JArray();
        foreach (JObject v in o["vrtSummary"] as JArray ?? new JArray())
        {
            if (v["objectType"] == null) v["objectType"] = v["limeTemplateId"] != null || v["limeTemplate"] != null ? "VRTLimeSummary" : "VRTFertiliserSummary";
            // The summaries are saved with ids and read with the records they name.
            v["vrtJob"] = Out("jobs", Ref("jobs", v["vrtJobId"]));
            v["limeTemplate"] = Ref("vrTemplates", v["limeTemplateId"]) is JObject t ? VrtOut(t) : null;
            v["fertiliserInputProduct"] = Ref("inputs", v["fertiliserInputProductId"]) is JObject f ? InputOut(f) : null;
            v["organicInputProduct"] = Ref("inputs", v["organicInputProductId"]) is JObject g ? InputOut(g) : null;
            v["nutrientRecommendationValue"] = refData["crops"].SelectMany(c => c["recommendations"])
                .FirstOrDefault(r => (long?) v["nutrientRecommendationValueId"] == (long) r["id"]);
        }
        if (o["contourSummary"] is JObject contour)
            contour["contourMap"] = Out("maps", Ref("maps", contour["contourMapId"]));
        return o;
    }

    private object SaveSummary(Ctx x, bool create)
    {
        var itemId = x.L("resultTestItemId");
        ResultTestItem(itemId);
        var rec = Rows("reportSummaries").FirstOrDefault(r => (long) r["resultTestItemId"] == itemId);
        if (rec == null) rec = Add("reportSummaries", x.Body, new JObject { ["resultTestItemId"] = itemId });
        else Update("reportSummaries", (long) rec["id"], x.Body);
        foreach (JObject v in rec["vrtSummary"] as JArray ?? new JArray())
            if (v["id"] == null) v["id"] = NextId();
        // The back-end works out the soil indices of P, K and Mg samples from the group's bands
        // (pH has none).
        if (rec["contourSummary"] is JObject contour)
        {
            var element = (string) ResultTestItem(itemId).item["testItem"]?["element"];
            var kind = element == "P" ? "p" : element == "K" ? "k" : element == "Mg" ? "mg" : null;
            var bands = kind == null ? null : Bands((long) Get("teams", x.L("teamId"))["groupId"], kind);
            foreach (var n in new[] { "min", "max", "avg" })
                contour[n + "Index"] = bands == null ? 0.0 : SoilIndex(bands, (double?) contour[n + "Sample"] ?? 0.0);
        }
        return SummaryOut(rec);
    }

    /// <summary>The index of the highest band whose value (its lower bound) the value reaches: "2+" counts as 2, "2-" as -2.</summary>
    private static double SoilIndex(JToken bands, double value)
    {
        var sorted = bands.OrderByDescending(b => (double) b["value"]).ToList();
        var band = sorted.FirstOrDefault(b => value >= (double) b["value"]) ?? sorted.Last();
        var index = double.TryParse(new string(((string) band["index"] ?? "").TakeWhile(char.IsDigit).ToArray()), out var i) ? i : 0.0;
        return ((string) band["index"] ?? "").EndsWith("-") ? -index : index;
    }

    private JObject AllocatedOut(JObject job)
    {
        var field = job["fieldId"]?.Type == JTokenType.Integer ? Find("fields", (long) job["fieldId"]) : null;
        var farm = field == null ? null : Find("farms", (long) field["farmId"]);
        var o = Out("jobs", job);
        return new JObject
        {
            ["id"] = job["id"], ["jobType"] = job["jobType"], ["status"] = job["status"], ["fieldId"] = job["fieldId"],
            ["fieldName"] = field?["name"], ["farmId"] = farm?["id"], ["farmName"] = farm?["name"], ["allocatedUsers"] = o["allocatedUsers"]
        };
    }

    private void InitRest()
    {
        // sign-in, users, company, subscription
        R("POST", "/api/auth/login", x =>
        {
            var user = SignIn((string) x.Body?["email"], (string) x.Body?["password"])
                       ?? throw new ApiError(401, "Incorrect e-mail or password", "BadCredentialsException");
            var token = Guid.NewGuid().ToString("N");
            Add("sessions", new JObject { ["token"] = token, ["userId"] = user["id"] });
            x.H.Response.AddHeader("Set-Cookie", "SESSION=" + token + "; Path=/; HttpOnly");
            return new JObject { ["message"] = "Signed in" };
        });
        R("POST", "/api/auth/logout", x =>
        {
            var token = x.H.Request.Cookies["SESSION"]?.Value;
            foreach (var s in Rows("sessions").Where(s => (string) s["token"] == token).ToList()) s.Remove();
            x.H.Response.AddHeader("Set-Cookie", "SESSION=; Path=/; Expires=Thu, 01 Jan 1970 00:00:00 GMT");
            return null;
        });
        R("POST", "/api/auth/refresh", x => null);
        R("GET", "/api/users/me", x =>
        {
            var o = UserOut(me, ProjectionType(x, "AppUserWithMoreDetail"));
            o["otl"] = Rows("sessions").Any(s => (string) s["token"] == x.H.Request.Cookies["SESSION"]?.Value && (bool?) s["otl"] == true);
            return o;
        });
        // Alriria administrators: find a user, make a one-time login for them and sign in with it
        // (a new session, marked otl, whose cookie replaces the administrator's).
        R("GET", "/api/admin/users", x =>
        {
            RequireAdmin();
            return UserOut(Rows("users").FirstOrDefault(u => Eq((string) u["email"], x.Q["email"]))
                           ?? throw new ApiError(404, "No user with this e-mail address", "EntityNotFoundException"), "AppUser");
        });
        R("POST", "/api/admin/users/{userId}/one-time-login", x =>
        {
            RequireAdmin();
            var token = Guid.NewGuid().ToString("N");
            Add("oneTimeLogins", new JObject { ["token"] = token, ["userId"] = Get("users", x.L("userId"))["id"] });
            return token;
        });
        R("POST", "/api/admin/one-time-login", x =>
        {
            RequireAdmin();
            var otl = Rows("oneTimeLogins").FirstOrDefault(o => (string) o["token"] == (string) x.Body?["token"])
                      ?? throw new ApiError(400, "The one-time login is not valid", "InvalidTokenException");
            otl.Remove();
            var token = Guid.NewGuid().ToString("N");
            Add("sessions", new JObject { ["token"] = token, ["userId"] = otl["userId"], ["otl"] = true });
            x.H.Response.AddHeader("Set-Cookie", "SESSION=" + token + "; Path=/; HttpOnly");
            return null;
        });
        R("GET", "/api/users/{userId}", x => UserOut(Get("users", x.L("userId")), ProjectionType(x, "AppUser")));
        R("GET", "/api/teams/{teamId}/users", x => Page(x, "users", Rows("users").Where(u => u["teamIds"].Any(t => (long) t == x.L("teamId"))),
            u => UserOut(u, ProjectionType(x, "AppUser"))));
        R("GET", "/api/users/field-operators", x => new JArray(Rows("users").Where(u => u["teamIds"].Any(t => x.Ql("teamIds").Contains((long) t)))
            .Select(u => UserOut(u, "AppUser"))));
        R("GET", "/api/users/field-operators/page", x => Page(x, "users", Rows("users").Where(u => u["teamIds"].Any(t => MyTeams().Contains((long) t))),
            u => UserOut(u)));
        R("GET", "/api/teams/{teamId}/users/{userId}/field-operator-settings", x => Rows("fieldOpSettings").FirstOrDefault(s => (long) s["userId"] == x.L("userId"))
            ?? Add("fieldOpSettings", new JObject { ["userId"] = x.L("userId"), ["canAddCustomerFarms"] = true, ["canAddFields"] = true, ["syncTasksOnly"] = false }));
        R("PUT", "/api/teams/{teamId}/users/{userId}/field-operator-settings", x =>
        {
            var rec = Rows("fieldOpSettings").FirstOrDefault(s => (long) s["userId"] == x.L("userId"))
                      ?? Add("fieldOpSettings", new JObject { ["userId"] = x.L("userId") });
            return Update("fieldOpSettings", (long) rec["id"], x.Body);
        });
        R("GET", "/api/users/me/logo", x =>
        {
            var logo = FilesOf("logo", me["groupId"].ToString()).FirstOrDefault()
                       ?? throw new ApiError(404, "No logo", "LogoNotFoundException");
            return FileUrl(logo);
        });
        R("PUT", "/api/groups/{groupId}/logo", x =>
        {
            var part = Multipart(x).FirstOrDefault(p => p.name == "file");
            if (part.data == null) throw new ApiError(400, "No file", "FileInvalidException");
            foreach (var old in FilesOf("logo", x.P("groupId")).ToList()) DeleteFile(old);
            return FileUrl(StoreFile("logo", x.P("groupId"), Path.GetFileName(part.fileName), part.data));
        });
        R("DELETE", "/api/groups/{groupId}/logo", x =>
        {
            var files = FilesOf("logo", x.P("groupId")).ToList();
            files.ForEach(DeleteFile);
            return files.Count > 0;
        });
        R("GET", "/api/companies/{companyId}", x =>
        {
            var company = (JObject) Get("companies", x.L("companyId")).DeepClone();
            company["subscription"] = Subscription(x.L("companyId"));
            company["objectType"] = ProjectionType(x, "Company");
            return company;
        });
        R("GET", "/api/companies/{companyId}/subscription", x => Subscription(x.L("companyId")));
        R("GET", "/api/groups/{groupId}", x => Get("groups", x.L("groupId")));
        R("GET", "/api/teams/{teamId}", x => Get("teams", x.L("teamId")));
        R("GET", "/api/groups/{groupId}/settings", x => GroupSettings(x.L("groupId")));
        R("PUT", "/api/groups/{groupId}/settings", x => Update("groupSettings", (long) GroupSettings(x.L("groupId"))["id"], x.Body));

        // customers, farms, fields
        R("POST", "/api/teams/{teamId}/customers", x => Out("customers", Add("customers", x.Body, new JObject { ["teamId"] = x.L("teamId"), ["syncStatus"] = "NOT_SYNCED" })));
        R("GET", "/api/customers", x => Page(x, "customers", Rows("customers").Where(c => x.Ql("teamId").Contains((long) c["teamId"]))));
        R("GET", "/api/customers/with-farms", x => Page(x, "customers", Rows("customers").Where(c => x.Ql("teamId").Contains((long) c["teamId"])), c =>
        {
            var o = Out("customers", c);
            o["farms"] = new JArray(Rows("farms").Where(f => (long) f["customerId"] == (long) c["id"]));
            return o;
        }));
        R("GET", "/api/teams/{teamId}/customers/{customerId}", x => Out("customers", Get("customers", x.L("customerId"))));
        R("GET", "/api/teams/{teamId}/customers/external/{ref}", x => Out("customers", Rows("customers")
            .FirstOrDefault(c => (long) c["teamId"] == x.L("teamId") && (string) c["externalLink"]?["referenceId"] == x.P("ref"))));
        R("PUT", "/api/teams/{teamId}/customers/{customerId}", x => Out("customers", Update("customers", x.L("customerId"), x.Body)));
        R("PUT", "/api/teams/{teamId}/customers/{customerId}/synced", x =>
        {
            var o = Out("customers", Update("customers", x.L("customerId"), Synced(x.Body)));
            o["farms"] = Outs("farms", Rows("farms").Where(f => (long) f["customerId"] == x.L("customerId")));
            return o;
        });
        R("POST", "/api/teams/{teamId}/customers/{customerId}/can-delete", x => Get("customers", x.L("customerId")) != null);
        R("DELETE", "/api/teams/{teamId}/customers/{customerId}", x => DropCustomer(x.L("customerId")));

        R("POST", "/api/teams/{teamId}/customers/{customerId}/farms", x =>
        {
            Get("customers", x.L("customerId"));
            var farm = Add("farms", x.Body, new JObject { ["teamId"] = x.L("teamId"), ["customerId"] = x.L("customerId"), ["syncStatus"] = "NOT_SYNCED" });
            // A farm added without an area unit counts in hectares.
            if (farm["defaultAreaUnit"]?.Type != JTokenType.String) farm["defaultAreaUnit"] = "HECTARES";
            return Out("farms", farm);
        });
        R("GET", "/api/teams/{teamId}/customers/{customerId}/farms", x => Outs("farms", Rows("farms").Where(f => (long) f["customerId"] == x.L("customerId"))));
        R("GET", "/api/teams/{teamId}/farms/{farmId}", x => Out("farms", Get("farms", x.L("farmId"))));
        R("GET", "/api/teams/{teamId}/farms/external/{ref}", x => Out("farms", Rows("farms")
            .FirstOrDefault(f => (long) f["teamId"] == x.L("teamId") && (string) f["externalLink"]?["referenceId"] == x.P("ref"))));
        R("PUT", "/api/teams/{teamId}/farms/{farmId}", x => Out("farms", Update("farms", x.L("farmId"), x.Body)));
        R("PUT", "/api/teams/{teamId}/farms/{farmId}/synced", x =>
        {
            var o = Out("farms", Update("farms", x.L("farmId"), Synced(x.Body)));
            o["customer"] = Out("customers", Find("customers", (long) o["customerId"]));
            return o;
        });
        R("POST", "/api/teams/{teamId}/farms/{farmId}/can-delete", x => Get("farms", x.L("farmId")) != null);
        R("DELETE", "/api/teams/{teamId}/farms/{farmId}", x => DropFarm(x.L("farmId")));
        R("GET", "/api/teams/{teamId}/farms/{farmId}/job-map-types", x =>
        {
            var fieldIds = Rows("fields").Where(f => (long) f["farmId"] == x.L("farmId")).Select(f => (long) f["id"]).ToList();
            return new JObject
            {
                ["mapTypesInFarm"] = new JArray(Rows("maps").Where(m => fieldIds.Contains((long) m["fieldId"])).Select(m => (string) m["mapType"])
                    .Where(t => t != null).Distinct().Select(t => new JObject { ["type"] = t, ["description"] = t })),
                ["jobTypesInFarm"] = new JArray(Rows("jobs").Where(j => fieldIds.Contains((long?) j["fieldId"] ?? -1)).Select(j => (string) j["jobType"])
                    .Where(t => t != null).Distinct().Select(t => new JObject { ["type"] = t, ["description"] = t }))
            };
        });

        R("POST", "/api/teams/{teamId}/farms/{farmId}/fields", x =>
        {
            Get("farms", x.L("farmId"));
            return Out("fields", Add("fields", x.Body, new JObject { ["teamId"] = x.L("teamId"), ["farmId"] = x.L("farmId"), ["syncStatus"] = "NOT_SYNCED" }));
        });
        R("GET", "/api/teams/{teamId}/farms/{farmId}/fields", x => Outs("fields", Rows("fields").Where(f => (long) f["farmId"] == x.L("farmId"))));
        R("GET", "/api/teams/{teamId}/fields/{fieldId}", x => Out("fields", Get("fields", x.L("fieldId"))));
        R("GET", "/api/teams/{teamId}/fields/external/{ref}", x => Out("fields", Rows("fields")
            .FirstOrDefault(f => (long) f["teamId"] == x.L("teamId") && (string) f["externalLink"]?["referenceId"] == x.P("ref"))));
        R("GET", "/api/teams/{teamId}/fields/external", x => Outs("fields", Rows("fields").Where(f => (long) f["teamId"] == x.L("teamId")
            && x.Qs("referenceId").Contains((string) f["externalLink"]?["referenceId"])
            && (x.Q["source"] == null || (string) f["externalLink"]?["source"] == x.Q["source"]))));
        R("PUT", "/api/teams/{teamId}/fields/{fieldId}", x => Out("fields", Update("fields", x.L("fieldId"), x.Body)));
        R("PUT", "/api/teams/{teamId}/fields/{fieldId}/move", x =>
        {
            Get("farms", (long) x.Body["farmId"]);
            return Out("fields", Update("fields", x.L("fieldId"), new JObject { ["farmId"] = x.Body["farmId"] }));
        });
        R("PUT", "/api/teams/{teamId}/fields/{fieldId}/synced", x =>
        {
            var o = Out("fields", Update("fields", x.L("fieldId"), Synced(x.Body)));
            var farm = Find("farms", (long) o["farmId"]);
            o["farm"] = Out("farms", farm);
            o["customer"] = Out("customers", Find("customers", (long) farm["customerId"]));
            return o;
        });
        R("POST", "/api/teams/{teamId}/fields/{fieldId}/can-delete", x => Get("fields", x.L("fieldId")) != null);
        R("DELETE", "/api/teams/{teamId}/fields/{fieldId}", x => DropField(x.L("fieldId")));
        R("GET", "/api/soil-textures", x => refData["soilTextures"]);
        R("GET", "/api/regions/{regionId}/soil-types", x => refData["soilTypes"]);

        // maps and jobs
        foreach (var table in new[] { "maps", "jobs" })
        {
            var one = table == "maps" ? "mapId" : "jobId";
            var type = table == "maps" ? "mapType" : "jobType";
            R("POST", "/api/teams/{teamId}/fields/{fieldId}/" + table, x =>
            {
                Get("fields", x.L("fieldId"));
                var rec = Add(table, x.Body, new JObject
                {
                    ["teamId"] = x.L("teamId"), ["fieldId"] = x.L("fieldId"), ["uploadCompleted"] = false,
                    ["creationDate"] = x.Body?["createdOn"] ?? DateTime.UtcNow, ["documentDate"] = x.Body?["createdOn"] ?? DateTime.UtcNow,
                    ["startDate"] = x.Body?["startedOn"], ["createdBy"] = x.Body?["createdBy"] ?? me["email"]
                });
                foreach (var p in new[] { "associatedMaps", "associatedJobs", "createdOn", "startedOn" }) rec.Remove(p);
                if (rec["summary"]?["operatorId"] != null)
                    rec["summary"] = new JObject { ["operator"] = Find("users", (long) rec["summary"]["operatorId"]) is JObject op ? UserOut(op, "AppUser") : null };
                Associate(table, (long) rec["id"], x.Body);
                return Out(table, rec);
            });
            R("GET", "/api/teams/{teamId}/fields/{fieldId}/" + table, x => Outs(table, Rows(table).Where(r => (long?) r["fieldId"] == x.L("fieldId")
                && (x.Qs(type).Length == 0 || x.Qs(type).Contains((string) r[type])))));
            R("GET", "/api/teams/{teamId}/farms/{farmId}/" + table, x =>
            {
                var fieldIds = Rows("fields").Where(f => (long) f["farmId"] == x.L("farmId")).Select(f => (long) f["id"]).ToList();
                return Outs(table, Rows(table).Where(r => fieldIds.Contains((long?) r["fieldId"] ?? -1)
                    && (x.Qs(type).Length == 0 || x.Qs(type).Contains((string) r[type]))));
            });
            R("GET", "/api/teams/{teamId}/" + table + "/{" + one + "}", x => Out(table, Get(table, x.L(one))));
            R("PUT", "/api/teams/{teamId}/" + table + "/{" + one + "}", x =>
            {
                var body = (JObject) x.Body.DeepClone();
                foreach (var p in new[] { "associatedMaps", "associatedJobs", "filesToUpload", "updatedOn" }) body.Remove(p);
                var rec = Update(table, x.L(one), body);
                if (x.Body["filesToUpload"] != null) { rec["numFiles"] = x.Body["filesToUpload"]; rec["uploadCompleted"] = false; }
                if (x.Body["associatedMaps"] != null || x.Body["associatedJobs"] != null)
                {
                    foreach (var l in Rows("links").Where(l => (long) l[table == "maps" ? "mapId" : "jobId"] == x.L(one)).ToList()) l.Remove();
                    Associate(table, x.L(one), x.Body);
                }
                return Out(table, rec);
            });
            R("POST", "/api/teams/{teamId}/" + table + "/{" + one + "}/delete-check", x => Get(table, x.L(one)) != null);
            R("DELETE", "/api/teams/{teamId}/" + table + "/{" + one + "}", x => DropItem(table, x.L(one)));
            R("POST", "/api/teams/{teamId}/" + table + "/{" + one + "}/files", x => Upload(x, table, x.L(one)));
            R("DELETE", "/api/teams/{teamId}/" + table + "/{" + one + "}/files", x =>
            {
                foreach (var f in FilesOf(table, x.P(one)).ToList()) DeleteFile(f);
                var rec = Get(table, x.L(one));
                rec["uploadCompleted"] = false;
                return Out(table, rec);
            });
            R("GET", "/api/teams/{teamId}/" + table + "/{" + one + "}/files/{fileId}", x => Download(x, table, x.L(one), x.L("fileId")));
            R("GET", "/api/teams/{teamId}/" + table + "/files/zip", x => DownloadZip(x, table, x.Ql(one), x.Qs("fileExtension")));
            R("PUT", "/api/teams/{teamId}/fields/{fieldId}/" + table + "/move", x =>
            {
                Get("fields", x.L("fieldId"));
                foreach (var id in x.Ql(one)) Update(table, id, new JObject { ["fieldId"] = x.L("fieldId") });
                return true;
            });
        }
        R("POST", "/api/teams/{teamId}/maps/{mapId}/files/check", x =>
        {
            var names = (x.Body?["fileNames"] ?? new JArray()).Select(n => ((string) n).ToLowerInvariant()).ToList();
            var stored = FilesOf("maps", x.P("mapId")).Select(f => ((string) f["fileName"]).ToLowerInvariant()).ToList();
            return stored.Count > 0 && stored.All(names.Contains);
        });

        // job allocations
        R("GET", "/api/teams/{teamId}/users/{userId}/job-allocations", x => new JArray(Rows("allocations")
            .Where(a => (long) a["userId"] == x.L("userId")).Select(a => Find("jobs", (long) a["jobId"])).Where(j => j != null).Select(AllocatedOut)));
        R("GET", "/api/teams/{teamId}/jobs/{jobId}/allocated-users", x => Out("jobs", Get("jobs", x.L("jobId")))["allocatedUsers"]);
        R("PUT", "/api/teams/{teamId}/jobs/{jobId}/allocated-users", x =>
        {
            var job = Get("jobs", x.L("jobId"));
            var previous = Rows("allocations").Where(a => (long) a["jobId"] == x.L("jobId")).ToList();
            previous.ForEach(a => a.Remove());
            foreach (var u in x.Body?["userIds"] ?? new JArray())
                Add("allocations", new JObject { ["jobId"] = x.L("jobId"), ["userId"] = u, ["teamId"] = x.L("teamId"),
                    ["associationDate"] = previous.FirstOrDefault(a => (long) a["userId"] == (long) u)?["associationDate"] ?? DateTime.UtcNow });
            job["status"] = (x.Body?["userIds"] as JArray)?.Count > 0 ? "ALLOCATED" : "SCHEDULED";
            return AllocatedOut(job);
        });
        R("DELETE", "/api/teams/{teamId}/users/{userId}/job-allocations", x =>
        {
            var ids = (x.Body?["jobAllocationIds"] ?? new JArray()).Select(i => (long) i).ToList();
            var gone = Rows("allocations").Where(a => (long) a["userId"] == x.L("userId") && (ids.Contains((long) a["id"]) || ids.Contains((long) a["jobId"]))).ToList();
            gone.ForEach(a => a.Remove());
            // A job whose last allocation is removed is scheduled again, as the PUT of allocated users does.
            foreach (var job in gone.Select(a => Find("jobs", (long) a["jobId"])).Where(j => j != null && !Rows("allocations").Any(a => (long) a["jobId"] == (long) j["id"])))
                job["status"] = "SCHEDULED";
            return gone.Count > 0;
        });

        // group records: operations, machines, input products, soil analysis templates, VR templates
        R("POST", "/api/groups/{groupId}/operations", x => Add("operations", x.Body, new JObject { ["groupId"] = x.L("groupId") }));
        R("GET", "/api/groups/{groupId}/operations", x => Page(x, "operations", Rows("operations").Where(o => (long) o["groupId"] == x.L("groupId")
            && (x.Q["jobType"] == null || (string) o["jobType"] == x.Q["jobType"]))));
        R("GET", "/api/groups/{groupId}/operations/{id}", x => Get("operations", x.L("id")));
        R("PUT", "/api/groups/{groupId}/operations/{id}", x => Update("operations", x.L("id"), x.Body));
        R("DELETE", "/api/groups/{groupId}/operations/{id}", x => { var o = Get("operations", x.L("id")); o.Remove(); return o; });
        R("POST", "/api/groups/{groupId}/machines", x => Add("machines", x.Body, new JObject { ["groupId"] = x.L("groupId") }));
        R("GET", "/api/groups/{groupId}/machines", x => Page(x, "machines", Rows("machines").Where(m => (long) m["groupId"] == x.L("groupId"))));
        R("PUT", "/api/groups/{groupId}/machines/{id}", x => Update("machines", x.L("id"), x.Body));
        R("DELETE", "/api/groups/{groupId}/machines/{id}", x => { var m = Get("machines", x.L("id")); m.Remove(); return m; });
        foreach (var kind in new[] { "fertiliser", "lime", "organic" })
        {
            var inputType = kind.ToUpperInvariant();
            R("POST", "/api/groups/{groupId}/inputs/" + kind, x => InputOut(Add("inputs", x.Body, new JObject { ["groupId"] = x.L("groupId"), ["inputType"] = inputType })));
            R("PUT", "/api/groups/{groupId}/inputs/" + kind + "/{inputId}", x => InputOut(Update("inputs", x.L("inputId"), x.Body)));
        }
        R("GET", "/api/groups/{groupId}/inputs", x => Page(x, "inputs", Rows("inputs").Where(i => (long) i["groupId"] == x.L("groupId")
            && (x.Q["inputType"] == null || (string) i["inputType"] == x.Q["inputType"])), InputOut));
        R("GET", "/api/groups/{groupId}/inputs/{inputId}", x => InputOut(Get("inputs", x.L("inputId"))));
        R("DELETE", "/api/groups/{groupId}/inputs/{inputId}", x => { var i = Get("inputs", x.L("inputId")); i.Remove(); return InputOut(i); });
        R("POST", "/api/companies/{companyId}/groups/{groupId}/soil-analysis-templates", x => TemplateOut(Add("templates", x.Body, new JObject { ["groupId"] = x.L("groupId"), ["readOnly"] = false })));
        R("GET", "/api/groups/{groupId}/soil-analysis-templates", x => Page(x, "templates", Rows("templates").Where(t => (long) t["groupId"] == x.L("groupId")), TemplateOut));
        R("GET", "/api/groups/{groupId}/soil-analysis-templates/{id}", x => TemplateOut(Get("templates", x.L("id"))));
        R("PUT", "/api/companies/{companyId}/groups/{groupId}/soil-analysis-templates/{id}", x => TemplateOut(Update("templates", x.L("id"), x.Body)));
        R("DELETE", "/api/companies/{companyId}/groups/{groupId}/soil-analysis-templates/{id}", x => Delete("templates", x.L("id")));
        R("POST", "/api/companies/{companyId}/groups/{groupId}/vr-templates", x => VrtOut(Add("vrTemplates", x.Body, new JObject { ["groupId"] = x.L("groupId") })));
        R("GET", "/api/companies/{companyId}/groups/{groupId}/vr-templates", x => Page(x, "vrTemplates", Rows("vrTemplates").Where(t => (long) t["groupId"] == x.L("groupId")), VrtOut));
        R("GET", "/api/companies/{companyId}/groups/{groupId}/vr-templates/{id}", x => VrtOut(Get("vrTemplates", x.L("id"))));
        R("PUT", "/api/companies/{companyId}/groups/{groupId}/vr-templates/{id}", x => VrtOut(Update("vrTemplates", x.L("id"), x.Body)));
        R("DELETE", "/api/companies/{companyId}/groups/{groupId}/vr-templates/{id}", x => Delete("vrTemplates", x.L("id")));

        // reference data and bands
        R("GET", "/api/test-items", x => refData["testItems"]);
        R("GET", "/api/groups/{groupId}/test-items", x => refData["testItems"]);
        R("GET", "/api/teams/{teamId}/test-items", x => refData["testItems"]);
        R("GET", "/api/companies/{companyId}/groups/{groupId}/ph-bands", x => Bands(x.L("groupId"), "ph"));
        R("PUT", "/api/companies/{companyId}/groups/{groupId}/ph-bands", x => SetBands(x.L("groupId"), "ph", x.Body));
        foreach (var kind in new[] { "p", "k", "mg" })
        {
            R("GET", "/api/companies/{companyId}/groups/{groupId}/soil-bands/" + kind, x => Bands(x.L("groupId"), kind));
            R("PUT", "/api/companies/{companyId}/groups/{groupId}/soil-bands/" + kind, x => SetBands(x.L("groupId"), kind, x.Body));
        }
        R("GET", "/api/groups/{groupId}/crops/{cropId}/nutrient-recommendations", x => new JArray(refData["crops"]
            .Where(c => (long) c["id"] == x.L("cropId")).SelectMany(c => c["recommendations"])
            .Where(r => x.Q["calculationType"] == null || (string) r["nutrientCalculationType"] == x.Q["calculationType"])));

        // sample results and report summaries
        R("POST", "/api/teams/{teamId}/sample-results", x => Add("sampleResults", SampleIn(x.Body, new JObject { ["teamId"] = x.L("teamId") })));
        R("POST", "/api/teams/{teamId}/fields/{fieldId}/sample-results", x =>
            Add("sampleResults", SampleIn(x.Body, new JObject { ["teamId"] = x.L("teamId"), ["fieldId"] = x.L("fieldId") })));
        R("GET", "/api/teams/{teamId}/fields/{fieldId}/sample-results", x => new JArray(Rows("sampleResults").Where(s => (long?) s["fieldId"] == x.L("fieldId"))));
        R("GET", "/api/teams/{teamId}/jobs/{jobId}/sample-results", x => new JArray(Rows("sampleResults").Where(s => (long?) s["samplePlanJobId"] == x.L("jobId"))));
        R("GET", "/api/teams/{teamId}/farms/{farmId}/sample-results", x =>
        {
            var fieldIds = Rows("fields").Where(f => (long) f["farmId"] == x.L("farmId")).Select(f => (long) f["id"]).ToList();
            var items = x.Ql("testItemId");
            return new JArray(Rows("sampleResults").Where(s => fieldIds.Contains((long?) s["fieldId"] ?? -1)
                && (items.Length == 0 || s["resultTestItems"].Any(i => items.Contains((long) i["testItem"]["id"])))));
        });
        foreach (var prefix in new[] { "/api/teams/{teamId}/sample-results/{id}", "/api/teams/{teamId}/fields/{fieldId}/sample-results/{id}" })
        {
            R("PUT", prefix, x =>
            {
                var rec = Get("sampleResults", x.L("id"));
                var body = (JObject) x.Body.DeepClone();
                body["resultTestItems"] = ResultItems(x.Body["resultTestItems"], (JArray) rec["resultTestItems"]);
                return Update("sampleResults", x.L("id"), body);
            });
            R("DELETE", prefix, x =>
            {
                foreach (var i in Get("sampleResults", x.L("id"))["resultTestItems"])
                    foreach (var s in Rows("reportSummaries").Where(s => (long) s["resultTestItemId"] == (long) i["id"]).ToList())
                    {
                        // The contour map and VR jobs built from the result go with it.
                        if (Ref("maps", s["contourSummary"]?["contourMapId"]) != null) DropItem("maps", (long) s["contourSummary"]["contourMapId"]);
                        foreach (var v in s["vrtSummary"] as JArray ?? new JArray())
                            if (Ref("jobs", v["vrtJobId"]) != null) DropItem("jobs", (long) v["vrtJobId"]);
                        s.Remove();
                    }
                return Delete("sampleResults", x.L("id"));
            });
        }
        foreach (var prefix in new[] { "/api/teams/{teamId}", "/api/teams/{teamId}/fields/{fieldId}" })
        {
            R("POST", prefix + "/result-test-items/{resultTestItemId}/report-summary", x => SaveSummary(x, true));
            R("PUT", prefix + "/result-test-items/{resultTestItemId}/report-summary", x => SaveSummary(x, false));
            R("GET", prefix + "/result-test-items/{resultTestItemId}/report-summary", x =>
            {
                var rec = Rows("reportSummaries").FirstOrDefault(r => (long) r["resultTestItemId"] == x.L("resultTestItemId"));
                return rec == null ? null : SummaryOut(rec);
            });
        }
        R("GET", "/api/teams/{teamId}/farms/{farmId}/report-summaries", x =>
        {
            var items = x.Ql("testItemId");
            DateTime? from = DateTime.TryParse(x.Q["startDate"], out var f) ? f : (DateTime?) null, to = DateTime.TryParse(x.Q["endDate"], out var t) ? t : (DateTime?) null;
            return new JArray(Rows("reportSummaries").Select(SummaryOut).Where(s => (long) s["field"]["farmId"] == x.L("farmId")
                && (items.Length == 0 || items.Contains((long) s["resultTestItem"]["testItem"]["id"]))
                && (s["sampleResultCreationDate"]?.Type != JTokenType.Date || ((from == null || (DateTime) s["sampleResultCreationDate"] >= from)
                    && (to == null || (DateTime) s["sampleResultCreationDate"] <= to)))));
        });
        R("GET", "/api/teams/{teamId}/jobs/{jobId}/vrt-summary", x => Rows("reportSummaries").SelectMany(s => s["vrtSummary"] as JArray ?? new JArray())
            .FirstOrDefault(v => (long?) (v["vrtJob"]?["id"] ?? v["vrtJobId"]) == x.L("jobId")));
        R("PUT", "/api/teams/{teamId}/fields/{fieldId}/vrt-summaries/{vrtSummaryId}", x =>
        {
            var v = (JObject) Rows("reportSummaries").SelectMany(s => s["vrtSummary"] as JArray ?? new JArray())
                .FirstOrDefault(s => (long?) s["id"] == x.L("vrtSummaryId")) ?? throw new ApiError(404, "No such VRT summary", "EntityNotFoundException");
            foreach (var p in ((JObject) x.Body).Properties()) v[p.Name] = p.Value.DeepClone();
            return v;
        });

        // data shares: this stand-in holds none, so a lookup answers nothing and lists are empty
        R("GET", "/api/teams/{teamId}/customers/{customerId}/data-share", x => null);
        R("GET", "/api/teams/{teamId}/farms/{farmId}/data-share", x => null);
        R("GET", "/api/teams/{teamId}/customers/{customerId}/data-shares", x => new JArray());
        R("GET", "/api/teams/{teamId}/farms/{farmId}/data-shares", x => new JArray());
        R("GET", "/api/data-share-invites", x => new JArray());
        R("GET", "/api/teams/{teamId}/customer-share-attributes", x => new JArray());
        R("GET", "/api/teams/{teamId}/customers/{customerId}/farm-share-attributes", x => new JArray());
        foreach (var p in new[] { "/api/teams/{teamId}/customer-share-attributes/{id}", "/api/teams/{teamId}/farm-share-attributes/{id}",
                     "/api/teams/{teamId}/field-share-attributes/{id}/fields/{fieldId}", "/api/teams/{teamId}/data-shares/{id}" })
            R("GET", p, x => throw new ApiError(404, "No such data share", "DataShareNotFoundException"));
    }

    /// <summary>UpdateSyncStatusDTO: synced true/false becomes the record's syncStatus.</summary>
    private static JObject Synced(JToken body)
    {
        var synced = (bool?) body?["synced"] ?? false;
        return new JObject { ["syncStatus"] = synced ? "SYNC_TO_OPERATOR" : "NOT_SYNCED", ["reference"] = body?["reference"] };
    }
}
