/*
 * Gzip-compresses UTF-8 text and ActionModel objects, and reverses both. An ActionModel is turned
 * into JSON and passed through CompressString. DecompressActionModel undoes this with
 * DecompressString and then JSON deserialization, so the two sides must use these pairs together.
 */
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;
using Newtonsoft.Json;
using Unique.CAIRS.API.ModelBase;

namespace Unique.CAIRS.API.Utility
{
    public class Compression
    {
        public static byte[] CompressString(string str)
        {
            // A null str makes GetBytes throw.
            byte[] buffer = System.Text.Encoding.UTF8.GetBytes(str);
            using (var ms = new MemoryStream(buffer))
            {
                using (var outStream = new MemoryStream())
                {
                    // The gzip stream must be disposed before ToArray so that its final block and
                    // trailer reach outStream; reading it earlier gives truncated data.
                    using (GZipStream zip = new GZipStream(outStream, CompressionMode.Compress))
                    {
                        CopyTo(ms, zip);
                    }
                    return outStream.ToArray();
                }
            }
        }
        public static byte[] CompressActionModel(ActionModel model)
        {
            string json = JsonConvert.SerializeObject(model);
            return CompressString(json);
        }

        public static ActionModel DecompressActionModel(byte[] buffer)
        {
            string json = DecompressString(buffer);
            return JsonConvert.DeserializeObject<ActionModel>(json);
        }



        public static string DecompressString(byte[] buffer)
        {
            using (var ms = new MemoryStream(buffer))
            {
                using (var outStream = new MemoryStream())
                {
                    // Data that is not valid gzip makes reading throw an InvalidDataException.
                    using (GZipStream zip = new GZipStream(ms, CompressionMode.Decompress))
                    {
                        CopyTo(zip, outStream);
                    }
                    return System.Text.Encoding.UTF8.GetString(outStream.ToArray());
                }
            }
        }

        private static void CopyTo(Stream src, Stream dest)
        {
            byte[] bytes = new byte[4096];

            int cnt;

            // Read returns 0 only at the end of the stream, so 10,000 bytes are copied in chunks
            // of 4096, 4096 and 1808.
            while ((cnt = src.Read(bytes, 0, bytes.Length)) != 0)
            {
                dest.Write(bytes, 0, cnt);
            }
        }
    }
}
