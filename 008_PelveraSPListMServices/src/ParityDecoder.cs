using System;
using System.Text;

namespace Pelvera.SPListM.Services
{
    /// <summary>
    /// Reads a parity value as the client sends it in a SOAP header: the parity text's UTF-8
    /// bytes in Base64 (009's ParityEncoder.Encode writes it). A value that is not Base64 throws FormatException.
    /// </summary>
    internal static class ParityDecoder
    {
        internal static string Decode(string parity)
        {
            return Encoding.UTF8.GetString(Convert.FromBase64String(parity));
        }
    }
}
