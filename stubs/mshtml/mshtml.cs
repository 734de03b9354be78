// Stand-in for the Microsoft.mshtml COM interop assembly (Internet Explorer's DOM, Windows only), so that the
// hosted payment pages in 006 compile. Only the member the code calls. Mono's WebBrowser has no IE engine and
// never hands out such an element, so the hosted pages (AlphaCardQuickClick, Browser) cannot run here.
namespace mshtml
{
    public class HTMLAnchorElementClass
    {
        public string href { get; set; }
    }
}
