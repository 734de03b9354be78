// Stand-in for the PayLink payment integration DLL (a billing service). PayLinkIntegration loads it with
// Assembly.LoadFrom(MerchantVTDllFile), creates PaymentPage, PaymentRequest and ShowPageResultCode by simple
// name and calls their members late-bound. There is no page UI: the card the cardholder would swipe or key on
// the page is read from the control file "PayLinkStandIn.control" beside this DLL, which a test writes and the
// page deletes when it reads it (one transaction). Lines: card=<number>, entry=MANUAL|SWIPED, approve=true,
// cancel=true. Every transaction is DECLINED (ResultCode 12) unless that file says approve=true.
// Approved sales are kept in "PayLinkStandIn.journal" beside this DLL so that RETURN and VOID find them.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace PayLink
{
    /// <summary>
    /// ShowPage consumes the control file and checks the amount. For SALE it Luhn-checks the card;
    /// for RETURN or VOID it looks up an unvoided sale row in the journal. Only an approved result
    /// rewrites the journal. Answer fills PaymentResponse and reports page code OK for declines as
    /// well.
    /// </summary>
    public enum TenderTypes { Credit, Debit, Gift }

    public enum TransTypes { SALE, AUTH, RETURN, POSTAUTH, FORCEAUTH, VOID, ADJUST, RELOAD, ACTIVATE, DEACTIVATE, INQUIRE }

    public class PaymentRequest
    {
        public string InvNum { get; set; }
        public long OrigRefNum { get; set; }
        public string Amount { get; set; }
        public string RegisterID { get; set; }
        public string ClerkID { get; set; }
        public TenderTypes TenderType { get; set; }
        public TransTypes TransType { get; set; }
        public string AutoSubmit { get; set; }

        public TenderTypes ParseTenderType(string text) { return (TenderTypes)Enum.Parse(typeof(TenderTypes), text, true); }
        public TransTypes ParseTransType(string text) { return (TransTypes)Enum.Parse(typeof(TransTypes), text, true); }
    }

    public class PaymentResponse
    {
        public int ResultCode { get; set; }
        public string ResultTxt { get; set; }
        public long RefNum { get; set; }
        public string AuthCode { get; set; }
        public string BogusAccountNum { get; set; }
        public string CardType { get; set; }
        public string ExtData { get; set; }
    }

    public class ShowPageResultCode
    {
        public int OK { get { return 0; } }
        public int ERROR { get { return 1; } }
        public int CANCEL { get { return 2; } }
    }

    public class ShowPageResult
    {
        public int Code { get; set; }
        public string Msg { get; set; }
    }

    public class PaymentPage
    {
        public PaymentRequest PaymentRequest { get; set; }
        public PaymentResponse PaymentResponse { get; private set; }

        // CodeBase, not Location: the loader may run a shadow copy of this DLL.
        static string Folder { get { return Path.GetDirectoryName(new Uri(typeof(PaymentPage).Assembly.CodeBase).LocalPath); } }

        public ShowPageResult ShowPage()
        {
            var codes = new ShowPageResultCode();
            PaymentRequest req = PaymentRequest;
            if (req == null) return new ShowPageResult { Code = codes.ERROR, Msg = "No payment request." };

            var control = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            string controlFile = Path.Combine(Folder, "PayLinkStandIn.control");
            if (File.Exists(controlFile))
            {
                foreach (string line in File.ReadAllLines(controlFile))
                    if (line.Contains("=")) control[line.Substring(0, line.IndexOf('=')).Trim()] = line.Substring(line.IndexOf('=') + 1).Trim();
                File.Delete(controlFile);
            }
            if (Get(control, "cancel") == "true") return new ShowPageResult { Code = codes.CANCEL, Msg = "Cancelled" };

            decimal amount;
            if (!decimal.TryParse(req.Amount, NumberStyles.Number, CultureInfo.InvariantCulture, out amount) &&
                !decimal.TryParse(req.Amount, NumberStyles.Number, CultureInfo.CurrentCulture, out amount))
                return new ShowPageResult { Code = codes.ERROR, Msg = "Invalid amount: " + req.Amount };

            bool approve = Get(control, "approve") == "true";
            string journal = Path.Combine(Folder, "PayLinkStandIn.journal");
            // journal lines: refnum|card|entry|amount|refunded|voided
            List<string[]> entries = File.Exists(journal) ? File.ReadAllLines(journal).Select(l => l.Split('|')).ToList() : new List<string[]>();
            long refNum = 500001 + entries.Count;
            string card, entry;

            switch (req.TransType)
            {
                case TransTypes.SALE:
                    card = Get(control, "card");
                    entry = Get(control, "entry") == "MANUAL" ? "MANUAL" : "SWIPED";
                    if (amount <= 0) return new ShowPageResult { Code = codes.ERROR, Msg = "Amount must be greater than zero." };
                    if (!Luhn(card)) return Answer(12, "DECLINED: INVALID CARD", 0, card, entry);
                    if (!approve) return Answer(12, "DECLINED", 0, card, entry);
                    entries.Add(new[] { refNum.ToString(), card, entry, amount.ToString(CultureInfo.InvariantCulture), "0", "0" });
                    break;
                case TransTypes.RETURN:
                case TransTypes.VOID:
                    string[] orig = entries.FirstOrDefault(e => e[0] == req.OrigRefNum.ToString() && e[5] == "0" && e[1] != "");
                    if (orig == null) return Answer(23, "ORIGINAL TRANSACTION NOT FOUND", 0, "", "");
                    card = orig[1]; entry = orig[2];
                    decimal left = decimal.Parse(orig[3], CultureInfo.InvariantCulture) - decimal.Parse(orig[4], CultureInfo.InvariantCulture);
                    if (req.TransType == TransTypes.RETURN && (amount <= 0 || amount > left))
                        return Answer(24, "RETURN AMOUNT EXCEEDS THE SALE", 0, card, entry);
                    if (!approve) return Answer(12, "DECLINED", 0, card, entry);
                    if (req.TransType == TransTypes.RETURN) orig[4] = (decimal.Parse(orig[4], CultureInfo.InvariantCulture) + amount).ToString(CultureInfo.InvariantCulture);
                    else orig[5] = "1";
                    entries.Add(new[] { refNum.ToString(), "", entry, "0", "0", "0" });
                    break;
                default:
                    return new ShowPageResult { Code = codes.ERROR, Msg = "Transaction type not supported: " + req.TransType };
            }
            File.WriteAllLines(journal, entries.Select(e => string.Join("|", e)).ToArray());
            return Answer(0, "APPROVED", refNum, card, entry);
        }

        ShowPageResult Answer(int resultCode, string text, long refNum, string card, string entry)
        {
            card = card ?? "";
            PaymentResponse = new PaymentResponse
            {
                ResultCode = resultCode,
                ResultTxt = text,
                RefNum = refNum,
                AuthCode = resultCode == 0 ? (refNum % 1000000).ToString("000000") : "",
                BogusAccountNum = card.Length >= 4 ? new string('X', card.Length - 4) + card.Substring(card.Length - 4) : "",
                CardType = CardType(card),
                ExtData = "<PLEntryMode>" + entry + "</PLEntryMode>"
            };
            return new ShowPageResult { Code = new ShowPageResultCode().OK, Msg = text };
        }

        static string Get(Dictionary<string, string> d, string key) { string v; return d.TryGetValue(key, out v) ? v : ""; }

        static string CardType(string card)
        {
            if (card.StartsWith("4")) return "VISA";
            if (card.Length > 1 && card[0] == '5' && card[1] >= '1' && card[1] <= '5') return "MASTERCARD";
            if (card.StartsWith("34") || card.StartsWith("37")) return "AMEX";
            if (card.StartsWith("6011") || card.StartsWith("65")) return "DISCOVER";
            return "";
        }

        static bool Luhn(string n)
        {
            if (n == null || n.Length < 12 || n.Length > 19 || !n.All(char.IsDigit)) return false;
            int sum = 0;
            for (int i = 0; i < n.Length; i++)
            {
                int d = n[n.Length - 1 - i] - '0';
                if (i % 2 == 1) { d *= 2; if (d > 9) d -= 9; }
                sum += d;
            }
            return sum % 10 == 0;
        }
    }
}
