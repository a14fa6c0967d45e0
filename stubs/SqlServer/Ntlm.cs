// Part of the SQL Server stand-in (see Program.cs): Windows authentication as a plain sign-in.
// The client's GSSAPI (gss-ntlmssp) sends an NTLM negotiate, raw or inside SPNEGO; this answers
// with an NTLM challenge in the same wrapping and takes the user name from the reply.
using System;
using System.IO;
using System.Linq;
using System.Text;

namespace SqlServerStandIn
{
    static class Ntlm
    {
        static readonly byte[] Signature = Encoding.ASCII.GetBytes("NTLMSSP\0");
        static readonly byte[] NtlmOid = { 0x06, 0x0a, 0x2b, 0x06, 0x01, 0x04, 0x01, 0x82, 0x37, 0x02, 0x02, 0x0a };

        static int Find(byte[] b)
        {
            for (int i = 0; i + Signature.Length <= b.Length; i++)
                if (b.Skip(i).Take(Signature.Length).SequenceEqual(Signature)) return i;
            return -1;
        }

        public static byte[] Challenge(byte[] negotiate, out byte[] challenge)
        {
            int at = Find(negotiate);
            if (at < 0) throw new SqlError(18452, "Login failed. The login is from an untrusted domain and cannot be used with Windows authentication.", 14);
            uint asked = BitConverter.ToUInt32(negotiate, at + 12);
            uint flags = (asked & 0xE20A8235u) | 0x00810004u | 0x02000000u;   // what the client asked, as far as supported, plus target info
            if ((flags & 1) != 0) flags &= ~2u;
            challenge = new byte[8]; new Random().NextBytes(challenge);
            // The target name and, just below, the DNS domain are fixed strings here, while
            // Windows reports the server's own domain; only the computer names come from the
            // machine name.
            byte[] target = Encoding.Unicode.GetBytes("MELBERIA");
            var info = new MemoryStream();
            void Av(int id, byte[] v) { info.Write(BitConverter.GetBytes((ushort)id), 0, 2); info.Write(BitConverter.GetBytes((ushort)v.Length), 0, 2); info.Write(v, 0, v.Length); }
            Av(2, target); Av(1, Encoding.Unicode.GetBytes(Program.ServerName)); Av(4, Encoding.Unicode.GetBytes("localdomain"));
            Av(3, Encoding.Unicode.GetBytes(Program.ServerName)); Av(7, BitConverter.GetBytes(DateTime.UtcNow.ToFileTimeUtc())); Av(0, new byte[0]);
            byte[] ti = info.ToArray();
            var m = new MemoryStream(); var bw = new BinaryWriter(m);
            bw.Write(Signature); bw.Write(2u);
            bw.Write((ushort)target.Length); bw.Write((ushort)target.Length); bw.Write(56u);
            bw.Write(flags); bw.Write(challenge); bw.Write(0UL);
            bw.Write((ushort)ti.Length); bw.Write((ushort)ti.Length); bw.Write((uint)(56 + target.Length));
            // This version structure is fixed, while Windows fills in its own version and build.
            bw.Write(new byte[] { 6, 1, 0xb1, 0x1d, 0, 0, 0, 15 });
            bw.Write(target); bw.Write(ti); bw.Flush();
            byte[] msg = m.ToArray();
            if (at == 0) return msg;
            // SPNEGO NegTokenResp { negState accept-incomplete, supportedMech NTLM, responseToken }
            byte[] seq = Der(0x30, new byte[] { 0xa0, 0x03, 0x0a, 0x01, 0x01 }.Concat(Der(0xa1, NtlmOid)).Concat(Der(0xa2, Der(0x04, msg))).ToArray());
            return Der(0xa1, seq);
        }

        static byte[] Der(byte tag, byte[] content)
        {
            int n = content.Length;
            byte[] len = n < 128 ? new[] { (byte)n } : n < 256 ? new byte[] { 0x81, (byte)n } : new byte[] { 0x82, (byte)(n >> 8), (byte)n };
            return new[] { tag }.Concat(len).Concat(content).ToArray();
        }

        /// <summary>The user (DOMAIN\user) named in the client's NTLM authenticate message.</summary>
        public static string UserOf(byte[] token)
        {
            int at = Find(token);
            if (at < 0 || BitConverter.ToUInt32(token, at + 8) != 3) throw new SqlError(18452, "Login failed: no NTLM authenticate message.", 14);
            bool unicode = (BitConverter.ToUInt32(token, at + 60) & 1) != 0;
            string Field(int pos) => (unicode ? Encoding.Unicode : Encoding.ASCII).GetString(token, at + BitConverter.ToInt32(token, at + pos + 4), BitConverter.ToUInt16(token, at + pos));
            string domain = Field(28), user = Field(36);
            return domain.Length > 0 ? domain + "\\" + user : user;
        }
    }
}
