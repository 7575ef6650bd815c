// Stand-in for the supplier's e-commerce web service (the AccountMate link the vendor card of 001
// syncs from): answers http://127.0.0.1:PORT/PAGE.Am?key=..&AmUser=..&AmPw=.. with the file PAGE.xml
// of its data folder (the supplier's items, bills of material, customers or shipments as the card
// reads them), and with the service's status code -7 (no record found) when there is none.
//   dotnet EComService.dll --port N --data DIR
using System.Net;
using System.Text;

namespace EComServiceStandIn;

static class Program
{
    static void Main(string[] args)
    {
        int port = 8080;
        string data = Path.Combine(AppContext.BaseDirectory, "data");
        for (int i = 0; i + 1 < args.Length; i += 2)
        {
            if (args[i] == "--port") port = int.Parse(args[i + 1]);
            else if (args[i] == "--data") data = Path.GetFullPath(args[i + 1]);
        }
        var listener = new HttpListener();
        listener.Prefixes.Add($"http://127.0.0.1:{port}/");
        listener.Start();
        while (true)
        {
            HttpListenerContext context = listener.GetContext();
            string page = Path.GetFileNameWithoutExtension(context.Request.Url.AbsolutePath);
            string file = Directory.Exists(data)
                ? Directory.GetFiles(data, "*.xml").FirstOrDefault(f => string.Equals(Path.GetFileNameWithoutExtension(f), page, StringComparison.OrdinalIgnoreCase))
                : null;
            byte[] reply = file != null ? File.ReadAllBytes(file) : Encoding.UTF8.GetBytes("-7");
            context.Response.ContentType = file != null ? "text/xml" : "text/plain";
            context.Response.OutputStream.Write(reply, 0, reply.Length);
            context.Response.Close();
        }
    }
}
