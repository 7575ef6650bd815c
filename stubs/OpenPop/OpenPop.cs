// Stand-in for OpenPop.NET: Pop3Client (OpenPop.Pop3) reads mail from a POP3 server through MailKit's
// Pop3Client; Message, MessagePart and the header types (OpenPop.Mime, OpenPop.Mime.Header) wrap MimeKit's
// messages. Written from the callers in this repository.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using MailKit.Security;
using OpenPop.Mime;

namespace OpenPop.Pop3
{
    public class Pop3Client : IDisposable
    {
        private readonly MailKit.Net.Pop3.Pop3Client _client = new MailKit.Net.Pop3.Pop3Client();

        public bool Connected => _client.IsConnected;

        public void Connect(string hostname, int port, bool useSsl)
        {
            try
            {
                // Without SSL this still upgrades to TLS when the server offers STARTTLS, whereas
                // OpenPop connects in plain text.
                _client.Connect(hostname, port, useSsl ? SecureSocketOptions.SslOnConnect : SecureSocketOptions.StartTlsWhenAvailable);
            }
            catch (SocketException e)
            {
                // Only socket failures become PopServerNotFoundException here. Other connection
                // errors from MailKit, such as a failed TLS handshake, pass through unwrapped.
                throw new Exceptions.PopServerNotFoundException("The server " + hostname + " could not be reached.", e);
            }
        }

        public void Authenticate(string username, string password)
        {
            try
            {
                _client.Authenticate(username, password ?? "");
            }
            catch (AuthenticationException e)
            {
                // RFC 2449 response codes: the mailbox is in use, or logins come too often.
                if (e.Message.Contains("[IN-USE]"))
                    throw new Exceptions.PopServerLockedException(e);
                if (e.Message.Contains("[LOGIN-DELAY]"))
                    throw new Exceptions.LoginDelayException(e);
                throw new Exceptions.InvalidLoginException(e);
            }
        }

        public int GetMessageCount() => _client.GetMessageCount();

        /// <summary>The message numbered from 1, as POP3 numbers them.</summary>
        public Message GetMessage(int messageNumber) => new Message(_client.GetMessage(messageNumber - 1));

        public void Disconnect()
        {
            if (_client.IsConnected) _client.Disconnect(true);
        }

        public void Dispose() => _client.Dispose();
    }
}

namespace OpenPop.Pop3.Exceptions
{
    public class PopClientException : Exception
    {
        public PopClientException(string message, Exception inner) : base(message, inner) { }
    }

    public class InvalidLoginException : PopClientException
    {
        public InvalidLoginException(Exception inner) : base("The server did not accept the user credentials", inner) { }
    }

    public class PopServerNotFoundException : PopClientException
    {
        public PopServerNotFoundException(string message, Exception inner) : base(message, inner) { }
    }

    public class PopServerLockedException : PopClientException
    {
        public PopServerLockedException(Exception inner) : base("The mailbox is locked by another session", inner) { }
    }

    public class LoginDelayException : PopClientException
    {
        public LoginDelayException(Exception inner) : base("The server asks for a delay between logins", inner) { }
    }
}

namespace OpenPop.Mime.Header
{
    public class RfcMailAddress
    {
        internal RfcMailAddress(MimeKit.MailboxAddress a) { DisplayName = a.Name ?? ""; Address = a.Address; }
        public string DisplayName { get; }
        public string Address { get; }
        public override string ToString() => DisplayName.Length > 0 ? "\"" + DisplayName + "\" <" + Address + ">" : Address;
    }

    public class MessageHeader
    {
        internal MessageHeader(MimeKit.MimeMessage m)
        {
            Subject = m.Subject ?? "";
            var from = m.From.Mailboxes.FirstOrDefault();
            From = from == null ? null : new RfcMailAddress(from);
            Sender = m.Sender == null ? null : new RfcMailAddress(m.Sender);
        }

        public string Subject { get; }
        public RfcMailAddress From { get; }
        public RfcMailAddress Sender { get; }
    }
}

namespace OpenPop.Mime
{
    public class Message
    {
        private readonly MimeKit.MimeMessage _m;
        internal Message(MimeKit.MimeMessage m) { _m = m; Headers = new Header.MessageHeader(m); }

        public Header.MessageHeader Headers { get; }

        public List<MessagePart> FindAllAttachments() => _m.Attachments.OfType<MimeKit.MimePart>().Select(p => new MessagePart(p)).ToList();
    }

    public class MessagePart
    {
        private readonly MimeKit.MimePart _part;
        internal MessagePart(MimeKit.MimePart part) { _part = part; }

        public string FileName => _part.FileName ?? "(no name)";

        /// <summary>Writes the decoded contents to the file.</summary>
        public void Save(FileInfo file)
        {
            using (var fs = file.Create()) _part.Content.DecodeTo(fs);
        }
    }
}
