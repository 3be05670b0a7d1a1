/// <summary>
/// The parity encoder of the service headers: the pair of 008's ParityDecoder.Decode.
/// </summary>
internal static class ParityEncoder
{
    internal static string Encode(string value)
    {
        return System.Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(value));
    }
}
