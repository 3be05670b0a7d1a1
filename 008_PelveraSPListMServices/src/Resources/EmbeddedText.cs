/*
 * Every TextAt reader depends on two shared static fields, which must both be set, in either
 * order, before the first read. No reader caches its result, so each call decodes afresh and sees
 * any later change to either field.
 */
namespace Resources
{
    /// <summary>
    /// The string table of the service. Each TextAt reader returns one fixed byte range of Blob,
    /// read with TextEncoding: the start offset and byte count are in its name. The blob is
    /// missing from the first commit and nothing sets these fields, so every TextAt read fails at
    /// run time with NullReferenceException. The readers with other names return null.
    /// </summary>
    internal static class EmbeddedText
    {
        /// <summary>
        /// Must hold at least 3540 bytes, where the last range ends (3480 + 60). GetString throws
        /// ArgumentNullException when Blob is null and ArgumentOutOfRangeException when a range
        /// runs past its end.
        /// </summary>
        internal static byte[] Blob;
        /// <summary>
        /// A null TextEncoding throws NullReferenceException in every TextAt reader before Blob is
        /// touched.
        /// </summary>
        internal static System.Text.Encoding TextEncoding;

        internal static string TextAt0Len68()
        {
            // The next range starts at 82, leaving bytes 68 to 82 that no reader decodes.
            return TextEncoding.GetString(Blob, 0, 68);
        }

        internal static string TextAt82Len48()
        {
            return TextEncoding.GetString(Blob, 82, 48);
        }

        internal static string TextAt380Len56()
        {
            return TextEncoding.GetString(Blob, 380, 56);
        }

        internal static string TextAt970Len2()
        {
            // This is the shortest range, and with a two-byte encoding it yields one character.
            // Every offset and length here is even, so such an encoding splits no character at a
            // range edge.
            return TextEncoding.GetString(Blob, 970, 2);
        }

        internal static string TextAt1086Len68()
        {
            // This range ends at 1154, where the next one starts, so the two are adjacent.
            return TextEncoding.GetString(Blob, 1086, 68);
        }

        internal static string TextAt1154Len66()
        {
            return TextEncoding.GetString(Blob, 1154, 66);
        }

        internal static string TextAt1378Len46()
        {
            // The ranges from here to 1812 run back to back: 1378 + 46 = 1424, 1424 + 214 = 1638,
            // and so on up to 1736 + 76 = 1812.
            return TextEncoding.GetString(Blob, 1378, 46);
        }

        internal static string TextAt1424Len214()
        {
            return TextEncoding.GetString(Blob, 1424, 214);
        }

        internal static string TextAt1638Len44()
        {
            return TextEncoding.GetString(Blob, 1638, 44);
        }

        internal static string TextAt1682Len54()
        {
            return TextEncoding.GetString(Blob, 1682, 54);
        }

        internal static string TextAt1736Len76()
        {
            return TextEncoding.GetString(Blob, 1736, 76);
        }

        internal static string TextAt1812Len216()
        {
            // This range ends at 2028, and bytes 2028 to 2136 form another gap that no reader
            // decodes.
            return TextEncoding.GetString(Blob, 1812, 216);
        }

        internal static string TextAt2136Len44()
        {
            return TextEncoding.GetString(Blob, 2136, 44);
        }

        internal static string TextAt2222Len12()
        {
            return TextEncoding.GetString(Blob, 2222, 12);
        }

        internal static string TextAt2234Len48()
        {
            // It has the same start as TextAt2234Len128, so its text comes from the first 48 of
            // those 128 bytes.
            return TextEncoding.GetString(Blob, 2234, 48);
        }

        internal static string TextAt2234Len128()
        {
            return TextEncoding.GetString(Blob, 2234, 128);
        }

        internal static string TextAt2398Len60()
        {
            return TextEncoding.GetString(Blob, 2398, 60);
        }

        internal static string TextAt2598Len128()
        {
            return TextEncoding.GetString(Blob, 2598, 128);
        }

        internal static string TextAt2780Len112()
        {
            // This range ends at 2892, which is 90 bytes before the next range starts at 2982.
            return TextEncoding.GetString(Blob, 2780, 112);
        }

        internal static string TextAt2982Len34()
        {
            return TextEncoding.GetString(Blob, 2982, 34);
        }

        internal static string TextAt2982Len98()
        {
            // Overlaps TextAt2982Len34, whose 34 bytes are the start of this 98-byte range.
            return TextEncoding.GetString(Blob, 2982, 98);
        }

        internal static string TextAt3106Len48()
        {
            return TextEncoding.GetString(Blob, 3106, 48);
        }

        internal static string TextAt3258Len222()
        {
            return TextEncoding.GetString(Blob, 3258, 222);
        }

        internal static string TextAt3480Len60()
        {
            // Starts where TextAt3258Len222 ends (3258 + 222 = 3480).
            return TextEncoding.GetString(Blob, 3480, 60);
        }

        internal static string AdsPathErrorPrefix()
        {
            // Returns null without reading Blob. String concatenation treats null as empty, but
            // calling a method on the result throws NullReferenceException.
            return null;
        }

        internal static string AdsPropertyName()
        {
            return null;
        }

        internal static string AdsQueryPrefix()
        {
            return null;
        }

        internal static string AdsQuerySuffix()
        {
            return null;
        }

        internal static string AudienceErrorPrefix()
        {
            return null;
        }

        internal static string AuthorFieldName()
        {
            return null;
        }

        internal static string CreatedFieldName()
        {
            return null;
        }

        internal static string CurrentVersionFieldName()
        {
            return null;
        }

        internal static string DateUpdateErrorPrefix()
        {
            return null;
        }

        internal static string EditorFieldName()
        {
            return null;
        }

        internal static string FieldElementTagName()
        {
            return null;
        }

        internal static string FieldNameAttribute()
        {
            return null;
        }

        internal static string FileNotCheckedOutMessage()
        {
            return null;
        }

        internal static string FileNotFoundMessage()
        {
            return null;
        }

        internal static string InvalidParityMessage()
        {
            return null;
        }

        internal static string InvalidVersionMessage()
        {
            return null;
        }

        internal static string ListItemMetadataErrorPrefix()
        {
            return null;
        }

        internal static string ListItemUpdateErrorPrefix()
        {
            return null;
        }

        internal static string MissingHeaderMessage()
        {
            return null;
        }

        internal static string ModifiedFieldName()
        {
            return null;
        }

        internal static string ServiceVersionText()
        {
            return null;
        }

        internal static string SystemMetadataErrorPrefix()
        {
            return null;
        }

        internal static string UserUpdateErrorPrefix()
        {
            return null;
        }
    }
}
