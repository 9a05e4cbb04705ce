// Stand-in for the shop's SMTP server: a sink on 127.0.0.1 that writes each message it receives,
// as received (DATA, dot-unstuffed), to a file in the folder given on the command line.
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Threading.Tasks;

int port = int.Parse(args[0]);
string folder = Path.GetFullPath(args[1]);
Directory.CreateDirectory(folder);
int count = 0;
var listener = new TcpListener(IPAddress.Loopback, port);
listener.Start();
while (true)
{
    var client = await listener.AcceptTcpClientAsync();
    _ = Task.Run(() => Serve(client));
}

void Serve(TcpClient client)
{
    using (client)
    using (var stream = client.GetStream())
    {
        var reader = new StreamReader(stream, Encoding.Latin1);
        var writer = new StreamWriter(stream, Encoding.Latin1) { NewLine = "\r\n", AutoFlush = true };
        writer.WriteLine("220 localhost SMTP sink");
        string line;
        while ((line = reader.ReadLine()) != null)
        {
            string verb = line.Split(' ')[0].ToUpperInvariant();
            switch (verb)
            {
                case "EHLO":
                    writer.WriteLine("250-localhost");
                    writer.WriteLine("250 8BITMIME");
                    break;
                case "DATA":
                    writer.WriteLine("354 End data with <CR><LF>.<CR><LF>");
                    var message = new StringBuilder();
                    while ((line = reader.ReadLine()) != null && line != ".")
                        message.Append(line.StartsWith("..") ? line.Substring(1) : line).Append("\r\n");
                    string name = $"{DateTime.UtcNow:yyyyMMddHHmmssfff}-{Interlocked.Increment(ref count):D5}.eml";
                    File.WriteAllText(Path.Combine(folder, name + ".tmp"), message.ToString(), Encoding.Latin1);
                    File.Move(Path.Combine(folder, name + ".tmp"), Path.Combine(folder, name));
                    writer.WriteLine("250 OK");
                    break;
                case "QUIT":
                    writer.WriteLine("221 Bye");
                    return;
                default:
                    writer.WriteLine("250 OK");
                    break;
            }
        }
    }
}
