// Stand-in for the Alpha Card Services direct post gateway (a billing service), for local runs and tests.
// Listens on http://127.0.0.1:<port>/ (port as the first argument, default 14332); MerchantPostUrl points here.
// It reads the form post AlphaCardServices sends (type, username, password, transactionid, amount, ccnumber,
// ccexp, cvv, orderid), checks it, and answers "response=1|2|3&responsetext=...&authcode=...&transactionid=...".
// Every transaction is DECLINED (response=2) unless a test's own call set the next one to approve:
//   POST /control/approve-next   (one transaction only; nothing else and no setting approves)
// GET /control/log lists the requests received, one form body a line.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Text;

static class Program
{
    class Sale { public decimal Amount; public decimal Refunded; public bool Voided; }

    static readonly Dictionary<long, Sale> ledger = new Dictionary<long, Sale>();
    static readonly List<string> log = new List<string>();
    static long nextId = 1000001;
    static bool approveNext;

    static int Main(string[] args)
    {
        int port = args.Length > 0 ? int.Parse(args[0]) : 14332;
        var listener = new HttpListener();
        listener.Prefixes.Add($"http://127.0.0.1:{port}/");
        listener.Start();
        Console.WriteLine($"Alpha gateway stand-in listening on http://127.0.0.1:{port}/");
        while (true)
        {
            var ctx = listener.GetContext();
            string reply;
            lock (ledger)
            {
                string body = new StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd();
                string path = ctx.Request.Url.AbsolutePath;
                if (path == "/control/approve-next") { approveNext = true; reply = "ok"; }
                else if (path == "/control/log") reply = string.Join("\n", log);
                else { log.Add(body); reply = Answer(Parse(body)); }
            }
            byte[] bytes = Encoding.UTF8.GetBytes(reply);
            ctx.Response.ContentType = "text/plain";
            ctx.Response.ContentLength64 = bytes.Length;
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
            ctx.Response.Close();
        }
    }

    static Dictionary<string, string> Parse(string body)
    {
        var f = new Dictionary<string, string>();
        foreach (string pair in body.Split('&', StringSplitOptions.RemoveEmptyEntries))
        {
            int i = pair.IndexOf('=');
            string k = i < 0 ? pair : pair.Substring(0, i);
            f[Uri.UnescapeDataString(k)] = i < 0 ? "" : Uri.UnescapeDataString(pair.Substring(i + 1).Replace('+', ' '));
        }
        return f;
    }

    static string Get(Dictionary<string, string> f, string k) => f.TryGetValue(k, out var v) ? v : "";

    static string Reply(int response, string text, string authcode = "", long id = 0) =>
        $"response={response}&responsetext={text}&authcode={authcode}&transactionid={(id == 0 ? "" : id.ToString())}";

    static string Answer(Dictionary<string, string> f)
    {
        string type = Get(f, "type");
        // Any non-blank username and password pass in this stub, whereas the real gateway checks
        // them against a merchant account.
        if (Get(f, "username") == "" || Get(f, "password") == "") return Reply(3, "Authentication Failed");
        decimal amount = 0;
        if (Get(f, "amount") != "" && !decimal.TryParse(Get(f, "amount"), NumberStyles.Number, CultureInfo.InvariantCulture, out amount))
            return Reply(3, "Invalid amount");
        switch (type)
        {
            case "sale": case "auth": case "credit": case "validate":
                if (!Luhn(Get(f, "ccnumber"))) return Reply(3, "Invalid Credit Card Number REFID:1");
                if (!ExpiryOk(Get(f, "ccexp"))) return Reply(3, "Invalid Credit Card Expiration Date REFID:2");
                string cvv = Get(f, "cvv");
                if (cvv != "" && (cvv.Length < 3 || cvv.Length > 4 || !IsDigits(cvv))) return Reply(3, "Invalid CVV REFID:3");
                if (type != "validate" && amount <= 0) return Reply(3, "Invalid amount REFID:4");
                if (!TakeApproval()) return Reply(2, "DECLINE");
                long id = nextId++;
                if (type == "sale" || type == "auth") ledger[id] = new Sale { Amount = amount };
                // The authcode is the last six digits of the transaction id, so 1000001 gives
                // "000001"; the real gateway returns the processor's approval code instead.
                return Reply(1, "SUCCESS", (id % 1000000).ToString("000000"), id);
            case "refund": case "void": case "capture": case "update":
                if (!long.TryParse(Get(f, "transactionid"), out long orig) || !ledger.TryGetValue(orig, out Sale sale))
                    return Reply(3, "Transaction not found REFID:5");
                if (sale.Voided) return Reply(3, "Transaction already voided REFID:6");
                if (type == "refund" && (amount <= 0 || sale.Refunded + amount > sale.Amount))
                    return Reply(3, "Refund amount may not exceed the transaction balance REFID:7");
                if (!TakeApproval()) return Reply(2, "DECLINE");
                if (type == "refund") sale.Refunded += amount;
                if (type == "void") sale.Voided = true;
                return Reply(1, "SUCCESS", "", nextId++);
            default:
                return Reply(3, "Invalid Transaction Type REFID:8");
        }
    }

    static bool TakeApproval() { bool a = approveNext; approveNext = false; return a; }

    static bool IsDigits(string s) { foreach (char c in s) if (c < '0' || c > '9') return false; return s.Length > 0; }

    static bool Luhn(string n)
    {
        if (n.Length < 12 || n.Length > 19 || !IsDigits(n)) return false;
        int sum = 0;
        for (int i = 0; i < n.Length; i++)
        {
            int d = n[n.Length - 1 - i] - '0';
            if (i % 2 == 1) { d *= 2; if (d > 9) d -= 9; }
            sum += d;
        }
        return sum % 10 == 0;
    }

    // MMYY or MM/YY, not before the current month.
    static bool ExpiryOk(string e)
    {
        e = e.Replace("/", "");
        if (e.Length != 4 || !IsDigits(e)) return false;
        int mm = int.Parse(e.Substring(0, 2)), yy = int.Parse(e.Substring(2));
        if (mm < 1 || mm > 12) return false;
        var now = DateTime.Now;
        return (2000 + yy) * 12 + mm >= now.Year * 12 + now.Month;
    }
}
